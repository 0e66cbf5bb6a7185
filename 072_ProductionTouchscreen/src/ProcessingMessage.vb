''' <summary>
''' The "please wait" window frmOrders shows while a batch is processed on its background worker;
''' the worker's completion closes it.
''' </summary>
Public Class ProcessingMessage
    Inherits Form

    Public Sub New()
        Name = "ProcessingMessage"
        Text = My.Resources.Strings.BatchProcessing_Title
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(480, 140)
        BackColor = Color.White
        Controls.Add(New Label With {.Text = My.Resources.Strings.BatchProcessing_Title & "...", .Dock = DockStyle.Fill,
                                     .TextAlign = ContentAlignment.MiddleCenter, .ForeColor = Color.DimGray,
                                     .Font = New Font("Microsoft Sans Serif", 18.0!, FontStyle.Bold)})
    End Sub
End Class
