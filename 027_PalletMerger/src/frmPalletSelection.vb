' Lists the pallets that are on stock in a grid with a tick-box column, narrows the list by search
' text, and merges the ticked pallets into one mixed pallet. ShowDialog or Show stores the user
' and tablet flag before showing, so the Load handler can read them. Load fills dvPallets, which
' is both the grid's data source and the set the merge reads. Search changes the filter on that
' same view, while merge walks its whole table. Merge saves the primary pallet, then links, takes
' off stock and logs each other pallet.
Imports DalviTra
Imports Common_Tasks

Public Class frmPalletSelection

    ''' <summary>
    ''' Set by the Show and ShowDialog overloads, and passed to every save, log entry and exception
    ''' log.
    ''' </summary>
    Public Property CurrentUser As User
    Public Property EnforceTabletMode As Boolean
    ''' <summary>
    ''' Stays Nothing until Load succeeds, and merge exits early in that case.
    ''' </summary>
    Protected dvPallets As DataView

    Public Sub New()
        InitializeComponent()
        ' Merge is wired here at construction rather than by a Handles clause like the other
        ' buttons.
        AddHandler cmdMerge.Click, AddressOf cmdMerge_Click
    End Sub

    ''' <summary>
    ''' The properties are set before MyBase.ShowDialog because Load runs while the form is being
    ''' shown and reads them. Owner must not be Nothing, or reading its WindowState throws. The
    ''' result is OK only after a merge that finished.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As Form, ByVal User As User, Optional ByVal _EnforceTabletMode As Boolean = False) As System.Windows.Forms.DialogResult
        CurrentUser = User
        EnforceTabletMode = _EnforceTabletMode
        Me.Owner = Owner
        'position form and show dialog
        Me.WindowState = Me.Owner.WindowState
        Me.FormBorderStyle = Me.Owner.FormBorderStyle
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Modeless twin of ShowDialog. Setting DialogResult after a merge does not close a form shown
    ''' this way.
    ''' </summary>
    Public Overloads Sub Show(ByVal Owner As Form, ByVal User As User, Optional ByVal _EnforceTabletMode As Boolean = False)
        CurrentUser = User
        EnforceTabletMode = _EnforceTabletMode
        Me.Owner = Owner
        'position form and show dialog
        Me.WindowState = Me.Owner.WindowState
        Me.FormBorderStyle = Me.Owner.FormBorderStyle
        MyBase.Show()
    End Sub
    Private Sub frmPalletSelection_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Loads only pallets whose status is the one found by code ONSTOCK in group PALLET.
            dvPallets = New DataView(Pallet.List(Nothing, Nothing, Nothing, New Status("ONSTOCK", "PALLET").ID, False, Nothing, Nothing))
            ' Added before binding so the grid generates a Boolean checkbox column; it must exist
            ' before the column lookups below, which would otherwise throw.
            dvPallets.Table.Columns.Add("Select", GetType(Boolean))
            dgPallets.DataSource = dvPallets


            ' Moves the tick-box column to the far left.
            dgPallets.Columns("Select").DisplayIndex = 0

            ' Columns are looked up by their data names as spelled, and a missing name throws into
            ' the Catch below.
            dgPallets.Columns("OriginalQuanity").HeaderText = "Original Qty"
            dgPallets.Columns("CurrentQuantity").HeaderText = "Current Qty"
            dgPallets.Columns("UsedQuantity").HeaderText = "Used Qty"
            ' Guid columns such as ID are hidden, but merge still reads ID from the row. Every
            ' column except Select is made read-only and tinted.
            For Each objColumn As DataGridViewColumn In dgPallets.Columns
                If objColumn.ValueType Is GetType(Guid) Then objColumn.Visible = False
                If objColumn.Name.ToUpper <> "SELECT" Then
                    objColumn.ReadOnly = True
                    objColumn.DefaultCellStyle.BackColor = Color.MistyRose
                ElseIf objColumn.ReadOnly Then
                    objColumn.DefaultCellStyle.BackColor = Color.MistyRose
                End If

            Next


            ' Either the global setting or the caller's flag turns on resizing, after the columns
            ' are set up.
            If Common_Tasks.Settings.TabletMode OrElse EnforceTabletMode Then
                Call TabletMode.ResizeControls(Me)
            End If

            AddHandler dgPallets.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet-Merger.frmPalletSelection.Load")
            Call Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim objSearch As New System.Text.StringBuilder
        Dim dvSource As DataView
        Try
            Me.Cursor = Cursors.WaitCursor
            If dgPallets.DataSource IsNot Nothing Then
                dvSource = CType(dgPallets.DataSource, DataView)
                ' Replaces any earlier filter. Because the grid's source is dvPallets, the filter
                ' applies to that view too.
                dvSource.RowFilter = WELTERA_Functions.Search(dvSource, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet-Merger.frmPalletSelection.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' Merges the ticked pallets into one mixed pallet: into the one already merged pallet among
    ''' them, else into a new pallet of the mixed product (setting Mixed_Product_Code) holding their
    ''' trays. Each merged pallet is linked to it (Pallet_Mixed), goes off stock and is logged.
    ''' </summary>
    Private Sub cmdMerge_Click(sender As Object, e As EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            If dvPallets Is Nothing Then Exit Sub
            ' Commits a tick box still being edited; otherwise the last click may not have reached
            ' the row.
            dgPallets.EndEdit()
            Me.BindingContext(dvPallets).EndCurrentEdit()

            Dim Selected As New List(Of Pallet)
            ' Walks the table rather than the view, so ticked rows hidden by the search filter are
            ' still merged. Never-ticked rows hold DBNull because the column has no default.
            For Each Row As DataRow In dvPallets.Table.Rows
                If Not IsDBNull(Row("Select")) AndAlso CBool(Row("Select")) Then Selected.Add(New Pallet(CType(Row("ID"), Guid)))
            Next
            If Selected.Count < 2 Then
                MessageBox.Show(My.Resources.Merge_Select_Pallets, My.Resources.Merge_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' A pallet counts as already merged when the Pallet_Mixed built from it has a
            ' non-empty ID. Two or more such pallets stop the merge.
            Dim Merged As List(Of Pallet) = Selected.Where(Function(Selection) New Pallet_Mixed(Selection).ID <> Guid.Empty).ToList()
            If Merged.Count > 1 Then
                MessageBox.Show(Pallet_Mixed.Messages_MultiMixedPalletMerged, My.Resources.Merge_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim Primary As Pallet
            Dim Added As List(Of Pallet)
            Dim Result As WELTERA_Functions.Save_Return_Struct
            If Merged.Count = 1 Then
                Primary = Merged(0)
                Added = Selected.Where(Function(Selection) Selection.ID <> Primary.ID).ToList()
            Else
                ' All ticked pallets become secondaries of a new pallet. For example, current
                ' quantities 10, 20 and 5 give 35 for both its original and current quantity.
                ' Weights are summed the same way, and the cold store comes from the first ticked
                ' pallet.
                Added = Selected
                Primary = New Pallet With {
                    .Product = New Guid(DalviTra.Settings.Setting("Mixed_Product_Code")),
                    .OriginalQuanity = Added.Sum(Function(Selection) Selection.CurrentQuantity),
                    .CurrentQuantity = Added.Sum(Function(Selection) Selection.CurrentQuantity),
                    .OriginalGrossWeight = Added.Sum(Function(Selection) Selection.CurrentGrossWeight),
                    .CurrentGrossWeight = Added.Sum(Function(Selection) Selection.CurrentGrossWeight),
                    .OriginalNetWeight = Added.Sum(Function(Selection) Selection.CurrentNetWeight),
                    .CurrentNetWeight = Added.Sum(Function(Selection) Selection.CurrentNetWeight),
                    .ColdStore = Added(0).ColdStore
                }
                ' A QA status all the pallets share carries over; else the pallet is saved as RED.
                If Added.Select(Function(Selection) Selection.QAStatus).Distinct().Count() = 1 Then Primary.QAStatus = Added(0).QAStatus
                ' The new pallet is saved before any link is written, so a failure here changes
                ' nothing.
                Result = Primary.Save(CurrentUser)
                If Result.Status <> WELTERA_Functions.Save_Return_Status.OK Then
                    MessageBox.Show(Result.Message, My.Resources.Merge_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            Dim OffStock As New Status("OFFSTOCK", "PALLET")
            For Each Secondary As Pallet In Added
                Dim Mix As New Pallet_Mixed With {.PrimaryPallet = Primary.ID, .SecondaryPallet = Secondary.ID}
                Mix.Save(CurrentUser)
                Secondary.Status = OffStock.ID
                ' A failed save stops the loop. Pallets handled earlier stay linked and off stock,
                ' while later ones are left untouched.
                Result = Secondary.Save(CurrentUser)
                If Result.Status <> WELTERA_Functions.Save_Return_Status.OK Then
                    MessageBox.Show(Result.Message, My.Resources.Merge_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' Each pair is logged on both pallets, each entry naming the other pallet's
                ' number.
                Secondary.Log(CurrentUser, String.Format(Pallet_Mixed.Messages_PalletMerged, Primary.Number), My.Resources.Task_Merged)
                Primary.Log(CurrentUser, String.Format(Pallet_Mixed.Messages_PalletMerged, Secondary.Number), My.Resources.Task_Merged)
            Next

            ' An already merged pallet grows by the trays added to it.
            If Merged.Count = 1 Then
                ' Only the current quantity grows, and weights are left as they were. For example,
                ' 40 plus added pallets of 10 and 15 gives 65.
                Primary.CurrentQuantity += Added.Sum(Function(Selection) Selection.CurrentQuantity)
                Primary.ExtendingPallet = True
                Result = Primary.Save(CurrentUser)
                If Result.Status <> WELTERA_Functions.Save_Return_Status.OK Then
                    MessageBox.Show(Result.Message, My.Resources.Merge_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            ' Closes the form when it was shown by ShowDialog.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet-Merger.frmPalletSelection.cmdMerge_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub cmdSplit_Click(sender As Object, e As EventArgs) Handles cmdSplit.Click

        ' Closes without setting a result, so ShowDialog returns Cancel.
        Me.Close()

    End Sub

End Class
