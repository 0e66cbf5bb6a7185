' Lists consignments in a grid, filtered by status and a date window, and opens a chosen one for
' line editing or traceability. Callers open it through the Show or ShowDialog overloads that take
' a user. Load then checks that user's roles and the core license, binds the status check list
' with New, Hold and Progress ticked, and sets the date range, which runs the first query.
' LoadData runs again whenever the dates or the status selection change, binding the grid to a new
' DataView and reapplying column visibility and alignment. CellFormatting colours each row by its
' hidden status code, Search only filters the current view, and Edit reloads the list after its
' dialog returns OK.
Imports DalviTra
Imports DalviTra.WELTERA_Functions
Imports PritaRia

Namespace Consignment_Receipts
Public Class frmConsignments

#Region " Declarations "
    ' Form Load Control
    Protected booFormLoaded As Boolean = False            '   Data Loading Control used to improve speed of Startup and Recordset population of Controls

    ' Current User
    Private _CurrentUser As DalviTra.User
    ''' <summary>
    ''' Holds the user set by the Show or ShowDialog overloads; Load rejects the form while this is
    ''' Nothing, and error logging passes it along.
    ''' </summary>
    Protected Property CurrentUser As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property

    ' Header Record
    Protected Condignment_Header As DalviTra.Consignment
#End Region

#Region " Form Events "
    ''' <summary>
    ''' Sets the user before the base ShowDialog raises Load, so the security check there sees it.
    ''' The inherited parameterless ShowDialog leaves it Nothing, and the form then closes with a
    ''' warning.
    ''' </summary>
    Overloads Function ShowDialog(User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function
    Overloads Sub Show(User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Disposes the form once it has closed, so each opening needs a new instance.
    ''' </summary>
    Private Sub frmConsignments_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Checks run in order: first the user, then the role, then the license. Each failure shows a
    ''' message, closes the form and exits before any control is populated.
    ''' </summary>
    Private Sub frmConsignments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Bypass Log on Code if in Debug Mode
            If Debugger.IsAttached Then Dim tmp As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))

            ' Check Security
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Stock")) Then
                MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            ' Check License
            If Not PritaRia.Licensed_Modules.Core Then
                ' The license check comes only after the user has passed the role check.
                MessageBox.Show(My.Resources.Strings.License_Body, My.Resources.Strings.License_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If

            ' Use Status List for Consignments
            Dim tblStatus As DataTable = DalviTra.Status.List("Consignment")

            ' Populate Controls
            chkStatus.DataSource = tblStatus
            ' LoadData reads the "ID" column from the checked rows, so the bound table must keep
            ' that column.
            chkStatus.DisplayMember = "Display"
            chkStatus.ValueMember = "ID"

            ' Default Status Checks
            Dim intIndex As Integer = 0
            ' intIndex follows row order, which is valid while the list shows the table rows
            ' unsorted. Codes are compared in upper case, so "New", "new" and "NEW" all get
            ' ticked.
            For Each row As DataRow In tblStatus.Rows
                If row("Code").ToString.ToUpper = "NEW" Then
                    chkStatus.SetItemCheckState(intIndex, CheckState.Checked)
                End If
                If row("Code").ToString.ToUpper = "HOLD" Then
                    chkStatus.SetItemCheckState(intIndex, CheckState.Checked)
                End If
                If row("Code").ToString.ToUpper = "PROGRESS" Then
                    chkStatus.SetItemCheckState(intIndex, CheckState.Checked)
                End If
                intIndex += 1
            Next

            ' Initialise Form
            booFormLoaded = True

            ' The flag is already True, so these assignments raise ValueChanged and run LoadData.
            ' The grid is first filled here, with a window from one day back to one day ahead of
            ' now.
            dtpDateFrom.Value = Now.AddDays(-1)
            dtpDateTo.Value = Now.AddDays(1)

            ' Add handler
            AddHandler dgConsignmentsHeader.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            ' Load errors are shown and logged, but the form stays open.
            MessageBox.Show(ex.Message, "Consignment_Receipts.frmConsignments.frmConsignments_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region " Load Data "
    ''' <summary>
    ''' Changes to the dates or the status selection all come through here, as does a refresh after
    ''' Edit. Events raised while Load binds the controls skip the query, but the formatting below
    ''' still runs on whatever columns the grid has.
    ''' </summary>
    Protected Sub LoadData(sender As Object, e As EventArgs) Handles dtpDateTo.ValueChanged, dtpDateFrom.ValueChanged, chkStatus.SelectedValueChanged
        Try
            If booFormLoaded Then
                ' Loop Through CheckBoxes and get ID's for checked items for WHERE clause
                Dim sbWhereIN As New Text.StringBuilder()
                ' Builds a comma-separated list of the checked status IDs with a trailing comma.
                ' For checked IDs A and B, the string is "A,B,".
                For Each row As DataRowView In chkStatus.CheckedItems
                    sbWhereIN.Append(row("ID"))
                    sbWhereIN.Append(",")
                Next

                ' Each run binds the grid to a new DataView, so any RowFilter set by Search is
                ' dropped.
                Dim dvHeader As DataView = New DataView(DalviTra.Consignment.List(sbWhereIN.ToString, dtpDateFrom.Value, dtpDateTo.Value))
                ' The extra untyped column is set to fill below, taking up the width that the data
                ' columns leave.
                dvHeader.Table.Columns.Add("Spacer")
                dgConsignmentsHeader.DataSource = dvHeader
            End If

            ' Aligments
            For Each Column As DataGridViewColumn In dgConsignmentsHeader.Columns
                If Column.ValueType Is GetType(Decimal) Or Column.ValueType Is GetType(Integer) Or Column.ValueType Is GetType(Date) Then
                    Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
            ' On a grid with no columns these named lookups would throw. The guard skips them
            ' until data has been bound.
            If dgConsignmentsHeader.Columns IsNot Nothing AndAlso dgConsignmentsHeader.ColumnCount > 0 Then
                dgConsignmentsHeader.Columns("Order Date").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                dgConsignmentsHeader.Columns("Receipt Date").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                dgConsignmentsHeader.Columns("Expected Date").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                dgConsignmentsHeader.Columns("Cons No").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Hidden columns stay in the row. Edit and Trace read "ID", and CellFormatting
                ' reads "Status Code".
                dgConsignmentsHeader.Columns("ID").Visible = False
                dgConsignmentsHeader.Columns("Status Code").Visible = False
                dgConsignmentsHeader.Columns("StatusID").Visible = False

                dgConsignmentsHeader.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgConsignmentsHeader.Columns("Spacer").HeaderText = String.Empty
            End If
            ' Hides any column holding Guid values as well as the ones named above.
            For Each Column As DataGridViewColumn In dgConsignmentsHeader.Columns
                If Column.ValueType Is GetType(Guid) Then
                    Column.Visible = False
                End If
            Next
            ' Also sets header alignment for Date, Integer and Decimal columns, which the first
            ' loop left at the default.
            Allignments()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignment_Receipts.frmConsignments.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region " Search Button "
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Search
            If dgConsignmentsHeader.DataSource IsNot Nothing Then
                Dim dv As DataView = CType(dgConsignmentsHeader.DataSource, DataView)
                ' Search builds the filter from the current view and the text box. Setting
                ' RowFilter narrows the grid without going back to the data source.
                dv.RowFilter = Search(dv, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Consignments_Receipts.frmConsignments.cmdSearch_Click)")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
#End Region

#Region " Consignment Datagrid "
    Private Sub dgConsignmentsHeader_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgConsignmentsHeader.CellContentDoubleClick
    End Sub

    ''' <summary>
    ''' Double-clicking a cell opens the consignment just as the Edit button does.
    ''' </summary>
    Private Sub dgConsignmentsHeader_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgConsignmentsHeader.CellDoubleClick
        Try
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Consignments_Receipts.frmConsignments.dgConsignmentsHeader_CellDoubleClick)")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for every cell as it is painted, and colours it by the row's hidden "Status Code"
    ''' value, compared in upper case. A code not listed, including an empty one, falls through to
    ''' white.
    ''' </summary>
    Private Sub dgConsignmentsHeader_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgConsignmentsHeader.CellFormatting
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Conditions based in Header Status
            If dgConsignmentsHeader.Rows(e.RowIndex).Cells("Status Code").Value.ToString.ToUpper = "NEW" Then
                e.CellStyle.BackColor = Color.PaleGreen
            ElseIf dgConsignmentsHeader.Rows(e.RowIndex).Cells("Status Code").Value.ToString.ToUpper = "PROGRESS" Then
                e.CellStyle.BackColor = Color.PaleTurquoise
            ElseIf dgConsignmentsHeader.Rows(e.RowIndex).Cells("Status Code").Value.ToString.ToUpper = "COMPLETE" Then
                e.CellStyle.BackColor = Color.GreenYellow
            ElseIf dgConsignmentsHeader.Rows(e.RowIndex).Cells("Status Code").Value.ToString.ToUpper = "CANCELLED" Then
                e.CellStyle.BackColor = Color.LightGray
            ElseIf dgConsignmentsHeader.Rows(e.RowIndex).Cells("Status Code").Value.ToString.ToUpper = "HOLD" Then
                e.CellStyle.BackColor = Color.MistyRose
            Else
                e.CellStyle.BackColor = Color.White
            End If

            ' Alignment
            Allignments()
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Consignment_Receipts.frmConsignments.dgConsignmentsHeader_CellFormatting)")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Sets cell and header alignment to right for Date, Integer and Decimal columns. It is called
    ''' after each load and on every cell format.
    ''' </summary>
    Sub Allignments()
        Try
            For Each clmn As DataGridViewColumn In dgConsignmentsHeader.Columns
                If clmn.ValueType Is GetType(Date) Then
                    clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    clmn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf clmn.ValueType Is GetType(Integer) Then
                    clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    clmn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf clmn.ValueType Is GetType(Decimal) Then
                    clmn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    clmn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Consignments_Receipts.frmConsignments.Allignments)")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region " Edit Button "
    ''' <summary>
    ''' Nothing happens when the grid has no rows. With no current row, the first row is used.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If dgConsignmentsHeader.Rows.Count > 0 Then

                Dim ID As Guid
                If Not IsNothing(dgConsignmentsHeader.CurrentRow) Then
                    ' The ID cell text must parse as a Guid, otherwise the constructor throws and
                    ' the catch below reports it.
                    ID = New Guid(dgConsignmentsHeader.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgConsignmentsHeader.Rows(0).Cells("ID").Value.ToString)
                End If

                ' The consignment is built from its ID and handed to the lines dialog together
                ' with the current user.
                Dim Consignment As New DalviTra.Consignment(ID)
                ' Show Form ShowDialog due to bug of non closing form
                If frmConsignment_Lines.ShowDialog(CurrentUser, Consignment) = DialogResult.OK Then
                    ' Only an OK result refreshes the list, so it then shows any status change
                    ' made in the dialog.
                    LoadData(Me, e)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Consignment_Receipts.frmConsignments.cmdEdit_Click)")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region " Trace Button "
    ''' <summary>
    ''' Picks the consignment the same way Edit does. The traceability dialog opens only for a
    ''' non-empty ID.
    ''' </summary>
    Private Sub cmdTrace_Click(sender As Object, e As EventArgs) Handles cmdTrace.Click
        Try
            If dgConsignmentsHeader.Rows.Count > 0 Then
                ' Get Current Consignment ID
                Dim ID As Guid
                If dgConsignmentsHeader.CurrentRow IsNot Nothing Then
                    ID = New Guid(dgConsignmentsHeader.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgConsignmentsHeader.Rows(0).Cells("ID").Value.ToString)
                End If

                ' Trace Receipt
                If ID <> Nothing And ID <> Guid.Empty Then
                    ' Load Consignment then show dialog of Traceability
                    Dim booReceiptsInStock As New DalviTra.Consignment(ID)
                    ' A new traceability form is created on each click and shown modally for the
                    ' loaded consignment.
                    Dim frmTrace As New Traceability.frmTraceability
                    frmTrace.ShowDialog(CurrentUser, booReceiptsInStock)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Consignment_Receipts.frmConsignments.cmdTrace_Click)")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

End Class
End Namespace
