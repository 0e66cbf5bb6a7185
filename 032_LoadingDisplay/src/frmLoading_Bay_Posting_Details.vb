' A modal dialog edits one loading bay posting. ShowDialog stores the caller's user and posting,
' and can lock the editing panel and save button, before the form is shown. The Load handler binds
' the bay and customer lists and copies a saved posting into the controls. It then sets
' booIsFormLoaded and calls each customer handler once, so the depot lists exist before the saved
' depots are selected. Red or green images beside bay, customer 1 and depot 1 show whether each
' has a Guid value. Save checks dates and the required first bay, customer and depot, copies the
' controls back into the posting and calls its Save.
Imports System.Windows.Forms
Imports Common_Tasks
Imports DalviTra.Enums

Public Class frmLoading_Bay_Posting_Details

    Protected User As DalviTra.User
    Protected Loading_Bay_Posting As DalviTra.External.Loading_Bay_Posting
    ''' <summary>
    ''' Stays False while Load binds the lists, so the SelectedIndexChanged events that data binding
    ''' raises do not query depots for half-bound customer lists; Load sets it True just before
    ''' calling the customer handlers itself.
    ''' </summary>
    Protected booIsFormLoaded As Boolean = False

    Public Sub New()

        InitializeComponent()
        ' Load first runs while ShowDialog is showing the form, so by then the user and posting
        ' fields below have been stored.
        AddHandler Load, AddressOf frmLoading_Bay_Posting_Details_Load

    End Sub

    ''' <summary>
    ''' Use this overload rather than the base ShowDialog, because the Load handler reads
    ''' Loading_Bay_Posting and User and needs them set before the form is shown; the result is OK
    ''' only after a successful save.
    ''' </summary>
    Public Overloads Function ShowDialog(User_ As DalviTra.User, Loading_Bay_Posting_ As DalviTra.External.Loading_Bay_Posting, Optional ReadOnlyMode As Boolean = False) As DialogResult

        ' Store the loading bay posting...
        Loading_Bay_Posting = Loading_Bay_Posting_

        ' Store the user
        User = User_

        ' If we were asked to open in readonly mode, disable the save button and the panel with the information on it...
        cmdSave.Enabled = Not (ReadOnlyMode)
        ' A disabled container disables every control inside it, so read-only mode locks the
        ' panel's fields without touching each one.
        pnlMainWindow.Enabled = Not (ReadOnlyMode)

        ' Call the base method so we can return the diolog result...
        Return MyBase.ShowDialog

    End Function

    Private Sub frmLoading_Bay_Posting_Details_Load(sender As Object, e As EventArgs)

        Try

            ' The bays in use to post to.
            cboBay.DataSource = DalviTra.External.Loading_Bay.List(True)
            cboBay.DisplayMember = "Name"
            ' With ValueMember set to ID, SelectedValue returns the row's ID rather than the row
            ' itself, which the Guid checks in the selection handlers depend on.
            cboBay.ValueMember = "ID"

            ' Customer 1 is required; customers 2 to 4 start on a "NONE" row with Guid.Empty, which
            ' the posting stores as no customer.
            cboCustomer1.DataSource = DalviTra.Customer.List(True)
            cboCustomer1.DisplayMember = "Name"
            cboCustomer1.ValueMember = "ID"
            ' Each of these three combos gets its own table from a separate List call, so the NONE
            ' row added to one and the position chosen in one do not carry over to the others.
            For Each cboCustomer As ComboBox In {cboCustomer2, cboCustomer3, cboCustomer4}
                Dim Customers As DataTable = DalviTra.Customer.List(True)
                Dim NoneRow As DataRow = Customers.NewRow()
                NoneRow("ID") = Guid.Empty
                NoneRow("Name") = "NONE"
                ' Inserting at position 0 makes NONE the first item, so a new posting starts with
                ' no second, third or fourth customer.
                Customers.Rows.InsertAt(NoneRow, 0)
                cboCustomer.DataSource = Customers
                cboCustomer.DisplayMember = "Name"
                cboCustomer.ValueMember = "ID"
            Next

            ' An existing posting is shown as it was saved.
            If Loading_Bay_Posting.ID <> Guid.Empty Then
                cboBay.SelectedValue = Loading_Bay_Posting.Bay
                cboCustomer1.SelectedValue = Loading_Bay_Posting.Customer1
                cboCustomer2.SelectedValue = Loading_Bay_Posting.Customer2
                cboCustomer3.SelectedValue = Loading_Bay_Posting.Customer3
                cboCustomer4.SelectedValue = Loading_Bay_Posting.Customer4
                txtInstructions1.Text = Loading_Bay_Posting.Instructions1
                txtInstructions2.Text = Loading_Bay_Posting.Instructions2
                txtInstructions3.Text = Loading_Bay_Posting.Instructions3
                txtInstructions4.Text = Loading_Bay_Posting.Instructions4
                dtpDateOfInstruction.Value = Loading_Bay_Posting.DateOfInstruction
                dtpDepotDate.Value = Loading_Bay_Posting.DepotDeliveryDate
            End If

            ' From here a change of customer loads its depots; the depots of the customers now
            ' chosen are loaded once.
            booIsFormLoaded = True
            ' Each call refreshes the depot list for the customer now selected; the sender and
            ' event arguments passed are not read by the handlers. The bay call only sets the
            ' bay's status images.
            cboCustomer1_SelectedIndexChanged(cboCustomer1, e)
            cboCustomer2_SelectedIndexChanged(cboCustomer2, e)
            cboCustomer3_SelectedIndexChanged(cboCustomer3, e)
            cboCustomer4_SelectedIndexChanged(cboCustomer4, e)
            cboBay_SelectedIndexChanged(cboBay, e)

            ' Depots are chosen only after the calls above, because SelectedValue can pick only a
            ' row of a depot list that is already bound.
            If Loading_Bay_Posting.ID <> Guid.Empty Then
                cboDepot1.SelectedValue = Loading_Bay_Posting.Depot1
                cboDepot2.SelectedValue = Loading_Bay_Posting.Depot2
                cboDepot3.SelectedValue = Loading_Bay_Posting.Depot3
                cboDepot4.SelectedValue = Loading_Bay_Posting.Depot4
            End If

        Catch Ex As Exception
            ' The message box title names the method that failed, and the same exception is logged
            ' against the user.
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay__Posting_Details.frmLoading_Bay_Posting_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, Ex)
        End Try

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click

        ' Disposing the form ends the dialog without writing anything to the posting.
        Me.Dispose()

    End Sub

    Private Sub cboCustomer1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCustomer1.SelectedIndexChanged

        Try

            If booIsFormLoaded Then
                ' The depot list is filtered by whatever customer ID is selected at the moment the
                ' event fires.
                cboDepot1.DataSource = DalviTra.Customer_Depot.List(cboCustomer1.SelectedValue, True)
                cboDepot1.DisplayMember = "Name"
                cboDepot1.ValueMember = "ID"
            End If

            If Not cboCustomer1.SelectedValue Is Nothing Then
                ' A non-Guid value, such as the bound item returned before ValueMember is set,
                ' shows red; when SelectedValue is Nothing the images are left as they were.
                If (cboCustomer1.SelectedValue.GetType Is GetType(System.Guid)) Then
                    imgCustomer_Left.Image = My.Resources.GreenLight_Left
                    imgCustomer_Right.Image = My.Resources.GreenLight_Right___Copy
                Else
                    imgCustomer_Left.Image = My.Resources.RedLight_Left
                    imgCustomer_Right.Image = My.Resources.RedLight_Right
                End If
            End If

            ' Updates the depot status images for the list just bound; the handler does not use
            ' the Me passed as sender.
            cboDepot_SelectedIndexChanged(Me, e)

            ' An empty depot list leaves SelectedValue as Nothing, and the depot handler then
            ' changes no images, so red is set here so a stale green is not kept.
            If cboDepot1.SelectedValue Is Nothing Then
                imgDepot_Left.Image = My.Resources.RedLight_Left
                imgDepot_Right.Image = My.Resources.RedLight_Right
            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay__Posting_Details.cboCustomer_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, Ex)
        End Try

    End Sub

    Private Sub cboBay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBay.SelectedIndexChanged

        Try

            ' Same rule as customer 1: Guid gives green, any other non-null value gives red, and
            ' Nothing leaves the images unchanged.
            If Not cboBay.SelectedValue Is Nothing Then
                If (cboBay.SelectedValue.GetType Is GetType(System.Guid)) Then
                    imgBay_Left.Image = My.Resources.GreenLight_Left
                    imgBay_Right.Image = My.Resources.GreenLight_Right___Copy
                Else
                    imgBay_Left.Image = My.Resources.RedLight_Left
                    imgBay_Right.Image = My.Resources.RedLight_Right
                End If
            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay__Posting_Details.cboBay_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, Ex)
        End Try

    End Sub

    Private Sub cboDepot_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDepot1.SelectedIndexChanged

        Try

            ' Only depot 1 has status images; depots 2 to 4 have no handler of their own.
            If Not cboDepot1.SelectedValue Is Nothing Then
                If (cboDepot1.SelectedValue.GetType Is GetType(System.Guid)) Then
                    imgDepot_Left.Image = My.Resources.GreenLight_Left
                    imgDepot_Right.Image = My.Resources.GreenLight_Right___Copy
                Else
                    imgDepot_Left.Image = My.Resources.RedLight_Left
                    imgDepot_Right.Image = My.Resources.RedLight_Right
                End If
            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay__Posting_Details.cboDepot_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, Ex)
        End Try

    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        Try
            ' Lets check if depot date or instruction date is not less the today
            If dtpDepotDate.Value.Date < Now.Date OrElse dtpDateOfInstruction.Value.Date < Now.Date Then
                MessageBox.Show(My.Resources.Strings.OutOfDate, My.Resources.Strings.OutOfDate_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            ' Stop if there is no bay
            If cboBay.SelectedValue Is Nothing Then
                ' These checks return without a message, leaving the dialog open and the posting
                ' unchanged.
                Return
            End If

            ' Stop if there is no customer
            If cboCustomer1.SelectedValue Is Nothing Then
                Return
            End If

            ' Check if there is at least one depot
            If cboDepot1.SelectedValue Is Nothing Then
                Return
            End If

            ' Save the information
            Loading_Bay_Posting.Bay = CType(cboBay.SelectedValue, System.Guid)
            Loading_Bay_Posting.Depot1 = CType(cboDepot1.SelectedValue, System.Guid)
            ' When a depot combo has no selection, CType of Nothing to Guid gives Guid.Empty, so
            ' an empty depot list saves Guid.Empty.
            Loading_Bay_Posting.Depot2 = CType(cboDepot2.SelectedValue, System.Guid)
            Loading_Bay_Posting.Depot3 = CType(cboDepot3.SelectedValue, System.Guid)
            Loading_Bay_Posting.Depot4 = CType(cboDepot4.SelectedValue, System.Guid)

            Loading_Bay_Posting.Instructions1 = txtInstructions1.Text
            Loading_Bay_Posting.Instructions2 = txtInstructions2.Text
            Loading_Bay_Posting.Instructions3 = txtInstructions3.Text
            Loading_Bay_Posting.Instructions4 = txtInstructions4.Text
            Loading_Bay_Posting.DateOfInstruction = dtpDateOfInstruction.Value
            Loading_Bay_Posting.DepotDeliveryDate = dtpDepotDate.Value

            ' The posting is stamped with the current user on every save, whether it is new or an
            ' existing one.
            Loading_Bay_Posting.LastModifiedBy = User.ID

            ' Customer 1 has no NONE row, so it always holds a real customer once the Nothing
            ' check above has passed.
            Loading_Bay_Posting.Customer1 = CType(cboCustomer1.SelectedValue, System.Guid)
            Loading_Bay_Posting.Customer2 = CType(cboCustomer2.SelectedValue, System.Guid)
            Loading_Bay_Posting.Customer3 = CType(cboCustomer3.SelectedValue, System.Guid)
            Loading_Bay_Posting.Customer4 = CType(cboCustomer4.SelectedValue, System.Guid)
            Loading_Bay_Posting.Save()

            ' Setting DialogResult closes the modal form and makes ShowDialog return OK; if Save
            ' throws, this line is never reached and the form stays open after the error is shown.
            Me.DialogResult = DialogResult.OK

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay__Posting_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, Ex)
        End Try

    End Sub

    Private Sub frmLoading_Bay_Posting_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Every close, including Save's OK, disposes the form, so each edit needs a new instance
        ' of this form.
        Me.Dispose()

    End Sub

    Private Sub cboCustomer2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCustomer2.SelectedIndexChanged

        Try

            If booIsFormLoaded Then
                ' Customers 2 to 4 only refresh their depot lists; unlike customer 1 they set no
                ' status images.
                cboDepot2.DataSource = DalviTra.Customer_Depot.List(cboCustomer2.SelectedValue, True)
                cboDepot2.DisplayMember = "Name"
                cboDepot2.ValueMember = "ID"
            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay__Posting_Details.cboDepot2_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, Ex)
        End Try

    End Sub

    Private Sub cboCustomer3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCustomer3.SelectedIndexChanged

        Try

            If booIsFormLoaded Then
                cboDepot3.DataSource = DalviTra.Customer_Depot.List(cboCustomer3.SelectedValue, True)
                cboDepot3.DisplayMember = "Name"
                cboDepot3.ValueMember = "ID"
            End If

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay__Posting_Details.cboDepot3_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, Ex)
        End Try

    End Sub

    Private Sub cboCustomer4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCustomer4.SelectedIndexChanged

        Try

            If booIsFormLoaded Then
                cboDepot4.DataSource = DalviTra.Customer_Depot.List(cboCustomer4.SelectedValue, True)
                cboDepot4.DisplayMember = "Name"
                cboDepot4.ValueMember = "ID"
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay__Posting_Details.cboDepot4_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, Ex)
        End Try

    End Sub
End Class
