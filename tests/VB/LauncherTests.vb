''' <summary>The start's login, as the program runs it after pointing the data layer at the database.</summary>
Public Class LauncherTests

    ''' <summary>
    ''' Logs in as the administrator with Password and returns Dialogs.Dialogs, which the tests read
    ''' as the menu's title on success or the refusal text on failure.
    ''' </summary>
    Private Shared Function TryLogIn(Password As String) As List(Of String)
        TestDatabase.Connect()
        Dim Dialogs As New ModalDialogs()
        Dialogs.Run(Function() New Launcher.frmLogin(),
                    Sub(Window)
                        ModalDialogs.Type(Window, "txtUsername", TestDatabase.AdminUsername)
                        ModalDialogs.Type(Window, "txtPassword", Password)
                        ModalDialogs.Press(Window, "cmdOK")
                        ' A refused login leaves the window up, so closing it here lets ShowDialog
                        ' return and Run finish.
                        If Window.Visible Then Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog())
        Return Dialogs.Dialogs
    End Function

    <Fact>
    Public Sub AdministratorLogsInAndGetsTheMenu()
        Assert.Equal({"Menu - Administrator"}, TryLogIn(TestDatabase.AdminPassword))
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefusedWithoutTheMenu()
        ' Prefixing the real password gives one that surely differs from it.
        Dim Dialogs As List(Of String) = TryLogIn("not-" & TestDatabase.AdminPassword)

        Assert.Single(Dialogs)
        Assert.Contains("The password is incorrect.", Dialogs(0))
    End Sub
End Class
