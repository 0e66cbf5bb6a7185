' Shows pallet temperature alerts in a grid where users can search them and open one for editing.
' The caller passes a User through ShowDialog or Show, and the Load handler then checks that user,
' their role and the QA licence before any data is read. LoadData binds a DataView over
' Pallet_Temperature_Alert.List and then formats the columns. Search narrows that same bound view
' with a row filter. Editing opens the detail dialog and reloads the grid when it returns OK.
Imports DalviTra
Imports DalviTra.Functions
Imports DalviTra.Product
Imports System.Windows.Forms
Imports DalviTra.Enums
Imports Common_Tasks.DataGridView

Public Class frmPallet_Temperature_Alerts

    Public Property CurrentUser As User

    ''' <summary>
    ''' ShowDialog - Traceability.Forms.frmPallet_Temperature_Alerts
    ''' </summary>
    Public Overloads Function ShowDialog(User As User) As DialogResult
        ' CurrentUser must be set before MyBase.ShowDialog, because the Load handler reads it
        ' while the dialog opens; otherwise the form closes with the invalid start-up message.
        Try

            Me.CurrentUser = User
            Return MyBase.ShowDialog()

        Catch ex As Exception

            ' The rethrown exception carries the original message, then a carriage return, then
            ' this method's name in parentheses.
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Traceability.Forms.frmPallet_Temperature_Alerts.ShowDialog"))

        End Try

    End Function

    ''' <summary>
    ''' Show - Traceability.Forms.frmPallet_Temperature_Alerts
    ''' </summary>
    Public Overloads Sub Show(User As User)
        Try

            ' Set before MyBase.Show for the same reason as in ShowDialog: Load runs during the
            ' call and needs the user.
            Me.CurrentUser = User
            MyBase.Show()

        Catch ex As Exception

            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Traceability.Forms.frmPallet_Temperature_Alerts.Show"))

        End Try

    End Sub

    Private Sub frmPallet_Temperature_Alerts_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' The checks run in order: no user, then a role other than Admin or QA, then no QA
            ' licence. Each one shows a message, closes the form and exits, so LoadData is not
            ' reached.
            If CurrentUser Is Nothing Then

                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub

            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("QA")) Then

                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub

            End If

            If Not (Licensed_Modules.QA) Then
                MessageBox.Show(Licensed_Modules.Not_Licensed_Module_Message, "License", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            LoadData()
            ' LoadData catches its own errors, so this handler is attached even when loading
            ' fails.
            AddHandler dgTemperatureAlerts.KeyUp, AddressOf DataGrid_KeyUp

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Traceability.Forms.frmPallet_Temperature_Alerts.frmPallet_Temperature_Alerts_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub frmPallet_Temperature_Alerts_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed

        MyBase.Dispose()

    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click

        Dim dvfaults As DataView

        Try

            Cursor = Cursors.WaitCursor

            ' The DataSource is the DataView set by LoadData. Setting RowFilter replaces any
            ' earlier filter, so each search starts again from the full list.
            If Not (dgTemperatureAlerts.DataSource Is Nothing) Then

                dvfaults = dgTemperatureAlerts.DataSource
                dvfaults.RowFilter = WELTERA_Functions.Search(dvfaults, txtSearch.Text)

            End If

            txtSearch.Focus()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Traceability.Forms.frmPallet_Temperature_Alerts.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        Finally

            ' In Finally, so the cursor is restored even when the search throws.
            Cursor = Cursors.Arrow

        End Try

    End Sub

    ''' <summary>
    ''' Replaced on every LoadData, so a reload after an edit drops any active search filter.
    ''' </summary>
    Private dvAlerts As DataView = New DataView
    Protected Sub LoadData()

        Try
            dvAlerts = New DataView(Pallet_Temperature_Alert.List)
            ' The extra empty column exists only so AddFormatColumns can stretch it to fill the
            ' grid's spare width under a blank header.
            dvAlerts.Table.Columns.Add("Spacer")
            dgTemperatureAlerts.DataSource = dvAlerts
            dgTemperatureAlerts.Focus()
            AddFormatColumns()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Traceability.Forms.frmPallet_Temperature_Alerts.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Public Sub AddFormatColumns()

        Try

            ' The Spacer is only formatted when the grid has rows. Guid-typed columns, such as ID,
            ' are hidden whether or not rows exist.
            If dgTemperatureAlerts.Rows.Count > 0 Then

                dgTemperatureAlerts.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgTemperatureAlerts.Columns("Spacer").HeaderText = String.Empty

            End If

            For Each dgcol As DataGridViewColumn In dgTemperatureAlerts.Columns
                If dgcol.ValueType Is GetType(Guid) Then dgcol.Visible = False
            Next

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Traceability.Forms.frmPallet_Temperature_Alerts.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click

        Try

            ' An empty grid makes Edit do nothing. Otherwise it uses the current row, or the first
            ' row when no row is current. The ID cell value goes through its string form to build
            ' the Guid that loads the alert.
            If dgTemperatureAlerts.Rows.Count > 0 Then

                Dim this_alert As Pallet_Temperature_Alert
                If Not IsNothing(dgTemperatureAlerts.CurrentRow) Then
                    this_alert = New Pallet_Temperature_Alert(New Guid(dgTemperatureAlerts.CurrentRow.Cells("ID").Value.ToString))
                Else
                    this_alert = New Pallet_Temperature_Alert(New Guid(dgTemperatureAlerts.Rows(0).Cells("ID").Value.ToString))
                End If

                ' Only an OK result reloads the grid; a cancelled dialog leaves the rows and the
                ' filter as they were.
                If frmPallet_Temperature_Alerts_Detail.ShowDialog(CurrentUser, this_alert) = DialogResult.OK Then
                    LoadData()
                End If

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Traceability.Forms.frmPallet_Temperature_Alerts.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub dgTemperatureAlerts_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgTemperatureAlerts.CellContentClick

    End Sub

    Private Sub dgTemperatureAlerts_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgTemperatureAlerts.CellDoubleClick

        Try

            ' A double-click reuses the Edit path, so it opens the alert for the grid's current
            ' row.
            cmdEdit_Click(Me, e)

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Traceability.Forms.frmPallet_Temperature_Alerts.dgTemperatureAlerts_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

End Class
