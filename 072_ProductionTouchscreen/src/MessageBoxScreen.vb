''' <summary>
''' The touchscreen's message box: a large, borderless window with the message, its icon and big
''' buttons for a finger, shown modally over the owner. Show and ShowDialog both wait for an
''' answer and return the button pressed, as MessageBox does.
''' </summary>
Public Class MessageBoxScreen
    Inherits Form

    Private ReadOnly lblMessage As New Label
    Private ReadOnly imgIcon As New PictureBox
    Private ReadOnly pnlButtons As New FlowLayoutPanel

    Public Sub New()
        Name = "MessageBoxScreen"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(640, 300)
        BackColor = Color.White
        Font = New Font("Microsoft Sans Serif", 14.25!, FontStyle.Bold)

        imgIcon.SetBounds(20, 20, 48, 48)
        imgIcon.SizeMode = PictureBoxSizeMode.StretchImage
        lblMessage.SetBounds(84, 20, 536, 180)
        lblMessage.Name = "lblMessage"
        lblMessage.ForeColor = Color.DimGray
        Controls.Add(imgIcon)
        Controls.Add(lblMessage)
    End Sub

    ''' <summary>
    ''' Shows the message and waits for an answer. TopMost keeps the message above every other
    ''' window (a message raised from a background timer).
    ''' </summary>
    Public Overloads Function Show(Owner As IWin32Window, Body As String, Caption As String, Buttons As MessageBoxButtons, Icon As MessageBoxIcon, TopMost As Boolean) As DialogResult
        Return ShowDialog(Owner, Body, Caption, Buttons, Icon, TopMost)
    End Function

    Public Overloads Function ShowDialog(Owner As IWin32Window, Body As String, Caption As String, Buttons As MessageBoxButtons, Icon As MessageBoxIcon, TopMost As Boolean) As DialogResult
        ' A call from a background thread (a timer or a batch run) is carried to the owner's thread.
        Dim OwnerControl As Control = TryCast(Owner, Control)
        If OwnerControl IsNot Nothing AndAlso Not OwnerControl.IsDisposed AndAlso OwnerControl.IsHandleCreated AndAlso OwnerControl.InvokeRequired Then
            Return CType(OwnerControl.Invoke(New Func(Of DialogResult)(Function() New MessageBoxScreen().ShowDialog(Owner, Body, Caption, Buttons, Icon, TopMost))), DialogResult)
        End If

        Text = Caption
        lblMessage.Text = Body
        Me.TopMost = TopMost
        Select Case Icon
            Case MessageBoxIcon.Error : imgIcon.Image = SystemIcons.Error.ToBitmap
            Case MessageBoxIcon.Warning : imgIcon.Image = SystemIcons.Warning.ToBitmap
            Case MessageBoxIcon.Question : imgIcon.Image = SystemIcons.Question.ToBitmap
            Case MessageBoxIcon.Information : imgIcon.Image = SystemIcons.Information.ToBitmap
        End Select

        For Each Old As Button In Controls.OfType(Of Button).ToList()
            Controls.Remove(Old)
        Next
        Dim Answers As New List(Of KeyValuePair(Of String, DialogResult))
        Select Case Buttons
            Case MessageBoxButtons.YesNo
                Answers.Add(New KeyValuePair(Of String, DialogResult)("Yes", DialogResult.Yes))
                Answers.Add(New KeyValuePair(Of String, DialogResult)("No", DialogResult.No))
            Case MessageBoxButtons.YesNoCancel
                Answers.Add(New KeyValuePair(Of String, DialogResult)("Yes", DialogResult.Yes))
                Answers.Add(New KeyValuePair(Of String, DialogResult)("No", DialogResult.No))
                Answers.Add(New KeyValuePair(Of String, DialogResult)("Cancel", DialogResult.Cancel))
            Case MessageBoxButtons.OKCancel
                Answers.Add(New KeyValuePair(Of String, DialogResult)("OK", DialogResult.OK))
                Answers.Add(New KeyValuePair(Of String, DialogResult)("Cancel", DialogResult.Cancel))
            Case MessageBoxButtons.RetryCancel
                Answers.Add(New KeyValuePair(Of String, DialogResult)("Retry", DialogResult.Retry))
                Answers.Add(New KeyValuePair(Of String, DialogResult)("Cancel", DialogResult.Cancel))
            Case MessageBoxButtons.AbortRetryIgnore
                Answers.Add(New KeyValuePair(Of String, DialogResult)("Abort", DialogResult.Abort))
                Answers.Add(New KeyValuePair(Of String, DialogResult)("Retry", DialogResult.Retry))
                Answers.Add(New KeyValuePair(Of String, DialogResult)("Ignore", DialogResult.Ignore))
            Case Else
                Answers.Add(New KeyValuePair(Of String, DialogResult)("OK", DialogResult.OK))
        End Select

        ' The buttons sit in a row at the bottom right, the last one at the edge.
        Dim Left As Integer = ClientSize.Width - Answers.Count * 160
        For Each Answer In Answers
            Dim Button As New Button With {.Text = Answer.Key, .DialogResult = Answer.Value, .Name = "cmd" & Answer.Key,
                                           .FlatStyle = FlatStyle.Flat, .BackColor = Color.WhiteSmoke, .ForeColor = Color.DimGray}
            Button.SetBounds(Left, ClientSize.Height - 85, 150, 75)
            Controls.Add(Button)
            Left += 160
        Next
        AcceptButton = Controls.OfType(Of Button).First
        CancelButton = Controls.OfType(Of Button).Last

        If OwnerControl Is Nothing OrElse OwnerControl.IsDisposed OrElse Not OwnerControl.Visible Then
            StartPosition = FormStartPosition.CenterScreen
            Return MyBase.ShowDialog()
        End If
        Return MyBase.ShowDialog(Owner)
    End Function
End Class
