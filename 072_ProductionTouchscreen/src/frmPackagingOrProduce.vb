' Modal chooser that records the operator's pick as a Mode string ("PRODUCE", "PACKAGING" or
' "PEOPLE") and closes with OK, so the caller reads Mode after the dialog returns. Callers should
' open it through the ShowDialog overload taking a user, so error logging has a user attached. Two
' settings, read when the form is constructed, decide on Load whether the packaging button and the
' people panel are shown. The indirect-tasks button runs its own dialog and then also closes this
' one with OK.
Imports DalviTra
Imports DalviTra.Settings

Public Class frmPackagingOrProduce

    Protected Property CurrentUser As DalviTra.User
    ''' <summary>
    ''' Stays Nothing unless a Mode button is pressed, so an OK from the indirect-tasks path leaves
    ''' it Nothing.
    ''' </summary>
    Public Property Mode As String = Nothing
    ''' <summary>
    ''' Evaluated once per form instance; only the text "true", in any case, enables the option, and
    ''' a missing setting falls back to False.
    ''' </summary>
    Private Property AllowPackaging As Boolean = IIf(Setting("ProductionAllowPackagingAllocation", False).ToString.ToUpper = "TRUE", True, False)
    Private Property AllowPeople As Boolean = IIf(Setting("ProductionAllocationShowPeople", False).ToString.ToUpper = "TRUE", True, False)

    ''' <summary>
    ''' Stores the user before showing, because every handler passes CurrentUser to Log.Exception.
    ''' </summary>
    Public Overloads Function ShowDialog(User_ As DalviTra.User) As DialogResult

        CurrentUser = User_
        Return MyBase.ShowDialog()

    End Function

    Private Sub cmdProduce_Click(sender As Object, e As EventArgs) Handles cmdProduce.Click

        Try

            Mode = "PRODUCE"
            ' Assigning DialogResult on a modal form closes it and returns this value from
            ' ShowDialog.
            DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MessageBoxScreen.Show(Me, String.Format("{0}{1}({2})", ex.Message, Environment.NewLine,
                "Production_Touchscreen.frmPackagingOrProduce.cmdProduce_Click"),
                My.Resources.Strings.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub cmdPackaging_Click(sender As Object, e As EventArgs) Handles cmdPackaging.Click

        Try

            Mode = "PACKAGING"
            DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MessageBoxScreen.Show(Me, String.Format("{0}{1}({2})", ex.Message, Environment.NewLine,
                "Production_Touchscreen.frmPackagingOrProduce.cmdPackaging_Click"),
                My.Resources.Strings.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub cmdPeople_Click(sender As Object, e As EventArgs) Handles cmdPeople.Click

        Try

            Mode = "PEOPLE"
            DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MessageBoxScreen.Show(Me, String.Format("{0}{1}({2})", ex.Message, Environment.NewLine,
                "Production_Touchscreen.frmPackagingOrProduce.cmdPeople_Click"),
                My.Resources.Strings.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub frmPackagingOrProduce_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            If Not AllowPackaging Then
                cmdPackaging.Visible = False
            End If

            If Not AllowPeople Then
                fpnlPeople.Visible = False
            End If

            ' Centres horizontally with a 21-pixel shift: a 600-wide form and a 300-wide panel
            ' give x = 300 - 150 + 21 = 171.
            FlowLayoutPanel1.Location = New Point(CInt((Me.Width / 2) - (FlowLayoutPanel1.Width / 2) + 21), FlowLayoutPanel1.Height)
            ' Stacks below the first panel: y is this panel's height plus the first panel's height
            ' plus a 10-pixel gap.
            fpnlPeople.Location = New Point(CInt((Me.Width / 2) - (fpnlPeople.Width / 2) + 21), fpnlPeople.Height + FlowLayoutPanel1.Height + 10)

        Catch ex As Exception
            MessageBoxScreen.Show(Me, String.Format("{0}{1}({2})", ex.Message, Environment.NewLine,
                "Production_Touchscreen.frmPackagingOrProduce.frmPackagingOrProduce_Load"),
                My.Resources.Strings.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub btnIndirectTasks_Click(sender As Object, e As EventArgs) Handles btnIndirectTasks.Click

        Try

            ' Using disposes the child form once its modal loop ends.
            Using frmIndirectAllocation As frmIndirectTaskAllocation = New frmIndirectTaskAllocation
                frmIndirectAllocation.ShowDialog(Me, Me.CurrentUser)
            End Using

            ' Returns OK however the child dialog closed, without setting Mode.
            DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MessageBoxScreen.Show(Me, String.Format("{0}{1}({2})", ex.Message, Environment.NewLine,
                "Production_Touchscreen.frmPackagingOrProduce.btnIndirectTasks_Click"),
                My.Resources.Strings.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

End Class
