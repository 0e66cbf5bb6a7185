' Lists products for the group chosen in the combo box, limited by the active checkbox, and lets a
' user in the Admin or Stock role add, edit, delete and search them. The caller passes the user
' through the Show or ShowDialog overloads, which store it before the form loads. Load rejects a
' missing or unauthorised user, binds the group combo and triggers the first load through the
' checkbox handler. LoadData rebuilds the DataView behind the grid and AddFormatColumns styles its
' columns; the new, edit and delete actions reload after a change. Handlers show errors in a
' message box and log them, while LoadData and AddFormatColumns rethrow with their own name
' appended.
Imports DalviTra
Imports EvtaVio
Imports Common_Tasks.DataGridView
Imports Common_Tasks
Imports PritaRia

Public Class frmProducts

#Region "Properties"
    ''' <summary>
    ''' Shared, so it holds the user from the most recent Show or ShowDialog call on any instance.
    ''' Load checks it, and every exception handler logs against it.
    ''' </summary>
    Public Shared Property CurrentUser() As DalviTra.User
    Protected Property PalletType() As DalviTra.PalletType
    ''' <summary>
    ''' Set by LoadData once a list is bound; until then AddFormatColumns does nothing.
    ''' </summary>
    Protected booIsFormLOaded As Boolean = False
    ''' <summary>
    ''' Replaced on every LoadData, so a search filter lasts only until the next reload.
    ''' </summary>
    Dim dvProducts As New DataView()
#End Region

#Region "Method's"


    ''' <summary>
    ''' Stores the user before calling the base ShowDialog, so the user is in place when Load runs.
    ''' </summary>
    Public Overloads Function ShowDialog(
                         ByVal User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Same as the ShowDialog overload but modeless: the user is stored before Load fires.
    ''' </summary>
    Public Overloads Sub Show(
                         ByVal User As DalviTra.User)

        CurrentUser = User
        MyBase.Show()
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Disposes the form when it closes, so a closed instance cannot be shown again.
    ''' </summary>
    Private Sub frmProducts_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Call Me.Dispose()
    End Sub

    Private Sub frmProducts_Load(ByVal sender As Object,
                                 ByVal e As System.EventArgs) Handles Me.Load
        Try

            If Debugger.IsAttached() = True Then
                Dim Encryption As New DalviTra.Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If


            ' The Finally block restores the cursor, including on the early exits below.
            Me.Cursor = Cursors.WaitCursor

            ' Either check closes the form and exits before anything is bound. Or evaluates both
            ' role checks, and the user passes if either is true.
            If CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Stock")) Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            ' The combo and checkbox handlers parse SelectedValue with TryParse, so a value that
            ' is not yet a Guid while the binding is set up just skips the load.
            cboProductGroup.DataSource = DalviTra.Product_Group.ProductGroups(True, Nothing, Nothing, True)
            cboProductGroup.DisplayMember = "Name"
            cboProductGroup.ValueMember = "ID"

            ' Calls the checkbox handler directly to run the first load for whichever group is now
            ' selected.
            Me.chkActive_CheckedChanged(Me, e)

            ' Attached at run time, after the first data has been bound.
            AddHandler dgProducts.KeyUp, AddressOf DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProducts.frmProducts.Load")
            Call DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Builds a fresh DataView from the product list for the given group, with chkActive.Checked as
    ''' the active filter. It binds the view to the grid, then formats the columns. Errors are
    ''' rethrown with the method name after a carriage return, so the caller's message box shows
    ''' both.
    ''' </summary>
    Protected Sub LoadData(Enabled As Boolean, ProductGroup As Guid)
        Try

            dvProducts = New DataView(DalviTra.Product.List(chkActive.Checked, ProductGroup, Nothing, Nothing, True, Nothing, True, Nothing))
            ' The extra empty column is later set to Fill, so it takes the grid's leftover width
            ' on the right.
            dvProducts.Table.Columns.Add("Spacer")
            dgProducts.DataSource = dvProducts
            dgProducts.Focus()
            ' Must be set before AddFormatColumns, which checks this flag first.
            booIsFormLOaded = True
            Call AddFormatColumns()

        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "frmProducts.LoadData"))
        End Try
    End Sub

    Private Sub chkActive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkActive.CheckedChanged
        Try

            ' Loads only when a group is selected and its value parses as a Guid; otherwise the
            ' grid keeps what it shows.
            If cboProductGroup.SelectedValue IsNot Nothing Then

                Dim strValue = cboProductGroup.SelectedValue.ToString()
                Dim intResult As Guid = Nothing

                If Guid.TryParse(strValue, intResult) Then
                    Call LoadData(chkActive.Checked, New Guid(cboProductGroup.SelectedValue.ToString()))
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProducts.chk_CheckedChanged")
            Call DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Sub AddFormatColumns()
        Try
            ' With no rows the columns keep their default look. A column name below that is
            ' missing from the list makes the lookup return Nothing and the access throw, which is
            ' rethrown with this method's name.
            If Me.booIsFormLOaded AndAlso dgProducts.Rows.Count > 0 Then

                dgProducts.Columns("Default Trays Per Pallet").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                dgProducts.Columns("Default Trays Per Pallet").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                dgProducts.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgProducts.Columns("Spacer").HeaderText = String.Empty

                ' Hides every Guid column, including ID, which delete and edit still read from the
                ' row cells. Decimal and Integer columns are right-aligned.
                For Each dgcCurrent As DataGridViewColumn In dgProducts.Columns
                    If dgcCurrent.ValueType Is GetType(Guid) Then
                        dgcCurrent.Visible = False
                    End If

                    If dgcCurrent.ValueType Is GetType(Decimal) Then
                        dgcCurrent.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgcCurrent.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf dgcCurrent.ValueType Is GetType(Integer) Then
                        dgcCurrent.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgcCurrent.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                Next

                ' Only the header text changes; the values are shown exactly as the list returns
                ' them.
                If CBool(DalviTra.Settings.Setting("QA_Age_IsHours", False)) Then
                    dgProducts.Columns("QA Re-Test Days").HeaderText = "QA Re-Test Hours"
                    dgProducts.Columns("Old Stock Days").HeaderText = "Old Stock Hours"
                End If

                ' Both QA-related columns are hidden when the QA module is not licensed.
                If PritaRia.Licensed_Modules.QA = False Then
                    dgProducts.Columns("QA Re-Test Days").Visible = False
                    dgProducts.Columns("Old Stock Days").Visible = False
                End If

                dgProducts.Columns("Name").Width = 190
                dgProducts.Columns("Pallet").Width = 190
                dgProducts.Columns("Tray").Width = 190

            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "frmProducts_AddFormatColumns"))
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            ' Uses the first row when the grid has no current row, and exits quietly when that row
            ' has no ID.
            If dgProducts.RowCount > 0 Then

                Dim dgCurrent As DataGridViewRow = Nothing

                If dgProducts.CurrentRow IsNot Nothing Then
                    dgCurrent = dgProducts.CurrentRow
                Else
                    dgCurrent = dgProducts.Rows(0)
                End If


                If IsDBNull(dgCurrent.Cells("ID").Value) Then
                    Exit Sub
                End If

                If MessageBox.Show("Delete Product: " & CStr(dgCurrent.Cells("Name").Value), "Confirm?",
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    Dim prdProduct As New DalviTra.Product(New Guid(dgCurrent.Cells("ID").Value.ToString()))
                    Call prdProduct.Delete()
                    ' Reloads the current group; if its value is not a valid Guid, New Guid throws
                    ' and the handler reports it.
                    Call LoadData(chkActive.Checked, New Guid(cboProductGroup.SelectedValue.ToString()))
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProducts.cmdDelete")
            Call DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Guid.Empty as the product ID together with the selected group opens the details form
            ' for a new product. On OK the list is refreshed through the checkbox handler, which
            ' checks the group value again first.
            If frmProductDetails.ShowDialog(Guid.Empty, New Guid(cboProductGroup.SelectedValue.ToString())) = Windows.Forms.DialogResult.OK Then
                Me.chkActive_CheckedChanged(Me, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProducts.cmdNew_Click")
            Call DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            Dim productGUID As Guid
            Me.Cursor = Cursors.WaitCursor
            If dgProducts.Rows.Count > 0 Then
                If Not IsNothing(dgProducts.CurrentRow) Then
                    ' Uses the current row, or the first row if none, as in delete.
                    productGUID = New Guid(dgProducts.CurrentRow.Cells("ID").Value.ToString())
                Else
                    productGUID = New Guid(dgProducts.Rows(0).Cells("ID").Value.ToString())
                End If

                ' Editing passes Guid.Empty for the group, leaving the product's group to the
                ' details form. The list reloads only when the dialog returns OK.
                If frmProductDetails.ShowDialog(productGUID, Guid.Empty) = Windows.Forms.DialogResult.OK Then
                    LoadData(chkActive.Checked, New Guid(cboProductGroup.SelectedValue.ToString()))
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProducts.cmdEdit_Click")
            Call DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click

        Dim strFilter As New System.Text.StringBuilder

        Try

            Me.Cursor = Cursors.WaitCursor

            If dgProducts.DataSource IsNot Nothing Then
                Dim dv As DataView = DirectCast(dgProducts.DataSource, DataView)
                ' Search builds the filter expression from the view and the text. It applies only
                ' to the bound view, so the next LoadData removes it.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If
            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Product_Maintenance.frmProducts.cmdSearch_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub dgProducts_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgProducts.CellDoubleClick
        Try
            ' A double-click anywhere in the grid edits the current row, by the same rules as the
            ' Edit button.
            Call cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Product_Maintenance.frmProducts.dgProducts_CellDoubleClick"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
    End Sub

    Private Sub frmProducts_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ' Resizes the columns once a resize finishes, using the grid's current auto-size mode.
        dgProducts.AutoResizeColumns(dgProducts.AutoSizeColumnsMode)
    End Sub

    Private Sub frmProducts_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState Then

        End If
    End Sub

    Private Sub cboProductGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedIndexChanged
        Try

            ' Same guard as the checkbox handler: only a selected value that parses as a Guid
            ' reloads the grid.
            If cboProductGroup.SelectedValue IsNot Nothing Then
                Dim strValue = cboProductGroup.SelectedValue.ToString()
                Dim intResult As Guid = Nothing
                If Guid.TryParse(strValue, intResult) Then
                    Call LoadData(chkActive.Checked, New Guid(cboProductGroup.SelectedValue.ToString()))
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Product_Maintenance.frmProducts.cboProductGroup_SelectedIndexChanged"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
