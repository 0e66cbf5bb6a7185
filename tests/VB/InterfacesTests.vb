' Tests three shared dialogs: the number pad, the touch message box and the supervisor override.
' Each test passes ModalDialogs.Run a factory, a lambda that presses the form's buttons, and a
' lambda that opens the form with its own ShowDialog. It then checks the DialogResult and the
' values read after the dialog closed. The assembly attribute turns off parallel test runs for
' every test class in the assembly, because the tests share one database and some change rows in
' tblSETTINGS.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Jobs of 018_Interfaces, driven through its own forms as the other parts call them.</summary>
Public Class InterfacesTests

    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Interfaces.Strings", GetType(Interfaces.kbdNumberPad).Assembly).GetString(Name)
    End Function

    <Fact>
    Public Sub NumberPadReturnsTheValueTyped()
        Dim Result As DialogResult
        Dim Value As Integer
        Dim Dialogs As New ModalDialogs()
        Dialogs.Run(Function() New Interfaces.kbdNumberPad(),
                    Sub(Pad)
                        ' Pressing 4 and then 2 builds 42, which is read from Value after
                        ' ShowDialog returns.
                        ModalDialogs.Press(Pad, "cmdNum4")
                        ModalDialogs.Press(Pad, "cmdNum2")
                        ModalDialogs.Press(Pad, "cmdEnter")
                    End Sub,
                    Sub(Pad)
                        Result = Pad.ShowDialog("Quantity", 0)
                        Value = Pad.Value
                    End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal(42, Value)
    End Sub

    <Fact>
    Public Sub NumberPadReturnsZeroWhenEnterIsPressedOnTheEmptyBox()
        Dim Result As DialogResult
        Dim Dialogs As New ModalDialogs()
        ' Enter on an empty box still closes the pad with OK.
        Dialogs.Run(Function() New Interfaces.kbdNumberPad(),
                    Sub(Pad) ModalDialogs.Press(Pad, "cmdEnter"),
                    Sub(Pad) Result = Pad.ShowDialog("Quantity", 0))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
    End Sub

    <Fact>
    Public Sub TouchMessageBoxAsksAQuestionAndReturnsTheAnswer()
        Dim Result As DialogResult
        Dim Dialogs As New ModalDialogs()
        ' Pressing cmdNo makes ShowDialog return DialogResult.No.
        Dialogs.Run(Function() New Interfaces.TouchMessageboxMedium(),
                    Sub(Box) ModalDialogs.Press(Box, "cmdNo"),
                    Sub(Box) Result = Box.ShowDialog("Print the labels?", "Labels", MessageBoxButtons.YesNo, MessageBoxIcon.Question))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.No, Result)
    End Sub

    <Fact>
    Public Sub SupervisorOverrideRefusesAWrongPasswordAndAcceptsASupervisor()
        ' Only this test in the class needs the database, to check the typed credentials.
        TestDatabase.Connect()
        Dim CurrentUser As New DalviTra.User(TestDatabase.AdminUsername)
        Dim Result As DialogResult
        Dim Authoriser As DalviTra.User = Nothing
        Dim AfterWrongPassword As New List(Of String)
        Dim Dialogs As New ModalDialogs()
        Dialogs.Run(Function() New Interfaces.frmSupervisorOverride(),
                    Sub(Override)
                        ModalDialogs.Type(Override, "txtUsername", TestDatabase.AdminUsername)
                        ModalDialogs.Type(Override, "txtPassword", TestDatabase.AdminPassword & "-wrong")
                        ModalDialogs.Press(Override, "cmdAuthorise")
                        ' A snapshot of the windows after the wrong password: exactly one, the
                        ' invalid-credentials message.
                        AfterWrongPassword.AddRange(Dialogs.Dialogs)
                        ModalDialogs.Type(Override, "txtPassword", TestDatabase.AdminPassword)
                        ModalDialogs.Press(Override, "cmdAuthorise")
                    End Sub,
                    Sub(Override)
                        Result = Override.ShowDialog(False, CurrentUser, False)
                        Authoriser = Override.AuthorisingUser
                    End Sub)

        Assert.Single(AfterWrongPassword)
        Assert.StartsWith(Text("InvalidCredentialsTitle") & " | " & Text("InvalidCredentials"), AfterWrongPassword(0))
        ' The correct password opened no further window, because the final list equals the
        ' snapshot.
        Assert.Equal(AfterWrongPassword, Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal(TestDatabase.AdminUsername, Authoriser.Username)
    End Sub
End Class
