''' <summary>
''' Shows one product's packaging bill-of-materials items in a grid where each item can be ticked as
''' available. The ShowDialog overload stores the user and product id, and the Load event then
''' depends on them. Load reads the product and its BOM list, adds an Available tick column and a
''' Spacer column, filters to packaging rows, binds the grid and formats the columns. Formatting
''' runs only after the loaded flag is set, so it must follow binding. Accept returns OK, Cancel
''' closes the form, and closing disposes the form.
''' </summary>
Public Class frmQA_Packaging_Check

#Region "Global Variables"

    Private Property ProductID() As Guid

    Protected Product As DalviTra.Product

    Public dvBoms As New DataView
    Public booFormIsLoaded As Boolean = False

    Protected CurrentUser As DalviTra.User
#End Region

#Region "Public Methods and Functions"

    ''' <summary>
    ''' The user and product id are stored before MyBase.ShowDialog raises Load, which reads
    ''' ProductID.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal ProductCodeID_ As Guid) As DialogResult
        Try
            CurrentUser = User_
            ProductID = ProductCodeID_

        Catch ex As Exception

        End Try

        Return MyBase.ShowDialog()

    End Function

#End Region


    Private Sub frmQA_Packaging_Check_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        ' The form is disposed as soon as it closes, so the caller should use only the returned
        ' DialogResult, not the form instance.
        Me.Dispose()

    End Sub

    'form load -----------------------------------------
    Private Sub frmQA_Packaging_Check_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            'product
            Product = New DalviTra.Product(ProductID)
            lblProductCode.Text = Product.Name
            'BOM 
            dvBoms = New DataView(DalviTra.Bill_Of_Material.List(ProductID))
            ' Available is added to the table as an unbound Boolean column so the user can tick
            ' items; Spacer later fills the grid's spare width.
            dvBoms.Table.Columns.Add("Available", GetType(Boolean))
            dvBoms.Table.Columns.Add("Spacer")
            ' The filter narrows only the view, and the underlying table keeps every BOM row.
            dvBoms.RowFilter = "[Is Packaging] = True"

            'BOM
            dgBOMs.DataSource = dvBoms
            ' This is set before AddFormatColumns, which does nothing while the flag is False.
            booFormIsLoaded = True

            'set the datagrid's columns format
            AddFormatColumns()

            'setup copy paste
            AddHandler dgBOMs.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmQA_Packaging_Check.frmQA_Packaging_Check_Load")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    'datagrid columns format--------------------------------------
    Private Sub AddFormatColumns()
        Try

            If booFormIsLoaded Then


                For Each tmpCol As DataGridViewColumn In dgBOMs.Columns
                    ' Guid identifier columns are hidden, and number and date columns are
                    ' right-aligned along with their headers.
                    If tmpCol.ValueType Is GetType(System.Guid) Then
                        tmpCol.Visible = False
                    ElseIf tmpCol.ValueType Is GetType(Decimal) Or tmpCol.ValueType Is GetType(Integer) Or tmpCol.ValueType Is GetType(DateTime) Then
                        tmpCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        tmpCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                Next

                ' These columns are looked up by name once the grid has its columns, whether or not
                ' any rows survive the filter.
                If dgBOMs.Columns.Count > 0 Then
                    dgBOMs.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    dgBOMs.Columns("Spacer").HeaderText = String.Empty
                    dgBOMs.Columns("Produce %").Visible = False
                    ' Is Packaging is hidden because the row filter already limits the grid to
                    ' packaging rows.
                    dgBOMs.Columns("Is Packaging").Visible = False
                End If


                For Each tmpCol As DataGridViewColumn In dgBOMs.Columns
                    ' Every column except Available is tinted and made read-only, leaving the tick
                    ' box as the only editable cell.
                    If tmpCol.Name <> "Available" Then
                        tmpCol.DefaultCellStyle.BackColor = Color.MistyRose
                        tmpCol.ReadOnly = True
                    End If
                Next

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmQA_Packaging_Check.AddFormatColumns")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdAccept_Click(sender As Object, e As EventArgs) Handles cmdAccept.Click
        ' Setting DialogResult on a modal form closes it and returns OK to the ShowDialog caller.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Closing without setting a result makes ShowDialog return Cancel.
        Me.Close()

    End Sub
End Class
