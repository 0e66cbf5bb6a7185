''' <summary>
''' The lines of one despatch (with Despatch_Auto_Create on, of the despatch of one sales order,
''' made when first opened):
''' what each requires and how much is loaded. SELECT (or a double-click) opens the pallet loading
''' for the line; CLOSE asks first while lines are not fully loaded. Returns OK so the despatch
''' list is read again.
''' </summary>
Public Class frmPallet_Despatch_Lines
    Inherits Form

    ''' <summary>
    ''' Set by ShowDialog before the base ShowDialog runs, so Load and every error handler's log
    ''' call have a user.
    ''' </summary>
    Protected CurrentUser As DalviTra.User
    ''' <summary>
    ''' Load reads this as a sales order ID when Despatch_Auto_Create is on, and as a despatch ID
    ''' otherwise.
    ''' </summary>
    Protected HeaderID As Guid
    ''' <summary>
    ''' The despatch whose lines are listed. It is set in Load and handed on to the pallet loading
    ''' form.
    ''' </summary>
    Protected objDespatch As DalviTra.Despatch

    Friend WithEvents lblDespatch As New Label()
    Friend WithEvents cmdEdit As New Button()
    Friend WithEvents cmdCancel As New Button()
    Friend WithEvents dgLines As New DataGridView()

    Public Sub New()
        Text = "Despatch Lines || Stock | Pallet Movements | Pallet Despatch Lines"
        Name = "frmPallet_Despatch_Lines"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(800, 500)

        Dim pnlHeader As New Panel() With {.Dock = DockStyle.Top, .Height = 100, .BackColor = Color.DimGray}
        lblDespatch.AutoSize = True
        lblDespatch.ForeColor = Color.White
        lblDespatch.Font = New Font("Courier New", 15.75!, FontStyle.Bold)
        lblDespatch.Location = New Point(10, 8)
        cmdEdit.Name = "cmdEdit"
        cmdEdit.Text = "SELECT"
        cmdEdit.Image = My.Resources.Resources.Edit
        cmdEdit.BackColor = Color.PaleGreen
        cmdEdit.Size = New Size(90, 50)
        cmdEdit.Location = New Point(10, 44)
        cmdCancel.Name = "cmdCancel"
        cmdCancel.Text = "CLOSE"
        cmdCancel.Image = My.Resources.Resources.delete_cross
        cmdCancel.BackColor = Color.LightSalmon
        cmdCancel.Size = New Size(90, 50)
        cmdCancel.Location = New Point(106, 44)
        pnlHeader.Controls.AddRange(New Control() {lblDespatch, cmdEdit, cmdCancel})

        dgLines.Name = "dgLines"
        dgLines.Dock = DockStyle.Fill
        dgLines.ReadOnly = True
        dgLines.AllowUserToAddRows = False
        dgLines.AllowUserToDeleteRows = False
        dgLines.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLines.MultiSelect = False
        dgLines.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        ' The Fill grid is added before the Top panel. Docking runs in reverse z-order, so the
        ' panel takes its 100 pixels first and the grid fills what remains rather than lying under
        ' the panel.
        Controls.Add(dgLines)
        Controls.Add(pnlHeader)
    End Sub

    Public Overloads Function ShowDialog(User_ As DalviTra.User, Header_ As Guid) As DialogResult
        CurrentUser = User_
        HeaderID = Header_
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Set on every close, including the window's close box, so the caller always gets OK. The
    ''' instance is then disposed and cannot be shown again.
    ''' </summary>
    Private Sub frmPallet_Despatch_Lines_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.DialogResult = DialogResult.OK
        Me.Dispose()
    End Sub

    Private Sub frmPallet_Despatch_Lines_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If CBool(DalviTra.Settings.Setting("Despatch_Auto_Create", False)) Then
                ' The order's despatch is made on the default manifest the first time it is loaded.
                Dim Order As New DalviTra.Sales_Order(HeaderID)
                objDespatch = New DalviTra.Despatch(Order)
                ' An empty ID means the order has no despatch yet.
                If objDespatch.ID = Guid.Empty Then
                    ' The default manifest's ID is held in settings as GUID text. If it is
                    ' malformed, New Guid throws; the message is shown and the grid stays unbound.
                    Dim DefaultManifest As New DalviTra.Haulier_Manifest(New Guid(DalviTra.Settings.Setting("Haulier_Manifest_Default", False)))
                    Order.Generate_Despatch(CurrentUser, DefaultManifest, DefaultManifest.VehicleReg, DefaultManifest.Trailer)
                    ' Read again after generation so objDespatch carries the new despatch's ID and
                    ' number.
                    objDespatch = New DalviTra.Despatch(Order)
                End If
            Else
                objDespatch = New DalviTra.Despatch(HeaderID)
            End If
            lblDespatch.Text = String.Format(My.Resources.Strings.DespatchNo, objDespatch.Number).ToUpper
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Despatch_Lines.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData()
        ' The grid is rebound on each call. Guid columns are hidden, ID included, but hidden
        ' columns stay in Cells, so cmdEdit_Click can still read Cells("ID").
        dgLines.DataSource = DalviTra.Despatch_Detail.List(objDespatch.ID)
        For Each Column As DataGridViewColumn In dgLines.Columns
            If Column.ValueType Is GetType(Guid) Then Column.Visible = False
        Next
    End Sub

    ''' <summary>
    ''' True while a line still requires more than is loaded on it.
    ''' </summary>
    Protected Function LinesOutstanding() As Boolean
        ' Assumes the grid's source is the DataTable bound by LoadData. For example, 40 required
        ' and 38 loaded returns True. A DBNull in either column makes CDec throw, and
        ' cmdCancel_Click's handler shows the error.
        For Each Row As DataRow In CType(dgLines.DataSource, DataTable).Rows
            If CDec(Row("Quantity Required")) > CDec(Row("Despatched Quantity")) Then Return True
        Next
        Return False
    End Function

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If dgLines.Rows.Count = 0 Then Exit Sub
            ' CurrentRow is Nothing when no cell is current; the first row is then used.
            Dim Row As DataGridViewRow = If(dgLines.CurrentRow, dgLines.Rows(0))
            Dim Line As New DalviTra.Despatch_Detail(CType(Row.Cells("ID").Value, Guid))
            ' Modal; once it closes, LoadData reads the line quantities again.
            Call New frmPallet_Despatch_Pallet().ShowDialog(CurrentUser, Line, objDespatch)
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Despatch_Lines.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgLines_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLines.CellDoubleClick
        ' The event arguments are ignored, so a double-click anywhere, even a header cell, opens
        ' the current row.
        cmdEdit_Click(sender, e)
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Try
            ' The question is asked only when lines are outstanding; answering No keeps the dialog
            ' open.
            If LinesOutstanding() AndAlso MessageBox.Show(My.Resources.Strings.NotAllPalletsLoaded, My.Resources.Strings.NotAllPalletsLoadedCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Despatch_Lines.cmdCancel_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
