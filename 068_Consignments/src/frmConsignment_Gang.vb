' Shows a modal dialog for changing the gang on one consignment. Callers open it through the
' ShowDialog overload, which stores the user and consignment that the handlers read. Load fills
' the combo box from Supplier.List plus a leading "None" row and selects the current gang. Save
' writes the selection and the modifying user, saves the consignment and returns OK. Errors in
' either step are shown with the method's name and logged against the stored user.
Imports DalviTra

Public Class frmConsignment_Gang
    Protected CurrentUser As User
    Protected Consignment_Header As Consignment

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmConsignment_Gang_Load
    End Sub

    ''' <summary>
    ''' Both fields must be set before MyBase.ShowDialog, because Load runs inside that call and
    ''' reads them.
    ''' </summary>
    Public Overloads Function ShowDialog(User_ As User, Consignment_Header_ As Consignment) As DialogResult
        Me.Consignment_Header = Consignment_Header_
        Me.CurrentUser = User_

        Return MyBase.ShowDialog
    End Function

#Region "EVENT HANDLERS: CONTROL"

    ''' <summary>
    ''' Lists the enabled gangs under a "None" row, as the entry screen does, with the consignment's
    ''' own gang selected.
    ''' </summary>
    Private Sub frmConsignment_Gang_Load(sender As Object, e As EventArgs)
        Try
            lblConsignment.Text = String.Format("CHANGE GANG FOR CONSIGNMENT - {0}", Me.Consignment_Header.ConsNo)

            Dim dttGangs As DataTable = DalviTra.Supplier.List(True, False, False, , True)
            Dim drwNew As DataRow = dttGangs.NewRow
            ' Guid.Empty marks no gang, so saving with this row selected stores Guid.Empty in
            ' Gang.
            drwNew.Item("ID") = Guid.Empty
            drwNew.Item("Name") = "None"
            dttGangs.Rows.InsertAt(drwNew, 0)

            Me.cboGang.DataSource = dttGangs
            Me.cboGang.ValueMember = "ID"
            Me.cboGang.DisplayMember = "Name"
            ' This is set after ValueMember, so the match is made on the ID column.
            Me.cboGang.SelectedValue = Me.Consignment_Header.Gang
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Consignments.frmConsignment_Gang.frmConsignment_Gang_Load" & ")")
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' This closes the dialog without touching the consignment.
        Me.Dispose()
    End Sub

    Private Sub frmConsignment_Gang_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Me.Dispose()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try

            Me.Consignment_Header.Gang = Me.cboGang.SelectedValue
            Me.Consignment_Header.ModifiedBy = Me.CurrentUser.ID
            Me.Consignment_Header.Save()

            ' Setting DialogResult ends the modal dialog, and Closed then disposes it. If Save
            ' throws, this line is skipped and the dialog stays open.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Consignments.frmConsignment_Gang.cmdSave_Click" & ")")
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
