' Points a Crystal Reports document at a SQL Server database by parsing a connection string from
' DalviTra and writing its server, database and credentials into every data-source connection and
' every table of the report. Both shared read-only properties take the report as a parameter,
' change it in place and return that same object, ready for viewing or export. The two properties
' run identical steps and differ only in which DalviTra connection string they read. Any failure
' is rethrown as a plain Exception carrying only the message.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DalviTra
Imports System.ComponentModel
Imports System.Data.SqlClient



Public Class Connections


	Public Shared ReadOnly Property CrystalConnectionString(ByVal Report As ReportDocument) As ReportDocument
		Get

		Try

			' The builder splits the stored connection string into DataSource, InitialCatalog,
			' UserID, Password and IntegratedSecurity, which every step below reads.
			Dim SQLConnStr As SqlConnectionStringBuilder = New SqlConnectionStringBuilder(DalviTra.Database_Connection.ConnectionString())

			'-----



			For Each con As IConnectionInfo In Report.DataSourceConnections

				' Each connection is set twice: once through SetConnection and SetLogon, and again
				' with the same values under their LogonProperties keys.
				con.SetConnection(SQLConnStr.DataSource, SQLConnStr.InitialCatalog, SQLConnStr.IntegratedSecurity)
				con.SetLogon(SQLConnStr.UserID, SQLConnStr.Password)

				con.LogonProperties.Set("Data Source", SQLConnStr.DataSource)
				con.LogonProperties.Set("User ID", SQLConnStr.UserID)
				con.LogonProperties.Set("Password", SQLConnStr.Password)
				con.LogonProperties.Set("Integrated Security", SQLConnStr.IntegratedSecurity)

			Next

			' The report-wide logon is applied here, before the table loop, and again after it.
			Report.SetDatabaseLogon(SQLConnStr.UserID, SQLConnStr.Password, SQLConnStr.DataSource, SQLConnStr.InitialCatalog)

			Dim Tables As Tables = Report.Database.Tables

			For Each table As CrystalDecisions.CrystalReports.Engine.Table In Tables

				Dim tableLogonInfo As TableLogOnInfo = table.LogOnInfo

				' The table name is set so the logon info matches the table it is applied to.
				tableLogonInfo.TableName = table.Name

				tableLogonInfo.ConnectionInfo.IntegratedSecurity = SQLConnStr.IntegratedSecurity
				tableLogonInfo.ConnectionInfo.DatabaseName = SQLConnStr.InitialCatalog
				tableLogonInfo.ConnectionInfo.ServerName = SQLConnStr.DataSource
				tableLogonInfo.ConnectionInfo.IntegratedSecurity = SQLConnStr.IntegratedSecurity

				' For example, a string containing "Integrated Security=True" takes the Else
				' branch, which blanks the user and password so the Windows identity is used.
				If SQLConnStr.IntegratedSecurity = False Then
					tableLogonInfo.ConnectionInfo.UserID = SQLConnStr.UserID
					tableLogonInfo.ConnectionInfo.Password = SQLConnStr.Password
				Else
					tableLogonInfo.ConnectionInfo.UserID = String.Empty
					tableLogonInfo.ConnectionInfo.Password = String.Empty
				End If

				' The edited logon info is applied, then connectivity is tested for each table in
				' turn.
				table.ApplyLogOnInfo(table.LogOnInfo)
				table.TestConnectivity()

			Next

			Report.SetDatabaseLogon(SQLConnStr.UserID, SQLConnStr.Password, SQLConnStr.DataSource, SQLConnStr.InitialCatalog)

			Return (Report)

		Catch ex As Exception

			' Only the message survives; the type and stack trace of the caught exception are not
			' kept.
			Throw New Exception(ex.Message)

		End Try

		End Get
	End Property

	''' <summary>
	''' Runs the same steps as CrystalConnectionString, with the connection string taken from
	''' Field_Labour_Header.
	''' </summary>
	Public Shared ReadOnly Property CrystalConnectionString_FieldLabour(ByVal Report As ReportDocument) As ReportDocument
		Get

		Try

			Dim SQLConnStr As SqlConnectionStringBuilder = New SqlConnectionStringBuilder(DalviTra.Field_Labour_Header.Connection_String())

			'-----



			For Each con As IConnectionInfo In Report.DataSourceConnections

				con.SetConnection(SQLConnStr.DataSource, SQLConnStr.InitialCatalog, SQLConnStr.IntegratedSecurity)
				con.SetLogon(SQLConnStr.UserID, SQLConnStr.Password)

				con.LogonProperties.Set("Data Source", SQLConnStr.DataSource)
				con.LogonProperties.Set("User ID", SQLConnStr.UserID)
				con.LogonProperties.Set("Password", SQLConnStr.Password)
				con.LogonProperties.Set("Integrated Security", SQLConnStr.IntegratedSecurity)

			Next

			Report.SetDatabaseLogon(SQLConnStr.UserID, SQLConnStr.Password, SQLConnStr.DataSource, SQLConnStr.InitialCatalog)

			Dim Tables As Tables = Report.Database.Tables

			For Each table As CrystalDecisions.CrystalReports.Engine.Table In Tables

				Dim tableLogonInfo As TableLogOnInfo = table.LogOnInfo

				tableLogonInfo.TableName = table.Name

				tableLogonInfo.ConnectionInfo.IntegratedSecurity = SQLConnStr.IntegratedSecurity
				tableLogonInfo.ConnectionInfo.DatabaseName = SQLConnStr.InitialCatalog
				tableLogonInfo.ConnectionInfo.ServerName = SQLConnStr.DataSource
				tableLogonInfo.ConnectionInfo.IntegratedSecurity = SQLConnStr.IntegratedSecurity

				If SQLConnStr.IntegratedSecurity = False Then
					tableLogonInfo.ConnectionInfo.UserID = SQLConnStr.UserID
					tableLogonInfo.ConnectionInfo.Password = SQLConnStr.Password
				Else
					tableLogonInfo.ConnectionInfo.UserID = String.Empty
					tableLogonInfo.ConnectionInfo.Password = String.Empty
				End If

				table.ApplyLogOnInfo(table.LogOnInfo)
				table.TestConnectivity()

			Next

			Report.SetDatabaseLogon(SQLConnStr.UserID, SQLConnStr.Password, SQLConnStr.DataSource, SQLConnStr.InitialCatalog)

			Return (Report)

		Catch ex As Exception

			Throw New Exception(ex.Message)

		End Try

		End Get
	End Property

End Class
