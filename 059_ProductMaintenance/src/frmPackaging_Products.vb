''' <summary>
''' A maintenance window that lists product packaging records in a grid and lets users with the
''' Admin or Stock role search, add, edit and delete them. The caller passes a user through the Show
''' or ShowDialog overloads, which store it in a shared property before the form loads; Load then
''' checks that user's roles and fills the grid. Every data change goes through the details dialog
''' or a Delete call and is followed by LoadData, which rebuilds the view from the active-filter
''' checkbox and reapplies column formatting.
''' </summary>
Public Class frmPackaging_Products
    Private Shared _CurrentUser As DalviTra.User
    Protected booIsFormLOaded As Boolean = False
    Private dvProducts As New DataView

    ''' <summary>
    ''' The user is stored before the base dialog opens, so the Load handler can read it; the
    ''' property is shared, so every instance sees the user most recently set.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(ByVal User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    Public Shared Property CurrentUser() As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property


    Private Sub frmPackaging_Products_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            If Debugger.IsAttached = True Then
                Dim Cypher As New DalviTra.Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            Me.Cursor = Cursors.WaitCursor


            ' A form opened through the plain base Show or ShowDialog leaves the user unset, so it
            ' is refused and closed here.
            If CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            Else
                ' A user holding neither the Admin nor the Stock role is refused; holding either
                ' one is enough.
                If (CurrentUser.IsInRole("Admin") = False And CurrentUser.IsInRole("Stock") = False) Then
                    MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.Close()
                    Exit Sub
                End If
            End If

            ' The initial load reuses the checkbox handler, so the grid first shows records
            ' matching the checkbox's designer state. Any LoadData failure reaches the catch below
            ' with the method names appended to its message.
            chkActive_CheckedChanged(Me, e)

            ' Added once per Load, so the shared grid key handler runs on KeyUp alongside this
            ' form's own handlers.
            AddHandler dgProducts.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPackaging-Products.frmPackaging_Products.Load")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub frmPackaging_Products_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Unchecking or checking reloads from the data layer, and the Enabled argument follows the
    ''' checkbox.
    ''' </summary>
    Private Sub chkActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkActive.CheckedChanged
        Try
            Call LoadData(chkActive.Checked)
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "frmPackaging_Products.chkActive_CheckedChanged")
        End Try
    End Sub

    Protected Sub LoadData(ByVal Enabled As Boolean)
        Try
            ' Each load builds a new DataView, so a search filter set earlier on the old view is
            ' dropped even though txtSearch keeps its text.
            dvProducts = New DataView(DalviTra.Product_Packaging.List(Enabled, False, Guid.Empty))
            ' The blank Spacer column is later set to Fill, so it takes up spare grid width
            ' instead of stretching a data column.
            dvProducts.Table.Columns.Add("Spacer")
            dgProducts.DataSource = dvProducts

            dgProducts.Focus()
            ' The flag is set right before AddFormatColumns, so its check always passes on this
            ' path.
            booIsFormLOaded = True

            Call AddFormatColumns()
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "frmPackaging_Products.LoadData")
        End Try
    End Sub

    Sub AddFormatColumns()
        Try
            If booIsFormLOaded = True Then
                ' With zero rows, formatting is skipped and the columns keep their default layout.
                If dgProducts.Rows.Count > 0 Then

                    dgProducts.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    dgProducts.Columns("Spacer").HeaderText = String.Empty
                    For Each col As DataGridViewColumn In dgProducts.Columns
                        ' Guid columns such as the record ID stay bound but hidden; cmdEdit and
                        ' cmdDelete still read the "ID" cell.
                        If col.ValueType Is GetType(System.Guid) Then
                            col.Visible = False
                        End If
                        If col.ValueType Is GetType(Decimal) Then
                            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        ElseIf col.ValueType Is GetType(Int32) Then
                            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        End If
                    Next
                    dgProducts.Columns("Units").Visible = False
                    dgProducts.Columns("Product").Width = 190
                End If

            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "frmPackaging_Products.AddFormatColumns")
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim SearchCriteria As New Text.StringBuilder
        Dim dataView As DataView

        Try
            Me.Cursor = Cursors.WaitCursor

            If (dgProducts.DataSource IsNot Nothing) Then
                dataView = dgProducts.DataSource
                ' The filter is set on the grid's current view, so it narrows the rows shown
                ' without another database call. It lasts until the next LoadData.
                dataView.RowFilter = DalviTra.WELTERA_Functions.Search(dataView, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & "frmPackaging_Products.cmdSearch_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            Dim Product As New DalviTra.Product_Packaging

            ' A new, empty Product_Packaging is handed to the details dialog, and the list reloads
            ' only when that dialog returns OK.
            If frmPackaging_Products_Details.ShowDialog(CurrentUser, Product) = System.Windows.Forms.DialogResult.OK Then
                Call LoadData(chkActive.Checked)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & "frmPackaging_Products.cmdNew_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If dgProducts.Rows.Count > 0 Then
                Dim Product As DalviTra.Product_Packaging

                ' When no row is current, the first row is edited, so a non-empty grid always
                ' yields a product. The ID cell text is parsed as a Guid.
                If Not IsNothing(dgProducts.CurrentRow) Then
                    Product = New DalviTra.Product_Packaging(New Guid(dgProducts.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Product = New DalviTra.Product_Packaging(New Guid(dgProducts.Rows(0).Cells("ID").Value.ToString))
                End If

                If frmPackaging_Products_Details.ShowDialog(CurrentUser, Product) = System.Windows.Forms.DialogResult.OK Then
                    Call LoadData(chkActive.Checked)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & "frmPackaging_Products.cmdEdit_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Dim ProductID As Guid

        Try
            ' An empty grid makes Delete do nothing, with no prompt.
            If dgProducts.Rows.Count > 0 Then
                If Not IsNothing(dgProducts.CurrentRow) Then
                    ProductID = New Guid(dgProducts.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ProductID = New Guid(dgProducts.Rows(0).Cells("ID").Value.ToString)
                End If

                ' Nothing is deleted unless the user answers Yes; No leaves both data and grid
                ' unchanged.
                If MessageBox.Show("Delete Product Packaging ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    Dim Product As New DalviTra.Product_Packaging(ProductID)
                    Product.Delete()
                    ' The reload runs before the success message, so the deleted row is already
                    ' gone when the message appears.
                    Call LoadData(chkActive.Checked)
                    MessageBox.Show("Product as been deleted", "Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & "frmPackaging_Products.cmdDelete_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub dgProducts_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgProducts.CellDoubleClick
        Try
            ' The clicked cell's row index is not used; the edit targets the grid's current row,
            ' so a double-click on a header still opens the current or first record.
            cmdEdit_Click(sender, e)

        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & "frmPackaging_Products.dgProducts_CellDoubleClick" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
