' Lists VAT codes in a grid and lets a user in the Admin or Purchase role search, add, edit and
' delete them. Callers open the form through the Show or ShowDialog overloads that take a User,
' which store it in the shared CurrentUser before the form loads. Load checks that user, then
' LoadData binds a fresh DataView of Vat.List to the grid and AddFormatColumns styles it. New,
' edit and delete actions reload the grid after a change, which also drops any search filter
' applied to the previous view.
Imports DalviTra

Public Class frmVat_Maintenance

#Region "Properties"

#Region "CurrentUser"

    ''' <summary>
    ''' Shared, so one value serves every instance of this form; the last user passed to Show or
    ''' ShowDialog stays set after the form closes.
    ''' </summary>
    Shared _CurrentUser As User
    Public Shared Property CurrentUser() As User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As User)
            _CurrentUser = value
        End Set
    End Property

#End Region 'CurrentUser

#Region "Vat"

    Dim _Vat As Vat
    Public Property Vat() As Vat
        Get
            Return _Vat
        End Get
        Set(ByVal value As Vat)
            _Vat = value
        End Set
    End Property

#End Region 'Vat

#End Region 'Properties

    ''' <summary>
    ''' Hides the base ShowDialog so the user is stored before the base call raises Load, where it
    ''' is checked.
    ''' </summary>
    Public Shadows Function ShowDialog(User As User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Shadows Sub Show(User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' The form disposes itself on close, so an instance cannot be shown again after closing.
    ''' </summary>
    Private Sub frmVat_Maintenance_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmVat_Maintenance_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Cursor = Cursors.WaitCursor

            If System.Diagnostics.Debugger.IsAttached Then
                Dim Encrypt As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            ' Both checks close the form and exit before any data is loaded or any grid handler is
            ' attached.
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub

            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Purchase")) Then   ' Access Control
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub

            End If

            LoadData(chkActive.Checked)

            ' Attached only after access passes and the first load succeeds, so a failed load
            ' leaves the grid without this KeyUp handling.
            AddHandler dgVat.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "VAT_Maintenance.frmVat_Maintenance.frmVat_Maintenance_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)

        Finally
            Cursor = Cursors.Arrow

        End Try
    End Sub

    Dim dvVat As New DataView

    ''' <summary>
    ''' The list is taken from the checkbox state read directly, and each call replaces the
    ''' DataView. That discards any RowFilter set by a search.
    ''' </summary>
    Protected Sub LoadData(Enabled As Boolean)
        Try
            dvVat = New DataView(Vat.List(chkActive.Checked))
            ' Adds an empty column to the returned table. AddFormatColumns makes it fill the
            ' leftover grid width.
            dvVat.Table.Columns.Add("Spacer")
            dgVat.DataSource = dvVat
            dgVat.Focus()

            AddFormatColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "VAT_Maintenance.frmVat_Maintenance.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Runs after each bind because a new data source regenerates the grid columns and their
    ''' styles.
    ''' </summary>
    Public Sub AddFormatColumns()
        Try
            ' The Spacer column is only stretched when rows exist. An empty list leaves it at its
            ' default width, with its header text still "Spacer".
            If dgVat.Rows.Count > 0 Then
                dgVat.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgVat.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each Column As DataGridViewColumn In dgVat.Columns
                ' Hides every Guid column, including ID. The cells stay readable, so edit and
                ' delete can still take the key from the hidden ID cell.
                If Column.ValueType Is GetType(Guid) Then
                    Column.Visible = False
                End If
            Next

            For Each Column As DataGridViewColumn In dgVat.Columns
                If Column.ValueType Is GetType(Decimal) Then
                    Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                ElseIf Column.ValueType Is GetType(Integer) Then
                    Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                End If
            Next

        Catch Ex As System.Exception
            MessageBox.Show(Ex.Message, "VAT_Maintenance.frmVat_Maintenance.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)

        End Try
    End Sub

    Private Sub chkActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkActive.CheckedChanged
        Try
            LoadData(chkActive.Checked)

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "VAT_Maintenance.frmVat_Maintenance.chkActive_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)

        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim SearchQuery As New Text.StringBuilder

        Try
            Cursor = Cursors.WaitCursor

            ' Filters the existing view in place rather than reloading. Clearing the search text
            ' and searching again gives whatever filter Search builds for an empty string.
            If Not dgVat.DataSource Is Nothing Then
                Dim dv As DataView = CType(dgVat.DataSource, DataView)
                dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "VAT_Maintenance.frmVat_Maintenance.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)

        Finally
            Cursor = Cursors.Arrow

        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            ' With no current row, the first row's ID is used. The value is converted through
            ' ToString, so a non-Guid value throws and is reported by the Catch.
            If dgVat.Rows.Count > 0 Then
                Dim ID As Guid

                If Not IsNothing(dgVat.CurrentRow) Then
                    ID = New Guid(dgVat.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgVat.Rows(0).Cells("ID").Value.ToString)
                End If

                If MessageBox.Show("Delete Vat Code", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Cursor = Cursors.WaitCursor

                    Dim mVat As New Vat(ID)
                    ' The grid is reloaded only after a confirmed delete. Declining leaves the
                    ' view and its filter unchanged.
                    mVat.Delete()

                    LoadData(chkActive.Checked)
                End If
            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "VAT_Maintenance.frmVat_Maintenance.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)

        Finally
            Cursor = Cursors.Arrow

        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            ' Nothing is passed as the ID, in contrast to edit, which passes the selected row's
            ' Guid. The list reloads only when the details dialog returns OK.
            Dim Result As DialogResult = frmVat_Details_Maintenance.ShowDialog(Nothing)

            If Result = Windows.Forms.DialogResult.OK Then
                LoadData(chkActive.Checked)
            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "VAT_Maintenance.frmVat_Maintenance.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)

        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If dgVat.Rows.Count > 0 Then
                Dim ID As Guid

                If Not IsNothing(dgVat.CurrentRow) Then
                    ID = New Guid(dgVat.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgVat.Rows(0).Cells("ID").Value.ToString)
                End If

                ' Uses the same ID selection as delete, current row first, otherwise row 0.
                Dim Result As DialogResult = frmVat_Details_Maintenance.ShowDialog(ID)

                If Result = Windows.Forms.DialogResult.OK Then
                    LoadData(chkActive.Checked)
                End If
            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "VAT_Maintenance.frmVat_Maintenance.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)

        End Try
    End Sub

    Private Sub dgVat_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgVat.CellContentClick
        Try
            ' Reuses the edit handler, which reads the grid's current row rather than e.RowIndex.
            cmdEdit_Click(Me, e)

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "VAT_Maintenance.frmVat_Maintenance.dgVat_CellContentClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)

        End Try
    End Sub
End Class
