Imports DalviTra
Imports Common_Tasks

Public Class frmPalletSelection

    Public Property CurrentUser As User
    Public Property EnforceTabletMode As Boolean
    Protected dvPallets As DataView

    Public Sub New()
        InitializeComponent()
        ' Wired here rather than with Handles; adding both would raise Merge twice per click.
        AddHandler cmdMerge.Click, AddressOf cmdMerge_Click
    End Sub

    Public Overloads Function ShowDialog(ByVal Owner As Form, ByVal User As User, Optional ByVal _EnforceTabletMode As Boolean = False) As System.Windows.Forms.DialogResult
        CurrentUser = User
        EnforceTabletMode = _EnforceTabletMode
        Me.Owner = Owner
        'position form and show dialog
        Me.WindowState = Me.Owner.WindowState
        Me.FormBorderStyle = Me.Owner.FormBorderStyle
        Return MyBase.ShowDialog()
    End Function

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

            dvPallets = New DataView(Pallet.List(Nothing, Nothing, Nothing, New Status("ONSTOCK", "PALLET").ID, False, Nothing, Nothing))
            dgPallets.DataSource = dvPallets


            ' Added after binding so the grid generates a Boolean checkbox column; it must exist
            ' before the column lookups below, which would otherwise throw.
            dvPallets.Table.Columns.Add("Select", GetType(Boolean))

            dgPallets.Columns("Select").DisplayIndex = 0

            ' These names must match the pallet list's columns exactly, including
            ' "OriginalQuanity"; a missing name throws and the rest of the setup is skipped.
            dgPallets.Columns("OriginalQuanity").HeaderText = "Original Qty"
            dgPallets.Columns("CurrentQuantity").HeaderText = "Current Qty"
            dgPallets.Columns("UsedQuantity").HeaderText = "Used Qty"
            For Each objColumn As DataGridViewColumn In dgPallets.Columns
                If objColumn.ValueType Is GetType(Guid) Then objColumn.Visible = False
                ' Case-insensitive match, so only the tick column stays editable.
                If objColumn.Name.ToUpper <> "SELECT" Then
                    objColumn.ReadOnly = True
                    objColumn.DefaultCellStyle.BackColor = Color.MistyRose
                ElseIf objColumn.ReadOnly Then
                    objColumn.DefaultCellStyle.BackColor = Color.MistyRose
                End If

            Next


            If Settings.TabletMode OrElse EnforceTabletMode Then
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
            ' DataSource stays Nothing if Load failed before binding, so search then does nothing.
            If dgPallets.DataSource IsNot Nothing Then
                dvSource = CType(dgPallets.DataSource, DataView)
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
    Private Sub cmdSplit_Click(sender As Object, e As EventArgs) Handles cmdSplit.Click

        ' On a form shown modally, closing returns DialogResult.Cancel.
        Me.Close()

    End Sub

End Class
