''' <summary>
''' Copies one QA product attribute onto other products in the same product group. The ShowDialog
''' overload stores the attribute and captions the form. Load then calls LoadData, which builds a
''' grid of the group's products with a ticked Copy column and leaves out the attribute's own
''' product, and then formats the grid's columns. Save walks the ticked rows, points the shared
''' attribute object at each product in turn and saves it. The attribute must be supplied through
''' this ShowDialog overload before Load runs, because LoadData reads it.
''' </summary>
Public Class frmQA_Attribute_Copy_Details
#Region "Variables"
    ''' <summary>
    ''' Set by ShowDialog, read by LoadData, and overwritten row by row in cmdSave_Click.
    ''' </summary>
    Protected QA_Attribute As DalviTra.QA_Product_Attribute
    Dim dvProducts As New DataView
    ''' <summary>
    ''' Gates the Copy/Spacer formatting and the read-only pass in AddFormatColumns.
    ''' </summary>
    Dim booIsFormLoaded As Boolean
#End Region

#Region "Interface"
    ''' <summary>
    ''' Use this overload rather than the base ShowDialog, since Load dereferences QA_Attribute; an
    ''' attribute named Colour gives the caption "Copy: Colour".
    ''' </summary>
    Overloads Function ShowDialog(ByVal Attribute As DalviTra.QA_Product_Attribute) As DialogResult
        QA_Attribute = Attribute
        lblAttribute.Text = String.Format("{0}{1}", "Copy: ", Attribute.Name)
        Return MyBase.ShowDialog()
    End Function
#End Region

#Region "Events"

    Private Sub frmQA_Attribute_Copy_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposing on close means this instance cannot be shown again.
        Dispose()
    End Sub
    Private Sub frmQA_Attribute_Copy_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadData()
            ' Must be set before AddFormatColumns, or that method skips its formatting block.
            booIsFormLoaded = True
            AddFormatColumns()
            AddHandler dgProducts.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Copy_Details.frmQA_Attribute_Copy_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Attributes.CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Methods"

    Protected Sub LoadData()
        Dim pdtsProduct As DalviTra.Product
        Try
            pdtsProduct = New DalviTra.Product(QA_Attribute.Product)
            If pdtsProduct IsNot Nothing Then
                ' Only products sharing the source product's group are listed.
                dvProducts = New DataView(DalviTra.Product.List(True, pdtsProduct.ProductGroup, True, True, True, Nothing, True, Nothing))
                dvProducts.Table.Columns.Add("Copy", GetType(Boolean))
                dvProducts.Table.Columns.Add("Spacer")
                dgProducts.DataSource = dvProducts
                For Each dtrRow As DataRow In dvProducts.Table.Rows
                    ' Every product starts ticked for copying.
                    dtrRow("Copy") = True
                Next
                ' Drops the source product so the attribute is not copied onto itself; quotes are
                ' doubled, so a code A'B becomes the filter [Code] = 'A''B'.
                For Each dtrRow As DataRow In dvProducts.Table.Select(String.Format("[Code] = '{0}'", Replace(pdtsProduct.ProductCode, "'", "''")))
                    dtrRow.Delete()
                Next
                dgProducts.Focus()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attributes_Maintenance.frmQA_Attributes.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Attributes.CurrentUser, ex)
        End Try
    End Sub

    Sub AddFormatColumns()
        Try
            If booIsFormLoaded Then
                ' Header changes run only when the grid has rows.
                If dgProducts.Rows.Count > 0 Then
                    dgProducts.Columns("Copy").HeaderText = "Copy?"
                    dgProducts.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    dgProducts.Columns("Spacer").HeaderText = String.Empty
                End If
                For Each dgcColumn As DataGridViewColumn In dgProducts.Columns
                    ' Guid-typed columns such as keys are hidden.
                    If dgcColumn.ValueType Is GetType(System.Guid) Then dgcColumn.Visible = False
                    ' Every column except Copy is locked and tinted; Copy stays editable and is
                    ' tinted only if already read-only.
                    If dgcColumn.Name.ToUpper <> "COPY" Then
                        dgcColumn.ReadOnly = True
                        dgcColumn.DefaultCellStyle.BackColor = Color.MistyRose
                    Else
                        If dgcColumn.ReadOnly Then dgcColumn.DefaultCellStyle.BackColor = Color.MistyRose
                    End If
                Next
            End If
            ' These run whether or not the form is loaded; if any named column is absent, the
            ' exception is shown and logged.
            dgProducts.Columns("Group").Visible = False
            dgProducts.Columns("Unit").Visible = False
            dgProducts.Columns("U.O.M").Visible = False
            dgProducts.Columns("Preferred Customer").Visible = False
            dgProducts.Columns("Enabled").Visible = False
            dgProducts.Columns("QA Re-Test Days").Visible = False
            dgProducts.Columns("Old Stock Days").Visible = False
            dgProducts.Columns("Default Trays Per Pallet").Visible = False
            dgProducts.Columns("UnitsInTray").Visible = False
            dgProducts.Columns("Pallet").Visible = False
            dgProducts.Columns("Tray").Visible = False
            dgProducts.Columns("Accounting Code").Visible = False
            dgProducts.Columns("Vat Code").Visible = False
            dgProducts.Columns("Raw Material").Visible = False
            dgProducts.Columns("Produce").Visible = False
            dgProducts.Columns("Finished Goods").Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attributes_Maintenance.frmQA_Attributes.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Attributes.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Dim dtrRow As DataRow
            ' Table.Select returns current rows only, so the row deleted in LoadData is not
            ' visited.
            For Each dtrRow In dvProducts.Table.Select("[Copy] = 1")
                Try
                    ' The same object is reused for each product, so after the loop it holds the
                    ' last product's values.
                    QA_Attribute.ID = Guid.Empty
                    QA_Attribute.Product = New Guid(dtrRow("ID").ToString)
                    ' A failed save for one product is swallowed and the loop moves on, so the
                    ' completion message appears even if some copies failed.
                    QA_Attribute.Save(False)
                Catch ex As Exception
                    'catch dup keys 
                End Try
            Next
            MessageBox.Show("Attribute Copied To Selected Products", "Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Setting DialogResult closes the modal dialog with OK.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attributes_Maintenance.frmQA_Attributes.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Attributes.CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
