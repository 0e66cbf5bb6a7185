''' <summary>
''' Lists the QA attributes of one product in a grid. Users with the Admin, Purchase or QA role can
''' add, edit, delete and search attributes, and can open bulk copy and specification forms for the
''' product. Callers open the form through the shadowed Show or ShowDialog, which store the user and
''' product before Load runs. Load checks the user, fills the grid through LoadData and
''' AddFormatColumns, and hooks the common grid KeyUp handler. Adding, editing, deleting and
''' toggling Active all end in LoadData, which rebuilds the view from QA_Product_Attribute.List.
''' </summary>
Public Class frmQA_Attributes

    ''' <summary>
    ''' Shared across all instances of the form, so each call to Show or ShowDialog on any instance
    ''' replaces the user for every open instance.
    ''' </summary>
    Private Shared _CurrentUser As DalviTra.User
    Private _Product As DalviTra.Product
    Shared Property CurrentUser As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property
    Property Product As DalviTra.Product
        Get
            Return _Product
        End Get
        Set(value As DalviTra.Product)
            _Product = value
        End Set
    End Property
    ''' <summary>
    ''' Replaced by each LoadData call, so a RowFilter set by the search is not carried over to the
    ''' new view.
    ''' </summary>
    Dim dvAttributes As New Data.DataView
    ''' <summary>
    ''' Stores user and product before calling the base ShowDialog, because Load reads CurrentUser
    ''' and LoadData needs Product as soon as the form loads.
    ''' </summary>
    Shadows Function ShowDialog(User As DalviTra.User, Product_ As DalviTra.Product) As DialogResult
        Me.CurrentUser = User
        Me.Product = Product_
        Return MyBase.ShowDialog()

    End Function
    Shadows Sub Show(User As DalviTra.User, Product_ As DalviTra.Product)
        Me.CurrentUser = User
        Me.Product = Product_
        MyBase.Show()
    End Sub

    Private Sub frmQA_Attributes_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means a closed instance cannot be shown again, so callers create a
        ' new form each time.
        Me.Dispose()
    End Sub


    Private Sub frmQA_Attributes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            'Set mouse to wait cursor
            Me.Cursor = Cursors.WaitCursor

            If System.Diagnostics.Debugger.IsAttached Then
                Dim myEncryption As New DalviTra.Encryption(System.Guid.Parse("00000000-0000-0000-0000-000000000000"))
            End If

            'Actually do some loading, load all the data relevant to the current user, just load all
            If Me.CurrentUser Is Nothing Then
                ' With no user there is nothing to check roles against, so the form closes; Return
                ' skips the rest of Load, and Finally still resets the cursor.
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Return
            ElseIf Not (Me.CurrentUser.IsInRole("Admin") Or Me.CurrentUser.IsInRole("Purchase") Or Me.CurrentUser.IsInRole("QA")) Then
                ' Holding any one of Admin, Purchase or QA is enough to continue; a user with none
                ' of them sees the access-denied template text and the form closes.
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Return
            End If




            'Load form data
            Me.LoadData(chkActive.Checked)
            ' Reads Product.Name directly, so when Product is Nothing, LoadData loads nothing and
            ' this line throws into the Catch below, which shows and logs the error.
            lblQAAttributes.Text = Me.Product.Name
            ''Add event handler for KeyUp event of form
            AddHandler dgAttributes.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attributes.frmQA_Attributes_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow

        End Try

    End Sub


    ''' <summary>
    ''' Lists the attributes for Product.ID using the Active check box state, adds an empty Spacer
    ''' column to the returned table, binds a new view to the grid and then formats the columns;
    ''' when Product is Nothing it does nothing.
    ''' </summary>
    Protected Sub LoadData(Enabled As Boolean)
        Try
            If Me.Product IsNot Nothing Then
                'Load data
                dvAttributes = New System.Data.DataView(DalviTra.QA_Product_Attribute.List(chkActive.Checked, Me.Product.ID))

                'Add spacer column
                dvAttributes.Table.Columns.Add("Spacer")

                'Assign view data to grid
                dgAttributes.DataSource = dvAttributes
                dgAttributes.Focus()

                'Format columns
                Me.AddFormatColumns()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attributes_Maintenance.frmQA_Attributes.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Must run after the grid is bound, since it works on the columns the grid generated from the
    ''' view's table, including Spacer.
    ''' </summary>
    Sub AddFormatColumns()

        Try

            'Format Grid

            'First add a blank hidden column as the last column as secondary patch for display problem for last column when vertical scroller is active
            If dgAttributes.Rows.Count > 0 Then
                ' Spacer takes up the leftover width with Fill; the Spacer setup runs only when
                ' the grid has rows.
                dgAttributes.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgAttributes.Columns("Spacer").HeaderText = String.Empty
            End If

            'Hide,add,format, etc columns
            For Each col As DataGridViewColumn In dgAttributes.Columns
                ' Guid columns such as ID are hidden, but edit and delete still read the ID cell
                ' from the selected row.
                If col.ValueType Is GetType(System.Guid) Then
                    col.Visible = False
                End If
            Next
            For Each col As DataGridViewColumn In dgAttributes.Columns
                ' Only Decimal and Integer columns are right-aligned, in both cells and header;
                ' other types, for example Double or Long, keep the default alignment.
                If col.ValueType Is GetType(Decimal) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf col.ValueType Is GetType(Integer) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attributes_Maintenance.frmQA_Attributes.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Private Sub chkActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkActive.CheckedChanged
        Try
            ' Toggling Active reloads from the data source instead of filtering the current view,
            ' which also drops any search filter.
            Me.LoadData(chkActive.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attributes_Maintenance.frmQA_Attributes.chkActive_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim sb_SearchString As New System.Text.StringBuilder
        Try
            'Set mouse to wait cursor
            Me.Cursor = Cursors.WaitCursor

            'Check if the datasource is set
            If dgAttributes.DataSource IsNot Nothing Then

                'Set the sort filter
                Dim dv_Filter As Data.DataView = dgAttributes.DataSource
                ' The filter text comes from WELTERA_Functions.Search over the bound view; it only
                ' hides rows in this view and touches no stored data.
                dv_Filter.RowFilter = DalviTra.WELTERA_Functions.Search(dv_Filter, txtSearch.Text)
            End If
            txtSearch.Focus()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attributes_Maintenance.frmQA_Attributes.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        Finally
            'Set mouse to none
            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            'Check if there are any rows
            If dgAttributes.Rows.Count > 0 Then
                ' The id is read before asking for confirmation, so answering No leaves both the
                ' data and the grid unchanged.
                Dim id As System.Guid

                'Get the selected attribute id
                If Microsoft.VisualBasic.IsNothing(dgAttributes.CurrentRow) Then
                    ' With no current row the first row is used, so once the grid has rows the
                    ' delete always targets some row.
                    id = New System.Guid(dgAttributes.Rows(0).Cells("ID").Value.ToString)
                Else
                    ' The ID cell value is turned into text and parsed as a Guid; a Nothing value
                    ' or text that isn't a Guid throws here and goes to the Catch.
                    id = New System.Guid(dgAttributes.CurrentRow.Cells("ID").Value.ToString)
                End If

                'Confirm user action
                If MessageBox.Show("Delete Attribute", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    'Set mouse to wait
                    Me.Cursor = Cursors.WaitCursor

                    'Create attribute
                    Dim attribute As New DalviTra.QA_Product_Attribute(id)

                    'Call delete 
                    attribute.Delete()

                    'Set data source and focus on grid
                    Me.LoadData(chkActive.Checked)

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attributes_Maintenance.frmQA_Attributes.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            ' Passes Guid.Empty instead of an existing attribute id, and reloads the list only
            ' when the dialog returns OK.
            If frmQA_Attribute_Details.ShowDialog(Guid.Empty, Product, Me.CurrentUser) = DialogResult.OK Then
                Me.LoadData(chkActive.Checked)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attributes_Maintenance.frmQA_Attributes.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            'Check if there are any rows, if not do nothing
            If dgAttributes.Rows.Count > 0 Then
                Dim id As Guid

                'Get the selected attribute id
                If Microsoft.VisualBasic.IsNothing(dgAttributes.CurrentRow) Then
                    ' Falls back to the first row when no row is current, the same way the delete
                    ' handler does.
                    id = New Guid(dgAttributes.Rows(0).Cells("ID").Value.ToString)
                Else
                    id = New Guid(dgAttributes.CurrentRow.Cells("ID").Value.ToString)
                End If

                ' Reloads only on OK, so a cancelled edit keeps the current view and its search
                ' filter.
                If frmQA_Attribute_Details.ShowDialog(id, Product, Me.CurrentUser) = DialogResult.OK Then
                    Me.LoadData(chkActive.Checked)
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attributes_Maintenance.frmQA_Attributes.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Private Sub dgAttributes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgAttributes.CellDoubleClick
        Try
            ' e.RowIndex is not checked, so a double-click on a header cell also opens the current
            ' row for editing.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attributes_Maintenance.frmQA_Attributes.dgAttributes_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdQAAttributes_Bulk_Copy_Click(sender As Object, e As EventArgs) Handles cmdQAAttributes_Bulk_Copy.Click
        Try
            Dim bulkcopy As New frmQA_Attributes_Bulk_Copy
            ' Opened modally with the same user and product; the attribute list is not reloaded
            ' when it closes.
            bulkcopy.ShowDialog(Me.CurrentUser, Me.Product)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attributes_Maintenance.frmQA_Attributes.cmdQAAttributes_Bulk_Copy_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCreateSpecification_Click(sender As Object, e As EventArgs) Handles cmdCreateSpecification.Click
        Try
            Dim bulkcopy As New frmQA_Attribute_Generate_Specification
            ' Like the bulk copy handler, this opens the form modally with this user and product
            ' and does not reload the grid afterwards.
            bulkcopy.ShowDialog(Me.CurrentUser, Me.Product)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attributes_Maintenance.frmQA_Attributes.cmdQAAttributes_Bulk_Copy_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
End Class
