' Lets the user copy every QA attribute of one product onto other products they tick in a grid.
' ShowDialog or Show stores the user and source product, and the Load handler then fills both
' grids. The attribute grid is filtered by the optFin option. The product grid is filtered by the
' optRaw and optFin options and by the source product's group, unless chkSelectAllGroups widens it
' to all groups. cmdSave saves one new attribute record for each pairing of a source attribute and
' a ticked product.
Imports DalviTra

Public Class frmQA_Attributes_Bulk_Copy

    ''' <summary>
    ''' Shared, so the last user passed to ShowDialog or Show is the one every instance of this form
    ''' logs exceptions against.
    ''' </summary>
    Public Shared Property CurrentUser As User
    Public Property Product As Product

    ''' <summary>
    ''' Shadows the base ShowDialog so the form cannot be opened modally without a user and a source
    ''' product, which the Load handler needs for the label and both grid queries.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User As User, ByVal Product_ As Product) As DialogResult

        CurrentUser = User
        Me.Product = Product_
        Return MyBase.ShowDialog()

    End Function

    Public Overloads Sub Show(ByVal User As User, ByVal Product_ As Product)

        CurrentUser = User
        Me.Product = Product_
        MyBase.Show()

    End Sub

    Protected dvAttributes As DataView
    ''' <summary>
    ''' Guards LoadAttributes, so option CheckedChanged events raised before Load do not query with
    ''' a Product that may not be set yet.
    ''' </summary>
    Protected booIsFormLoaded As Boolean = False
    Protected dvProducts As DataView

    Private Sub frmQA_Attributes_Bulk_Copy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            lblProduct.Text = Me.Product.Name
            ' Must be set before LoadAttributes, or its guard skips loading the grids.
            booIsFormLoaded = True
            LoadAttributes()

            AddHandler dgProducts.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
            AddHandler dgAttributes.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Bulk_Copy.frmQA_Attributes_Bulk_Copy_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub frmQA_Attributes_Bulk_Copy_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' The form is disposed as soon as it closes, so an instance cannot be shown again.
        MyBase.Dispose()

    End Sub

    Private Sub LoadAttributes()

        Try

            If booIsFormLoaded = True Then
                ' Only optFin.Checked is passed here, while the product list in LoadProducts also
                ' receives optRaw.Checked.
                dvAttributes = New DataView(QA_Product_Attribute.List(True, Me.Product.ID, optFin.Checked))
                ' The empty Spacer column is added to the bound table so AddFormatColumns can
                ' stretch it to fill the grid's spare width.
                dvAttributes.Table.Columns.Add("Spacer")
                dgAttributes.DataSource = dvAttributes
                ' Products are reloaded with every attribute reload, so any ticks already made are
                ' lost when either option changes.
                LoadProducts()
                AddFormatColumns()
            End If

            ' Runs even when the form is not yet loaded. The all-groups checkbox is hidden unless
            ' this setting is on, and it defaults to False when missing.
            If Settings.Setting("QA_Allow_Bulk_Attribute_Copy", False) Then
                chkSelectAllGroups.Visible = True
            Else
                chkSelectAllGroups.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Bulk_Copy.LoadAttributes", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub optRaw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRaw.CheckedChanged

        Try

            LoadAttributes()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Bulk_Copy.optRaw_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub optFin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFin.CheckedChanged

        Try

            LoadAttributes()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Bulk_Copy.optFin_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub AddFormatColumns()

        Try

            'Insert spacer column to formatting
            If dgAttributes.Rows.Count > 0 Then
                dgAttributes.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgAttributes.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each dgCol As DataGridViewColumn In dgAttributes.Columns
                ' Guid key columns stay bound, so cmdSave can read ID, but they are hidden from
                ' the user.
                If dgCol.ValueType Is GetType(Guid) Then
                    dgCol.Visible = False
                End If
            Next

            For Each dgCol As DataGridViewColumn In dgAttributes.Columns
                If dgCol.ValueType Is GetType(Decimal) Then
                    dgCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    dgCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf dgCol.ValueType Is GetType(Integer) Then
                    dgCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    dgCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

            'Insert spacer column to formatting
            If dgProducts.Rows.Count > 0 Then
                dgProducts.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgProducts.Columns("Spacer").HeaderText = String.Empty

                For Each dgCol As DataGridViewColumn In dgProducts.Columns
                    If dgCol.ValueType Is GetType(Guid) Then
                        dgCol.Visible = False
                    End If
                    ' Every column except Copy is made read-only and tinted, so the tick box is
                    ' the only editable cell. The Copy column is tinted only if it is already
                    ' read-only.
                    If dgCol.Name.ToUpper <> "COPY" Then
                        dgCol.ReadOnly = True
                        dgCol.DefaultCellStyle.BackColor = Color.MistyRose
                    ElseIf dgCol.ReadOnly = True Then
                        dgCol.DefaultCellStyle.BackColor = Color.MistyRose
                    End If
                Next

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Bulk_Copy.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    'Load material code grid
    Private Sub LoadProducts()

        Try

            If chkSelectAllGroups.Checked Then
                ' Passing Nothing as the group lists products from all groups, and passing the
                ' source product's group limits the list to that group.
                dvProducts = New DataView(QA_Product_Attribute.List(True, optRaw.Checked, optFin.Checked, Nothing))
            Else
                dvProducts = New DataView(QA_Product_Attribute.List(True, optRaw.Checked, optFin.Checked, Me.Product.ProductGroup))
            End If

            ' Copy starts as DBNull on every row, so a row counts as ticked only after the user or
            ' SelectAll sets it to True.
            dvProducts.Table.Columns.Add("Copy", GetType(Boolean))
            dvProducts.Table.Columns.Add("Spacer")
            dgProducts.DataSource = dvProducts
            Me.Cursor = Cursors.WaitCursor


        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Bulk_Copy.LoadProducts", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs on success and on failure, so the cursor is always returned to the arrow.
            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            If MessageBox.Show(String.Format("Do you wish to copy the QA attributes from the product '{0}' to all the products below which have been ticked?", Product.Name),
                                   "Confirm",
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Dim drProduct As DataRow

            For Each drAttributes As DataRow In Me.dvAttributes.Table.Rows
                ' The filter matches only rows whose Copy is True. Unticked rows, whether False or
                ' still DBNull, are skipped. It runs once per attribute, so 3 attributes and 4
                ' ticked products give 12 saves.
                For Each drProduct In dvProducts.Table.Select("[Copy] = 1")

                    ' Builds the record from the source attribute's ID, then moves it to the
                    ' target product.
                    Dim Product_Attribute As New QA_Product_Attribute(New Guid(drAttributes("ID").ToString))
                    Product_Attribute.Product = New Guid(drProduct("ID").ToString)
                    ' Clearing the ID makes the save write a new record for the target rather than
                    ' overwrite the source attribute.
                    Product_Attribute.ID = Guid.Empty
                    ' Saves are not grouped, so an exception part way through keeps the records
                    ' already saved, shows the error, and never sets the OK result.
                    Product_Attribute.Save(True)
                Next
            Next

            MessageBox.Show("Attributes Copied To Selected Products", "Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Setting DialogResult closes the form when it was opened with ShowDialog.
            Me.DialogResult = Windows.Forms.DialogResult.OK


        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Bulk_Copy.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    Private Sub chkCheckAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkCheckAll.CheckedChanged
        Try
            SelectAll(chkCheckAll.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Bulk_Copy.chkCheckAll_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub SelectAll(Copy As Boolean)
        Try

            Me.Cursor = Cursors.WaitCursor

            ' Works on the underlying table, so every loaded product is ticked or unticked,
            ' whether or not the view shows it.
            For Each dr As DataRow In dvProducts.Table.Rows
                dr("Copy") = Copy
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Bulk_Copy.SelectAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

    Private Sub chkSelectAllGroups_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectAllGroups.CheckedChanged
        Try
            If chkSelectAllGroups.Checked Then
                If MessageBox.Show("You have selected all product groups - Do you wish to continue",
                                   "Confirm?",
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                    ' Setting Checked back to False raises this handler again on the unchecked
                    ' path, so LoadProducts runs once there and again below.
                    chkSelectAllGroups.Checked = False
                End If
            End If
            ' Runs whether the box was ticked, unticked or reverted, and it replaces the product
            ' table, so earlier ticks are cleared.
            LoadProducts()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Bulk_Copy.chkSelectAllGroups_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub


End Class
