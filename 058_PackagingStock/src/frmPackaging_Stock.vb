' Lists packaging stock batches on one screen, filtered by product group and by a valid/invalid
' checkbox, and lets the user create, edit, invalidate and allocate batches to production lines. A
' caller opens it through the ShowDialog or Show overloads, which must set the user before Load
' runs, because Load checks the licence, the user and the user's roles before it binds the
' product-group combo and calls LoadData. LoadData is the single refresh path: the button
' handlers, the checkbox and the combo all end by calling it. LoadData rebuilds the grid from a
' fresh DataView each time, and the DataSourceChanged handler then colours rows by their validity
' dates.
Imports DalviTra
Imports Common_Tasks

Public Class frmPackaging_Stock

#Region "Declarations"

    Protected Property CurrentUser As User

    ''' <summary>
    ''' Set only by the ShowDialog overload; Show leaves it at its default of False.
    ''' </summary>
    Protected Property EnforceTabletMode As Boolean
    Protected Property GroupHasLoaded As Boolean = False
    ''' <summary>
    ''' Cleared in Load when the PackagingValidToDateInUse setting is off or absent (its default is
    ''' False), and LoadData then hides the Valid To column.
    ''' </summary>
    Protected Property PackagingValidToDateUsed As Boolean = True

#End Region

#Region "Form Procedures"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' The Delete button is wired here because cmdDelete_Click has no Handles clause, so adding
        ' one there as well would run the delete twice per click.
        AddHandler cmdDelete.Click, AddressOf cmdDelete_Click

    End Sub

    ''' <summary>
    '''   Show the form modally. Set the User before showing.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As Form, ByVal User As DalviTra.User, Optional ByVal EnforceTabletMode As Boolean = False) As DialogResult

        ' The owner is dereferenced below for its border style and window state, so a null owner
        ' fails here.
        Me.Owner = Owner

        ' set current user
        Me.CurrentUser = User
        Me.EnforceTabletMode = EnforceTabletMode

        ' default to same window size as parent
        Me.FormBorderStyle = Owner.FormBorderStyle
        Me.WindowState = Owner.WindowState

        ' show
        Return MyBase.ShowDialog()

    End Function
    Public Overloads Sub Show(ByVal Owner As Form, ByVal User As DalviTra.User)

        Me.Owner = Owner

        ' set current user
        Me.CurrentUser = User

        ' default to same window size as parent
        Me.FormBorderStyle = Owner.FormBorderStyle
        Me.WindowState = Owner.WindowState

        ' show
        MyBase.Show()

    End Sub
    ''' <summary>
    ''' Disposing on close means a closed instance cannot be shown again; callers create a new form
    ''' each time.
    ''' </summary>
    Private Sub frmPackaging_Stock_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' make sure we're disposed when closed
        Me.Dispose()

    End Sub
    Private Sub frmPackaging_Stock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' The licence, user and role checks each close the form and leave Load before any data
            ' is loaded.
            If PritaRia.Licensed_Modules.Core = False Then
                MessageBox.Show(PritaRia.Licensed_Modules.Missing_Licensed_Message, "Licence Invalid", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If

            ' current user
            If CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            ' more complex user check
            If CurrentUser.IsInRole("Admin") = True Or CurrentUser.IsInRole("Production") = True Then
                ' Can Create New Items
                cmdNew.Enabled = True
                cmdEdit.Enabled = True
                cmdDelete.Enabled = True

            ElseIf CurrentUser.IsInRole("Admin") = True Or CurrentUser.IsInRole("Production") = True Or CurrentUser.IsInRole("Stock") = True Then

            Else
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            ' set whether valid use is relevant
            If Not CBool(DalviTra.Settings.Setting("PackagingValidToDateInUse", False)) Then PackagingValidToDateUsed = False

            ' tablet?
            If Common_Tasks.Settings.TabletMode OrElse Me.EnforceTabletMode Then
                Common_Tasks.TabletMode.ResizeControls(Me)
            End If

            If EnforceTabletMode Then
                cmdDelete.Enabled = False
                cmdEdit.Enabled = False
                cmdNew.Enabled = False
                chkValid.Enabled = False
            End If

            GroupHasLoaded = False

            ' A synthetic ALL row with Guid.Empty as its ID is put first, so choosing ALL passes
            ' Guid.Empty to the stock list as the group filter.
            Dim TempTable As DataTable = DalviTra.Product_Group.ProductGroups(Nothing, True, Nothing, True)
            Dim drTemp As DataRow = TempTable.NewRow

            drTemp("ID") = Guid.Empty
            drTemp("Name") = "ALL"

            TempTable.Rows.InsertAt(drTemp, 0)

            cboProductGroup.ValueMember = "ID"
            ' Binding the data source can raise SelectedIndexChanged, whose handler calls LoadData
            ' without checking GroupHasLoaded.
            cboProductGroup.DataSource = TempTable

            Me.cboProductGroup.DisplayColumns = "Name"

            GroupHasLoaded = True

            ' LoadData runs here once the combo has a bound selection, which its Guid cast needs.
            If Me.GroupHasLoaded Then Me.LoadData()

            ' The shared key handler is attached after the first load, so it is not called while
            ' the grid is first filled.
            AddHandler dgStock.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception

            ' Load errors are shown and logged rather than rethrown, so the form stays open with
            ' whatever state was reached.
            MessageBox.Show(String.Format("{1}{0}({2})", Environment.NewLine, ex.Message, "Stock.Packaging_Stock.frmPackaging_Stock_Load"))
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub
    ''' <summary>
    ''' Requeries the stock list for the selected group and the checkbox state, rebinds the grid and
    ''' reapplies all column formatting. A new DataView is made each call, so any search RowFilter
    ''' is lost on reload. Errors are rethrown with "| (LoadData)" appended, and the calling handler
    ''' shows and logs them.
    ''' </summary>
    Protected Sub LoadData()

        Try

            ' load data
            Dim ProductGroupId As New Guid
            Dim dvTemp As DataView

            ' first get current selected product group id
            Dim gidProductGroup As Guid = CType(cboProductGroup.SelectedValue, Guid)

            dvTemp = New DataView(DalviTra.Packaging_Stock.List(ProductGroupId, gidProductGroup, chkValid.Checked, Nothing, Nothing))

            dgStock.DataSource = dvTemp

            Dim dcTemp As DataColumn
            ' Hides Guid columns by the type of the source DataColumn; the grid-column pass below
            ' hides them again by ValueType.
            For Each dcTemp In dvTemp.Table.Columns
                If dcTemp.DataType Is GetType(Guid) AndAlso dgStock.Columns(dcTemp.ColumnName) IsNot Nothing Then
                    dgStock.Columns(dcTemp.ColumnName).Visible = False
                End If
            Next

            ' format data grid
            If dgStock.Columns IsNot Nothing Then

                For Each dgTemp As DataGridViewColumn In dgStock.Columns

                    If dgTemp.ValueType Is GetType(Guid) Then
                        dgTemp.Visible = False
                    ElseIf dgTemp.ValueType Is GetType(Decimal) Then
                        ' For example, a Decimal 1234.5 shows as 1,234.50 under an English
                        ' culture.
                        dgTemp.DefaultCellStyle.Format = "N2"
                    End If

                    ' These lookups assume the list returns Code, Product, Comments and, when
                    ' hidden, Valid To columns; a missing one throws. They are repeated for every
                    ' column but have the same effect each time.
                    dgStock.Columns("Code").Width = 190
                    dgStock.Columns("Product").Width = 190
                    dgStock.Columns("Comments").Width = 300

                    If Not PackagingValidToDateUsed Then dgStock.Columns("Valid To").Visible = False

                Next

                ' The column name is matched exactly as the data returns it; only its header text
                ' is corrected.
                If dgStock.Columns("Manufacturers atch") IsNot Nothing Then
                    dgStock.Columns("Manufacturers atch").HeaderText = "Manufacturers Batch"
                End If

                ' spacer
                If dgStock.Columns("Spacer") Is Nothing Then
                    dgStock.Columns.Add("Spacer", String.Empty)
                    dgStock.Columns("Spacer").DisplayIndex = dgStock.ColumnCount - 1
                    dgStock.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Else
                    dgStock.Columns("Spacer").DisplayIndex = dgStock.ColumnCount - 1
                End If


            End If

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | (LoadData)", ex.Message))
        End Try

    End Sub

#End Region

#Region "Controls"

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try

            Me.Cursor = Cursors.WaitCursor

            ' show Packaging_Stock
            Dim frmTemp As New frmPackaging_Detail
            ' The grid is reloaded only when the detail form returns OK; Cancel leaves it as it
            ' is.
            If frmTemp.ShowDialog(Me.CurrentUser, Nothing) = System.Windows.Forms.DialogResult.OK Then LoadData()

        Catch ex As Exception

            MessageBox.Show(String.Format("{1}{0}({2})", Environment.NewLine, ex.Message, "Stock.Packaging_Stock.cmdNew_Click"), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        Finally

            Me.Cursor = Cursors.Arrow

        End Try

    End Sub
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click

        Dim CanUnallocate As Boolean

        Try

            Me.Cursor = Cursors.WaitCursor

            If dgStock.RowCount = 0 Then
                MessageBox.Show(My.Resources.Strings.NoStockToEdit, My.Resources.Strings.NoStockToEdit_Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' get Packaging_Stock
            Dim objPackaging_Stock As DalviTra.Packaging_Stock = If(dgStock.CurrentRow Is Nothing, New DalviTra.Packaging_Stock(New Guid(dgStock.Rows(0).Cells("ID").Value.ToString)), New DalviTra.Packaging_Stock(New Guid(dgStock.CurrentRow.Cells("ID").Value.ToString)))

            ' Records whether the batch was valid before editing, so allocations are removed only
            ' on a valid-to-invalid change.
            CanUnallocate = objPackaging_Stock.Valid

            ' show
            Dim frmTemp As New frmPackaging_Detail
            If frmTemp.ShowDialog(Me.CurrentUser, objPackaging_Stock) = System.Windows.Forms.DialogResult.OK Then

                ' Did we just mark something as invalid
                Dim objPackaging_Stock_New As New DalviTra.Packaging_Stock(objPackaging_Stock.ID)
                If Not objPackaging_Stock_New.Valid Then
                    If CanUnallocate Then
                        Dim objProdLinePack As Production_Line_Packaging

                        For Each r As DataRow In Production_Line_Packaging.List(objPackaging_Stock_New.ID).Rows

                            Dim PackagingID As Guid = Nothing
                            ' Allocation rows whose ID does not parse as a Guid are skipped rather
                            ' than failing the loop.
                            If Guid.TryParse(r.Item("ID").ToString, PackagingID) Then
                                objProdLinePack = New Production_Line_Packaging(PackagingID)
                                objProdLinePack.Delete()
                            End If

                        Next

                    End If
                End If

                LoadData()
            End If

        Catch ex As Exception

            MessageBox.Show(String.Format("{1}{0}({2})", Environment.NewLine, ex.Message, "Stock.Packaging_Stock.cmdEdit_Click"), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        Finally

            Me.Cursor = Cursors.Arrow

        End Try

    End Sub
    ''' <summary>
    '''   A batch is not removed from the database: deleting invalidates it (Valid To ends the day
    '''   before, or today when it only became valid today), logs that, and takes it off every
    '''   production line it was allocated to.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Me.Cursor = Cursors.WaitCursor

            If dgStock.RowCount = 0 Then
                MessageBox.Show(My.Resources.Strings.NoStockToEdit, My.Resources.Strings.NoStockToEdit_Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If MessageBox.Show(My.Resources.Strings.Confirm_Delete, My.Resources.Strings.Confirm_Delete_Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then Exit Sub

            ' get Packaging_Stock
            Dim objPackaging_Stock As DalviTra.Packaging_Stock = If(dgStock.CurrentRow Is Nothing, New DalviTra.Packaging_Stock(New Guid(dgStock.Rows(0).Cells("ID").Value.ToString)), New DalviTra.Packaging_Stock(New Guid(dgStock.CurrentRow.Cells("ID").Value.ToString)))
            Dim WasValid As Boolean = objPackaging_Stock.Valid

            objPackaging_Stock.Valid = False
            ' For example, a batch valid from today gets Valid To today, while one valid from
            ' three days ago gets Valid To yesterday.
            objPackaging_Stock.ValidTo = If(objPackaging_Stock.ValidFrom.Date = Now.Date, Now.Date, Now.Date.AddDays(-1))
            ' Saving comes first, so if the save throws, no log entry is written and no
            ' allocations are removed.
            objPackaging_Stock.Save(Me.CurrentUser)

            Dim objLog As New Logs_PackagingStock With {
                .BatchID = objPackaging_Stock.ID,
                .EnteredBy = Me.CurrentUser.ID,
                .EnteredDate = Now,
                .Event = My.Resources.Strings.Packaging_Stock_Invalidated_Item_Log_Event,
                .Notes = If(WasValid, String.Format(My.Resources.Strings.Packaging_Stock_Edited_Item_Log_Notes_Valid, True, False), String.Empty),
                .Quantity = objPackaging_Stock.Quantity,
                .TransactionValue = 0D,
                .EventType = (New Control_Data("Packaging_Stock_Log_Event_Type", "INVALIDATE")).ID
            }
            objLog.Save()

            Production_Line_Packaging.RemoveFromAllAllocations(objPackaging_Stock)

            LoadData()

        Catch ex As Exception

            MessageBox.Show(String.Format("{1}{0}({2})", Environment.NewLine, ex.Message, "Stock.Packaging_Stock.cmdDelete_Click"), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        Finally

            Me.Cursor = Cursors.Arrow

        End Try

    End Sub
    ''' <summary>
    '''   The button's DialogResult closes the screen only when it is shown modally.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click

        'Search
        Dim strSearch As New Text.StringBuilder

        Try

            Me.Cursor = Cursors.WaitCursor

            If dgStock.DataSource IsNot Nothing Then
                Dim dv As DataView = DirectCast(dgStock.DataSource, DataView)
                ' The filter applies to the current DataView only, and the next LoadData replaces
                ' that view and so clears it.
                dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Stock.Packaging_Stock.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        Finally

            Me.Cursor = Cursors.Arrow

        End Try

    End Sub
    Private Sub cmdAllocateBatch_Click(sender As Object, e As EventArgs) Handles cmdAllocateBatch.Click

        Try

            ' The allocation form is modal and gets the enforced tablet flag, but the grid is not
            ' reloaded afterwards.
            If dgStock.Rows.Count > 0 Then
                Dim frm As New frmProductionLineAllocation

                ' get Packaging_Stock
                Dim objPackaging_Stock As DalviTra.Packaging_Stock = If(dgStock.CurrentRow Is Nothing, New DalviTra.Packaging_Stock(New Guid(dgStock.Rows(0).Cells("ID").Value.ToString)), New DalviTra.Packaging_Stock(New Guid(dgStock.CurrentRow.Cells("ID").Value.ToString)))

                ' show
                frm.ShowDialog(Me, CurrentUser, objPackaging_Stock, Me.EnforceTabletMode)
            Else
                MessageBox.Show("No items to allocate", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Stock.Packaging_Stock.cmdAllocateBatch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub
    Private Sub chkValid_CheckedChanged(sender As Object, e As EventArgs) Handles chkValid.CheckedChanged
        Try
            ' LoadData runs first; if it throws, the Allocate button keeps its previous enabled
            ' state.
            LoadData()
            ' Allocation is offered only while valid batches are listed.
            cmdAllocateBatch.Enabled = chkValid.Checked
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Stock.Packaging_Stock.chkValid_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try


    End Sub

    ''' <summary>
    ''' Runs after LoadData assigns a new view and needs Valid From and Valid To columns, even when
    ''' Valid To is hidden. A row with past Valid To is tinted MistyRose, and a row with future
    ''' Valid From is tinted LightYellow. The Valid From check runs second, so a row matching both
    ''' ends up LightYellow. DBNull dates are not tinted.
    ''' </summary>
    Private Sub dgStock_DataSourceChanged(sender As Object, e As EventArgs) Handles dgStock.DataSourceChanged
        Try
            If dgStock.DataSource IsNot Nothing Then
                For Each row As DataGridViewRow In dgStock.Rows
                    ' Valid_To
                    If row.Cells("Valid To").Value IsNot DBNull.Value AndAlso
                        Convert.ToDateTime(row.Cells("Valid To").Value).Date < Now.Date Then
                        row.DefaultCellStyle.BackColor = Color.MistyRose
                    End If
                    ' Valid_From
                    If row.Cells("Valid From").Value IsNot DBNull.Value AndAlso
                        Convert.ToDateTime(row.Cells("Valid From").Value).Date > Now.Date Then
                        row.DefaultCellStyle.BackColor = Color.LightYellow
                    End If
                Next row
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Stock.Packaging_Stock.dgStock_DataSourceChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub dgStock_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgStock.CellDoubleClick

        ' Double-click edits only while Edit is enabled (not for Stock-only users or in enforced tablet mode).
        If cmdEdit.Enabled Then
            ' The event args are passed on only to match the handler's signature.
            Me.cmdEdit_Click(Me, e)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Every selection change requeries the grid, including any raised while the combo is being
    ''' bound in Load.
    ''' </summary>
    Private Sub cboProductGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedIndexChanged
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Stock.Packaging_Stock.cboProductGroup_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub
End Class
