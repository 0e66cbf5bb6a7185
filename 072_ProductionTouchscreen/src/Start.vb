''' <summary>
''' The terminal's own start (standalone mode): the database connection from the setting
''' TouchscreenConnectionString (frmSQLConnection asks for one when there is none), then the
''' log-in; frmOrders checks the licence as it opens. The program runs until its last window closes.
''' </summary>
Public Module Start

    <STAThread>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        If String.IsNullOrWhiteSpace(My.Settings.TouchscreenConnectionString) Then
            Try
                Call New frmSQLConnection().ShowDialog()
            Catch ex As ObjectDisposedException
                ' frmSQLConnection disposes itself as it closes.
            End Try
            If String.IsNullOrWhiteSpace(My.Settings.TouchscreenConnectionString) Then Return
        End If
        DalviTra.Database_Connection.ConnectionString = My.Settings.TouchscreenConnectionString

        Call New frmLogIn().Show()
        Application.Run()
    End Sub
End Module
