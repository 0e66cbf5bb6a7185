' Edits one product date code in a modal dialog. ShowDialog stores the user and the record before
' the form loads. Load binds the customer and product group lists and, for a record whose ID is
' not Guid.Empty, shows its values through LoadDetails and locks the customer, group and product.
' The product list is rebuilt whenever the customer or group changes, and the paired light images
' show whether a product is chosen. Save runs its checks in order and asks
' Product_Date_Code.ValidateDates about clashes; only then does it copy the values into the record
' and save it.
Imports DalviTra

''' <summary>
''' One product date code: for a customer's product, the fewest and most days of life it must have at
''' the depot, between two depot dates or, with All Depot Dates ticked, always. Opened by
''' frmProduct_Date_Codes with a new or an existing Product_Date_Code; an existing one keeps its
''' customer, group and product. Returns OK once saved.
''' </summary>
Public Class frmProduct_Date_Code_Detail
    Property CurrentUser As User
    Property Product_Date_Code As DalviTra.Product_Date_Code

    ''' <summary>
    ''' Use this overload rather than the base ShowDialog: Load reads Product_Date_Code.ID straight
    ''' away, so the record has to be set before MyBase.ShowDialog raises Load.
    ''' </summary>
    Overloads Function ShowDialog(User As User, Product_Date_Code_ As DalviTra.Product_Date_Code) As DialogResult
        Me.CurrentUser = User
        Me.Product_Date_Code = Product_Date_Code_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmProduct_Date_Code_Detail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.cboCustomer.ValueMember = "ID"
            Me.cboCustomer.DisplayMember = "Name"
            Me.cboCustomer.DataSource = Customer.List(True, Nothing)

            Me.cboProductGroup.ValueMember = "ID"
            Me.cboProductGroup.DisplayMember = "Name"
            Me.cboProductGroup.DataSource = Product_Group.ProductGroups(True, False, Nothing, True)

            ' The products offered depend on both customer and group.
            AddHandler cboCustomer.SelectedValueChanged, AddressOf Me.cboProductGroup_SelectedValueChanged

            ' An ID of Guid.Empty marks a record that has never been stored, so there is nothing
            ' to show or lock.
            If Me.Product_Date_Code.ID = Guid.Empty Then
                Me.lblProductDateCode.Text = "NEW PRODUCT DATE CODE"
            Else
                Me.lblProductDateCode.Text = "EXISTING PRODUCT DATE CODE"
                Me.LoadDetails()
                Me.cboCustomer.Enabled = False
                Me.cboProductGroup.Enabled = False
                Me.cboProductCode.Enabled = False
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.frmProduct_Date_Code_Detail.Load", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>Shows the stored date code.</summary>
    Private Sub LoadDetails()
        Me.cboCustomer.SelectedValue = Me.Product_Date_Code.Customer
        Me.cboProductGroup.SelectedValue = Me.Product_Date_Code.ProductGroup
        ' Set last: assigning the customer and the group each fires
        ' cboProductGroup_SelectedValueChanged, which rebinds this list, so the stored product can
        ' only be found once both are in place.
        Me.cboProductCode.SelectedValue = Me.Product_Date_Code.Product
        If Me.Product_Date_Code.DepotDateFrom.HasValue Then
            Me.dtpDateFrom.Value = Me.Product_Date_Code.DepotDateFrom.Value
            ' DepotDateTo is read only when DepotDateFrom has a value; Save writes both dates or
            ' neither.
            Me.dtpDateTo.Value = Me.Product_Date_Code.DepotDateTo.Value.Date
        Else
            ' Ticking the box runs chkAllDates_CheckedChanged, which copies DateFrom into DateTo
            ' and disables both pickers.
            Me.chkAllDates.Checked = True
        End If
        Me.numMinDays.Value = Me.Product_Date_Code.MinDays
        Me.numMaxDays.Value = Me.Product_Date_Code.MaxDays
    End Sub

    Private Sub frmProduct_Date_Code_Detail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so the dialog
        ' releases itself here.
        Me.Dispose()
    End Sub

    Private Sub cboProductGroup_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProductGroup.SelectedValueChanged
        Try
            ' Also runs when the customer changes; while either list has no selection yet, as
            ' during binding, the product list is left as it is.
            If Not Me.cboProductGroup.SelectedValue Is Nothing AndAlso Not Me.cboCustomer.SelectedValue Is Nothing Then
                ' A rebuilt list starts red; binding the new data source selects its first row
                ' when it has one, and cboProductCode_SelectedValueChanged then turns the lights
                ' green.
                Me.imgProductCode_Left.Image = My.Resources.Resources.RedLight_Left
                Me.imgProductCode_Right.Image = My.Resources.Resources.RedLight_Right
                Me.cboProductCode.ValueMember = "ID"
                Me.cboProductCode.DisplayMember = "Name"
                Dim dt As DataTable
                dt = Customer_Product.List_Selected_Products(CType(Me.cboCustomer.SelectedValue, Guid), CType(Me.cboProductGroup.SelectedValue, Guid))
                ' With no products set up for this customer in the group, every product in the
                ' group is offered instead.
                If dt.Rows.Count = 0 Then
                    dt = Product.List(True, CType(Me.cboProductGroup.SelectedValue, Guid), False, True, True, Nothing, False, Nothing)
                End If
                Me.cboProductCode.DataSource = dt
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.frmProduct_Date_Code_Detail.cboProductGroup_SelectedValueChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboProductCode_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductCode.SelectedValueChanged
        ' Green while a product is selected, red when the list is empty or has no selection.
        If Not Me.cboProductCode.SelectedValue Is Nothing Then
            Me.imgProductCode_Left.Image = My.Resources.Resources.GreenLight_Left
            Me.imgProductCode_Right.Image = My.Resources.Resources.GreenLight_Right
        Else
            Me.imgProductCode_Left.Image = My.Resources.Resources.RedLight_Left
            Me.imgProductCode_Right.Image = My.Resources.Resources.RedLight_Right
        End If
    End Sub

    Private Sub chkAllDates_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllDates.CheckedChanged
        ' Without depot dates the pickers are not used; DateTo follows DateFrom so that the
        ' From-after-To check passes.
        If Me.chkAllDates.Checked Then Me.dtpDateTo.Value = Me.dtpDateFrom.Value
        Me.dtpDateFrom.Enabled = Not Me.chkAllDates.Checked
        Me.dtpDateTo.Enabled = Not Me.chkAllDates.Checked
    End Sub

    ''' <summary>
    ''' Saves the date code once a product is chosen, the days are in order and the depot dates are
    ''' neither reversed nor clash with another date code of the customer's product.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' No message: the save just stops with focus on the product list, whose lights are
            ' already red.
            If Me.cboProductCode.SelectedValue Is Nothing Then
                Me.cboProductCode.Focus()
                Exit Sub
            End If

            ' Equal values pass, so a code can allow exactly one life, e.g. min 5 and max 5; max 4
            ' with min 5 is refused.
            If Me.numMaxDays.Value < Me.numMinDays.Value Then
                MessageBox.Show(My.Resources.Strings.MaxDaysMinDaysError, My.Resources.Strings.Not_Saved, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim Customer As Guid = CType(Me.cboCustomer.SelectedValue, Guid)
            Dim Product As Guid = CType(Me.cboProductCode.SelectedValue, Guid)
            Dim DateFrom As DateTime? = Me.dtpDateFrom.Value
            Dim DateTo As DateTime? = Me.dtpDateTo.Value

            ' Only the date parts are compared, so From 3 May 14:00 and To 3 May 09:00 pass as 3
            ' May against 3 May. With All Depot Dates ticked this test always passes, since the
            ' box copied DateFrom into DateTo.
            If DateFrom.Value.Date > DateTo.Value.Date Then
                MessageBox.Show(My.Resources.Strings.DatesCannotOverlap, My.Resources.Strings.DatesCannotOverlap_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If Me.chkAllDates.Checked Then
                DateFrom = Nothing
                DateTo = Nothing
            End If

            ' The edited record goes in with the candidate values; nothing is written unless the
            ' data layer answers True.
            If Not DalviTra.Product_Date_Code.ValidateDates(Customer, Product, DateFrom, DateTo, Me.Product_Date_Code) Then
                MessageBox.Show(My.Resources.Strings.DatesCannotOverlapSQL, My.Resources.Strings.DatesCannotOverlap_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The record is only changed once every check has passed, so a refused save leaves it
            ' as loaded.
            Me.Product_Date_Code.Customer = Customer
            Me.Product_Date_Code.ProductGroup = CType(Me.cboProductGroup.SelectedValue, Guid)
            Me.Product_Date_Code.Product = Product
            Me.Product_Date_Code.DepotDateFrom = DateFrom
            Me.Product_Date_Code.DepotDateTo = DateTo
            Me.Product_Date_Code.MinDays = CInt(Me.numMinDays.Value)
            Me.Product_Date_Code.MaxDays = CInt(Me.numMaxDays.Value)
            Me.Product_Date_Code.LastModifiedBy = Me.CurrentUser.ID
            Me.Product_Date_Code.Save()

            ' Setting DialogResult ends the modal loop and closes the form; after an exception it
            ' stays unset and the form stays open for another try.
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.frmProduct_Date_Code_Detail.cmdSave_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Closing a modal form with Close makes ShowDialog return DialogResult.Cancel.
        Me.Close()
    End Sub
End Class
