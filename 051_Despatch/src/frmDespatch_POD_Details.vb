''' <summary>
''' Collects proof-of-delivery details for one despatch line in a modal dialog and returns them as a
''' new Despatch_POD record. ShowDialog stores the user and line before showing the form, the Load
''' handler reads them to fill the labels, reasons and defaults, and Save copies the controls into
''' Return_POD, which ShowDialog returns once the form closes.
''' </summary>
Public Class frmDespatch_POD_Details

    Public Property CurrentUser As DalviTra.User
    Protected Property Despatch_Line As DalviTra.Despatch_Detail
    Protected Return_POD As DalviTra.Despatch_POD

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmDespatch_POD_Details_Load
    End Sub

    Public Function ShowDialog(User As DalviTra.User,
                               Despatch_Line_ As DalviTra.Despatch_Detail) As DalviTra.Despatch_POD

        CurrentUser = User
        ' Both values must be set before MyBase.ShowDialog, because the Load handler reads them
        ' when the form appears.
        Despatch_Line = Despatch_Line_

        ' Blocks until the form closes. Return_POD stays Nothing unless Save completed, so
        ' cancelling, closing or a failed save gives the caller Nothing.
        MyBase.ShowDialog()

        Return Return_POD

    End Function

    Public Overloads Sub Show(User As DalviTra.User)

        CurrentUser = User

        MyBase.Show()

    End Sub

    ''' <summary>
    ''' Shows the line's customer, product and despatched quantity, offers the rejection reasons
    ''' (first entry "None") and starts from the whole despatched quantity at the line's price.
    ''' </summary>
    Private Sub frmDespatch_POD_Details_Load(sender As Object, e As EventArgs)
        Try
            ' The header is loaded only to reach its customer.
            Dim Header As New DalviTra.Despatch(Despatch_Line.HeaderID)
            lblCustomer.Text = New DalviTra.Customer(Header.Customer).Name
            lblProduct.Text = New DalviTra.Product(Despatch_Line.Product).Name
            lblDespatchQty.Text = Despatch_Line.DespatchedQuantity.ToString

            Dim Reasons As DataTable = DalviTra.Despatch_POD_Rejection_Reason.List
            Dim NoReason As DataRow = Reasons.NewRow
            ' Guid.Empty stands for "no reason", so Save stores Guid.Empty as the rejection code
            ' when "None" is chosen.
            NoReason("ID") = Guid.Empty
            NoReason("Description") = "None"
            ' Inserting at index 0 makes "None" the entry selected after binding.
            Reasons.Rows.InsertAt(NoReason, 0)
            cboReasons.DataSource = Reasons
            cboReasons.ValueMember = "ID"
            cboReasons.DisplayMember = "Description"

            ' Math.Max keeps the maximum at zero or above, so a despatched quantity of -5 gives a
            ' maximum of 0.
            numAccepted.Maximum = Math.Max(Despatch_Line.DespatchedQuantity, 0)
            numAccepted.Value = numAccepted.Maximum
            ' Setting Value outside Minimum..Maximum throws, so the price is clamped first; a
            ' price above Maximum is shown as Maximum.
            numUnitPrice.Value = Math.Min(Math.Max(Despatch_Line.SalesUnitPrice, numUnitPrice.Minimum), numUnitPrice.Maximum)
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD_Details.frmDespatch_POD_Details_Load", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Return_POD is still Nothing here, so ShowDialog returns Nothing.
        Dispose()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try

            ' A zero price needs confirmation; answering No leaves the dialog open with nothing
            ' built.
            If numUnitPrice.Value = 0 Then
                If MessageBox.Show(My.Resources.Strings.Despatch_POD_Details_Zero_Price_Accepted_Body,
                                   My.Resources.Strings.Despatch_POD_Details_Zero_Price_Accepted_Caption,
                                   MessageBoxButtons.YesNo,
                                   MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                    Exit Sub

                End If

            End If

            Return_POD = New DalviTra.Despatch_POD()
            Return_POD.Despatch_Header = New DalviTra.Despatch(Despatch_Line.HeaderID).ID
            Return_POD.Despatch_Line = Despatch_Line.ID

            Return_POD.AcceptedQuantity = numAccepted.Value
            ' SelectedValue holds the chosen row's ID, which is Guid.Empty for "None".
            Return_POD.Rejection_Code = CType(cboReasons.SelectedValue, Guid)
            Return_POD.Comments = txtComments.Text
            Return_POD.LastModifiedBy = CurrentUser.ID
            Return_POD.Customer_Rejection_Ref = txtRejectionRef.Text
            Return_POD.UnitPrice = Me.numUnitPrice.Value

            ' Setting DialogResult closes the modal form, so ShowDialog goes on to return
            ' Return_POD.
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            ' Errors keep the dialog open and clear any partly filled record, so closing the
            ' dialog afterwards gives the caller Nothing.
            Return_POD = Nothing
            Interfaces.ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD_Details.cmdSave_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
