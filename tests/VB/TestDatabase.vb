''' <summary>
''' Test helper: the one place the VB tests take the database from. ENTERPRISE_CONNECTION points at
''' the SQL Server stand-in that stubs/SqlServer/start runs on this machine.
''' </summary>
Friend Module TestDatabase
    Public Const DefaultConnection As String = "Data Source=127.0.0.1,1433;Initial Catalog=enterprise;User ID=sa;Password=sa;Pooling=false"

    ''' <summary>The administrator that Database/seed.sql creates, and that user's password.</summary>
    Public Const AdminUsername As String = "Admin.Strator"
    Public ReadOnly Property AdminPassword As String
        Get
            Return If(Environment.GetEnvironmentVariable("ENTERPRISE_ADMIN_PASSWORD"), "Welcome1")
        End Get
    End Property

    Public Sub Connect()
        Dim Connection As String = Environment.GetEnvironmentVariable("ENTERPRISE_CONNECTION")
        If String.IsNullOrWhiteSpace(Connection) Then Connection = DefaultConnection
        DalviTra.Database_Connection.ConnectionString = Connection
    End Sub
End Module
