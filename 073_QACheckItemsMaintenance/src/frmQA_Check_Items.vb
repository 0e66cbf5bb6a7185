' Lists the check items of one QA check type in a grid and lets users with the Admin or Purchase
' role filter, add, edit and delete them. Callers open the form through the Show or ShowDialog
' overload. It loads the check type from its ID and stores the user before the base form is shown,
' so the Load handler can check access and fill the grid. LoadData is the one path that rebuilds
' the grid: it fetches items for the type and the Enabled checkbox, binds a new DataView and
' reapplies column formatting through AddFormatColumns. Search narrows that view by RowFilter;
' saves in frmQA_Check_Items_Details, deletes and checkbox changes rebuild it, which drops any
' filter.
Imports DalviTra

Public Class frmQA_Check_Items
#Region "Variables"
    ''' <summary>
    ''' Set by the Show and ShowDialog overloads; Load refuses to start when it is still Nothing and
    ''' uses its roles to grant access.
    ''' </summary>
    Private _CurrentUser As User
#End Region
#Region "Properties"
    Public Property CurrentUser As User
        Set(value As User)
            _CurrentUser = value
        End Set
        Get
            Return _CurrentUser
        End Get
    End Property
    Private Property QA_Check_Item As QA_Check_Item
#End Region
#Region "Constructor"
    ''' <summary>
    ''' The check type whose items are listed, loaded from the ID given to Show or ShowDialog; its
    ''' ID filters the item list and is passed to the details form.
    ''' </summary>
    Protected QA_Check_Type As QA_Check_Type
#End Region
#Region "Form Events"
    ''' <summary>
    ''' Stays False until Load has done its first LoadData, so checkbox changes before then do not
    ''' trigger a load.
    ''' </summary>
    Protected booIsFormLOaded As Boolean
    ''' <summary>
    ''' The view currently bound to the grid; LoadData replaces it with a new view on each reload,
    ''' and search filters act on it.
    ''' </summary>
    Private dvCheckItems As New DataView
#End Region

#Region "Constructor"

    ''' <summary>
    ''' Form - General constructor override.
    ''' </summary>
    ''' <param name="ID_"></param>
    ''' <returns></returns>
    Public Overloads Function ShowDialog(User_ As User, ID_ As Guid) As DialogResult

        ' Both members are set before MyBase.ShowDialog because the Load event raised by it reads
        ' CurrentUser and QA_Check_Type.ID.
        Try

            'Load the check type object
            Me.QA_Check_Type = New QA_Check_Type(ID_)

            'Set current user()
            Me.CurrentUser = User_

            'Call the base form.showdialog
            Return MyBase.ShowDialog()

        Catch ex As Exception
            ' Rewraps the error as the message, a carriage return, then the method location in
            ' parentheses, for example "Not found" CR
            ' "(QA_Check_Items_Maintenance.frmQA_Check_Items.ShowDialog)".
            Dim NewException As New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Items.ShowDialog"))
            Throw NewException

        End Try

    End Function

    ''' <summary>
    ''' Form - General constructor override.
    ''' </summary>
    ''' <param name="ID_"></param>
    ''' <returns></returns>
    Public Overloads Sub Show(User_ As User, ID_ As Guid)

        ' Same order as ShowDialog: check type and user first, then the base Show, which returns
        ' at once instead of waiting for the form to close.
        Try

            'Load the check type object
            Me.QA_Check_Type = New QA_Check_Type(ID_)

            'Set current user()
            Me.CurrentUser = User_

            'Call the base form.show
            MyBase.Show()

        Catch ex As Exception
            Dim NewException As New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Items.Show"))
            Throw NewException

        End Try

    End Sub

    ''' <summary>
    ''' Disposes the form as soon as it closes, so an instance cannot be shown a second time after
    ''' closing.
    ''' </summary>
    Private Sub frmQA_Check_Items_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        'resource cleanup()
        MyBase.Dispose()

    End Sub

#End Region

#Region "Form Events"

    Private Sub frmQA_Check_Items_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim Encryption As Encryption

        Try

            'set hour glass icon()
            Me.Cursor = Cursors.WaitCursor

            'Encryption key want to re-generate ?. super user dilemma
            If Debugger.IsAttached = True Then
                'test against the stored hash of admin.strator
                Encryption = New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            'Sometimes we need to stop startup
            If Me.CurrentUser Is Nothing Then
                ' Closing inside Load ends startup; Exit Sub still runs the Finally block, so the
                ' cursor is restored.
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Me.CurrentUser.IsInRole("Admin") = False And Me.CurrentUser.IsInRole("Purchase") = False Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub

            End If

            'Populate with data()
            Me.LoadData(chkEnabled.Checked)

            'set the isformloaded variable()
            Me.booIsFormLOaded = True

            'grid key event handler()
            AddHandler dgItems.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            ' Load errors are shown and logged against this form's own CurrentUser, while the
            ' other handlers log against the user of the default frmQA_Check_Types instance.
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Items.frmQA_Check_Items_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        Finally

            'return to default cursor()
            Me.Cursor = Cursors.Arrow

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the data source each time it is called, so any search filter on the
    ''' previous view is lost.
    ''' </summary>
    Protected Sub LoadData(Enabled As Boolean)

        Try
            ' The item list is fetched for this check type and the current state of the Enabled
            ' checkbox.
            Me.dvCheckItems = New DataView(QA_Check_Item.List(Me.chkEnabled.Checked, QA_Check_Type.ID))
            'Add a Spacer column()
            Me.dvCheckItems.Table.Columns.Add("Spacer")
            Me.dgItems.DataSource = Me.dvCheckItems

            'focus on the daq()
            Me.dgItems.Focus()

            'Add additional formatting()
            Me.AddFormatColumns()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Items.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(My.Forms.frmQA_Check_Types.CurrentUser, ex)

        End Try

    End Sub

    Public Sub AddFormatColumns()

        Dim datCol As DataGridViewColumn
        Dim datRightCol As DataGridViewColumn

        Try

            ' Looking up "Spacer" by name needs bound columns; with an empty column collection the
            ' lookup is skipped.
            If Me.dgItems.Columns IsNot Nothing AndAlso Me.dgItems.Columns.Count > 0 Then
                Me.dgItems.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Me.dgItems.Columns("Spacer").HeaderText = String.Empty
            End If

            'loop hide SQLID()
            For Each datCol In Me.dgItems.Columns
                ' The double negative reduces to "type is Guid", so every Guid column, such as the
                ' ID column, is hidden but still readable by the edit and delete handlers.
                If Not datCol.ValueType IsNot GetType(Guid) Then
                    datCol.Visible = False
                End If
            Next

            'Loop columns right align text if their numeric()
            For Each datRightCol In Me.dgItems.Columns
                ' Decimal and Integer columns get right alignment in both cells and header so
                ' numbers line up; all other types keep the default.
                If datRightCol.ValueType Is GetType(Decimal) Then
                    datRightCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    datRightCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf datRightCol.ValueType Is GetType(Integer) Then
                    datRightCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    datRightCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Items.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(My.Forms.frmQA_Check_Types.CurrentUser, ex)

        End Try

    End Sub
#End Region

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim strSearch As New System.Text.StringBuilder
        Dim datView As DataView

        Try

            'hour glass cursor()
            Me.Cursor = Cursors.WaitCursor

            'set daq to resultset()
            If Me.dgItems.DataSource IsNot Nothing Then
                datView = CType(Me.dgItems.DataSource, DataView)
                ' The filter expression is built from the current view and the search text and
                ' applied in place, so the grid narrows without a reload.
                datView.RowFilter = WELTERA_Functions.Search(datView, txtSearch.Text)

            End If

            'focus on the textbox to search again()
            txtSearch.Focus()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Items.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(My.Forms.frmQA_Check_Types.CurrentUser, ex)

        Finally

            'set cursor back to default()
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnabled.CheckedChanged

        Try

            ' Skips checkbox changes raised before Load has finished, when the user and check type
            ' may not be ready.
            If Me.booIsFormLOaded = True Then

                'Populate daq with all records from the beginning()
                Me.LoadData(chkEnabled.Checked)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Items.chkEnabled_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(My.Forms.frmQA_Check_Types.CurrentUser, ex)

        End Try

    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click

        Dim guidSelectedRowID As Guid
        Dim QA_Check_Item As QA_Check_Item

        Try

            'if any rows are there()
            If Me.dgItems.Rows.Count > 0 Then

                'Grab the selected record ID()
                If Not IsNothing(Me.dgItems.CurrentRow) Then
                    ' The ID is read from the hidden "ID" cell of the focused row and parsed
                    ' through its string form; with no current row the first row is used, so with
                    ' three rows and none focused, row 0 is the one acted on.
                    guidSelectedRowID = New Guid(Me.dgItems.CurrentRow.Cells("ID").Value.ToString)
                Else
                    'var missing from first time run location()
                    guidSelectedRowID = New Guid(Me.dgItems.Rows(0).Cells("ID").Value.ToString)
                End If

                'confirm deletion()
                If MessageBox.Show("Delete Check Item", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    'hour glass cursor()
                    Me.Cursor = Cursors.WaitCursor

                    'load check item()
                    QA_Check_Item = New QA_Check_Item(guidSelectedRowID)

                    'Do not allow system entries to be deleted
                    If QA_Check_Item.SystemEntry = True Then
                        ' Items marked as system entries are refused with a message and left in
                        ' the list.
                        MessageBox.Show(My.Resources.Strings.CannotDeleteImageEntryBody, My.Resources.Strings.CannotDeleteImageEntryCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        'set deleted flag()
                        QA_Check_Item.Delete()
                        'reload data()
                        Me.LoadData(Me.chkEnabled.Checked)
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Items.chkEnabled_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(My.Forms.frmQA_Check_Types.CurrentUser, ex)

        Finally

            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click

        Try

            'msg box to screen()
            If frmQA_Check_Items_Details.ShowDialog(Me.CurrentUser, Me.QA_Check_Type.ID) = Windows.Forms.DialogResult.OK Then

                'reload maint daq()
                Me.LoadData(chkEnabled.Checked)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Items.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(My.Forms.frmQA_Check_Types.CurrentUser, ex)

        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click

        Dim guidSelectedRowID As Guid

        Try

            'if any rows are there()
            If Me.dgItems.Rows.Count > 0 Then

                'Grab the selected record ID()
                If Not IsNothing(Me.dgItems.CurrentRow) Then
                    'grid user focus, select row()
                    guidSelectedRowID = New Guid(Me.dgItems.CurrentRow.Cells("ID").Value.ToString)

                Else
                    'var missing from first time run location()
                    guidSelectedRowID = New Guid(Me.dgItems.Rows(0).Cells("ID").Value.ToString)

                End If

                'open details form()
                If frmQA_Check_Items_Details.ShowDialog(Me.CurrentUser, Me.QA_Check_Type.ID, guidSelectedRowID) = Windows.Forms.DialogResult.OK Then

                    'reload maint daq()
                    Me.LoadData(chkEnabled.Checked)

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Items.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(My.Forms.frmQA_Check_Types.CurrentUser, ex)

        End Try

    End Sub

    Private Sub dgItems_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgItems.CellDoubleClick

        Try

            'Edit Index()
            Me.cmdEdit_Click(Me, e)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Items.dgItems_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(My.Forms.frmQA_Check_Types.CurrentUser, ex)

        End Try

    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged

    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub
End Class
