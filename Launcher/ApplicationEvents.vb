Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Points the data layer at the database in the settings and checks the licence, before
        ''' the login window opens. Without a licence the module flags stay off.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            DalviTra.Database_Connection.ConnectionString = My.Settings.ConnectionString
            DalviTra.Licensed_Modules.CheckLicense()
        End Sub
    End Class
End Namespace
