' Asks the user whether to run a start check, a stop check or neither, and returns that choice.
' ShowDialog shows the form modally, then returns CurrentMode, which each button sets before
' closing. Stop can first require a line-clean confirmation.
Imports DalviTra

Public Class frmStartStopCheck


    ''' <summary>
    ''' Stays at NoCheck, the enum's zero value, until a button sets it.
    ''' </summary>
    Protected Property CurrentMode As Mode

    Public Enum Mode
        NoCheck
        StartCheck
        StopCheck
    End Enum


    Public Overloads Function ShowDialog() As Mode
        Try
            MyBase.ShowDialog()
            Return Me.CurrentMode
        Catch ex As Exception
            ' The new message is the caught text, a carriage return, then this method's name in
            ' parentheses.
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "QA_Production_Line_Checks.frmStartStopCheck.ShowDialog"))

        End Try
    End Function

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        CurrentMode = Mode.NoCheck
        Me.Close()
    End Sub

    Private Sub frmStartStopCheck_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdStop_Click(sender As Object, e As EventArgs) Handles cmdStop.Click
        Dim ShowLineCleanDialog As Boolean

        ' The prompt appears only when the setting parses as True; a value that doesn't parse
        ' skips it, and the stop goes ahead.
        If Boolean.TryParse(Settings.Setting("Production_LineCleanDialog", False).ToUpper, ShowLineCleanDialog) Then
            If ShowLineCleanDialog Then
                If MessageBox.Show(My.Resources.Strings.LineClean, My.Resources.Strings.LineCleanCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    MessageBox.Show(My.Resources.Strings.LineCleanCheckFailed, My.Resources.Strings.LineCleanCheckFailedCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Goes through the cancel handler so the result is NoCheck; Exit Sub keeps it
                    ' from being overwritten with StopCheck.
                    cmdCancel_Click(sender, e)
                    Exit Sub
                End If
            End If
        End If
        CurrentMode = Mode.StopCheck
        Me.Close()
    End Sub

    Private Sub cmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click
        CurrentMode = Mode.StartCheck
        Me.Close()

    End Sub
End Class
