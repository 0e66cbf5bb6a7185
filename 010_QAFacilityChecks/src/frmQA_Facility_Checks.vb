''' <summary>
''' Lists QA check types in a grid and opens either the check-items form or the history form for the
''' chosen row. The Show and ShowDialog overloads store the user in a shared property before the
''' base call, so Load can check that user's roles and the module license before any data is loaded.
''' LoadData binds a DataView to the grid, and AddFormatColumns then adjusts the bound columns.
''' Search filters that same view in place. Most handlers catch exceptions, show the message and log
''' it with the current user.
''' </summary>
Public Class frmQA_Facility_Checks
    ''' <summary>
    ''' Shared, so all instances see one value: each Show or ShowDialog call overwrites it for every
    ''' open instance of this form.
    ''' </summary>
    Public Shared Property CurrentUser As DalviTra.User
    Protected Property QACheckType As DalviTra.QA_Check_Type
    ''' <summary>
    ''' The view is the grid's DataSource, so setting its RowFilter changes the visible rows without
    ''' reloading.
    ''' </summary>
    Protected dvFacilityChecks As System.Data.DataView

    Overloads Function ShowDialog(User As DalviTra.User) As DialogResult
        ' This must be set before the base call, because Load runs inside that call and reads
        ' CurrentUser.
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function
    Overloads Sub Show(User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    ' == Form Handlers == '

    Private Sub frmQA_Facility_Checks_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A form shown with ShowDialog is not disposed when it closes, so disposing here releases
        ' it in both display modes.
        Me.Dispose()
    End Sub

    Private Sub frmQA_Facility_Checks_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' The Finally block also runs on the early Returns below, so the cursor is always
            ' reset.
            Me.Cursor = Cursors.WaitCursor

            ' A missing user closes the form.
            If CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Return
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Production") Or CurrentUser.IsInRole("QA")) Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Return
            End If

            ' The license check runs only for users who passed the role check.
            If Not PritaRia.Licensed_Modules.FacilityChecks Then
                MessageBox.Show(PritaRia.Licensed_Modules.Not_Licensed_Module_Message, "License", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Return
            End If

            Call LoadData()
            ' LoadData catches its own exceptions, so this handler is attached even when loading
            ' failed.
            AddHandler Me.dgFacilityChecks.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_facility_Checks.frmQa-facility_Checks.frmQA_Facility_Checks_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            dvFacilityChecks = New System.Data.DataView(DalviTra.QA_Check_Type.List(True, True))
            ' The Spacer column is added before binding, so the grid picks it up as a column.
            ' AddFormatColumns looks it up by name, so this must run first.
            Me.dvFacilityChecks.Table.Columns.Add("Spacer")
            dgFacilityChecks.DataSource = dvFacilityChecks

            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_facility_Checks.frmQa-facility_Checks.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try
            Me.dgFacilityChecks.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Me.dgFacilityChecks.Columns("Spacer").HeaderText = String.Empty
            ' With no rows the Enabled column stays visible; it is hidden only when the list has
            ' data.
            If Me.dgFacilityChecks.Rows.Count > 0 Then Me.dgFacilityChecks.Columns("Enabled").Visible = False

            For Each col As DataGridViewColumn In Me.dgFacilityChecks.Columns
                ' Hidden columns keep their cell values, so later reads of a cell by column name
                ' still work.
                If col.ValueType Is GetType(System.Guid) Then col.Visible = False
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_facility_Checks.frmQa-facility_Checks.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As System.EventArgs) Handles cmdSearch.Click
        Dim strFilter As New System.Text.StringBuilder()

        Try
            Me.Cursor = Cursors.WaitCursor

            If Not Me.dgFacilityChecks.DataSource Is Nothing Then
                Dim dvSource As System.Data.DataView = CType(Me.dgFacilityChecks.DataSource, System.Data.DataView)
                ' Search builds the filter text from the view and the search box, and RowFilter
                ' applies it to the bound rows.
                dvSource.RowFilter = DalviTra.WELTERA_Functions.Search(dvSource, txtSearch.Text)
            End If

            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_facility_Checks.frmQa-facility_Checks.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdSelectFacility_Click(sender As Object, e As System.EventArgs) Handles cmdSelectFacility.Click
        Try
            ' With no rows nothing opens. With rows but no current row, the first row is used.
            If Me.dgFacilityChecks.Rows.Count > 0 Then
                Dim selCheck As DalviTra.QA_Check_Item_Detail
                If Not IsNothing(Me.dgFacilityChecks.CurrentRow) Then
                    ' The ID cell is turned into a string and parsed as a Guid. A value in the
                    ' wrong format throws, and the Catch below reports it.
                    selCheck = New DalviTra.QA_Check_Item_Detail(New Guid(Me.dgFacilityChecks.CurrentRow.Cells("ID").Value.ToString))
                Else
                    selCheck = New DalviTra.QA_Check_Item_Detail(New Guid(Me.dgFacilityChecks.Rows(0).Cells("ID").Value.ToString))
                End If

                ' Opened modally with the same user, so this form waits until the items form
                ' closes.
                My.Forms.frmQA_Facility_Check_Items.ShowDialog(CurrentUser, selCheck)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_facility_Checks.frmQa-facility_Checks.cmdSelectFacility_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgFacilityChecks_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgFacilityChecks.CellDoubleClick
        Try

            ' A double-click on a header cell has a negative row index and opens nothing.
            If e.RowIndex < 0 Then Exit Sub
            cmdSelectFacility_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_facility_Checks.frmQa-facility_Checks.dgFacilityChecks_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As System.EventArgs) Handles cmdCancel.Click
        ' Dispose closes and releases the form directly without raising a Close first.
        Me.Dispose()
    End Sub

    Private Sub cmdView_Click(sender As Object, e As EventArgs) Handles cmdView.Click
        Try
            If Me.dgFacilityChecks.Rows.Count > 0 Then
                Dim selCheck As DalviTra.QA_Check_Item_Detail
                If Not IsNothing(Me.dgFacilityChecks.CurrentRow) Then
                    selCheck = New DalviTra.QA_Check_Item_Detail(New Guid(Me.dgFacilityChecks.CurrentRow.Cells("ID").Value.ToString))
                Else
                    ' Same fallback as the select button: the first row is used when there is no
                    ' current row.
                    selCheck = New DalviTra.QA_Check_Item_Detail(New Guid(Me.dgFacilityChecks.Rows(0).Cells("ID").Value.ToString))
                End If

                ' Opens the history form modally for the same check detail that the select button
                ' would use.
                My.Forms.frmQA_Facility_History.ShowDialog(CurrentUser, selCheck)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_facility_Checks.frmQa-facility_Checks.cmdView_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
