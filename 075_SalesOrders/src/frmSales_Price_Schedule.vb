' Edits one sales price schedule: the unit price of a product for a customer, either over a date
' range or as a default price with no dates. A caller opens the form through the ShowDialog
' overload, which hands over the user and the schedule object. Load reads that object to choose
' its mode, and save writes the controls back into it. Load fills the customer and product group
' lists. Picking a customer or group refills the product list, and the lights beside it turn green
' once a product is chosen. Save checks the dates locally and against stored schedules before
' copying the controls into the schedule and saving it.
Imports DalviTra

Public Class frmSales_Price_Schedule
    Property CurrentUser As User
    Property Sales_Price_Schedule As DalviTra.Sales_Price_Schedule
    ''' <summary>
    ''' Sets both properties before the form loads, because Load reads the schedule's ID to decide
    ''' between new and existing mode.
    ''' </summary>
    Overloads Function ShowDialog(User As User, Sales_Price_Schedule_ As DalviTra.Sales_Price_Schedule) As DialogResult
        Me.CurrentUser = User
        Me.Sales_Price_Schedule = Sales_Price_Schedule_
        Return MyBase.ShowDialog()
    End Function
    ''' <summary>
    ''' Sets only the user, unlike the ShowDialog overload, which also assigns the schedule.
    ''' </summary>
    Overloads Sub Show(User As User)
        Me.CurrentUser = User
        MyBase.Show()
    End Sub
    Private Sub frmSales_Price_Schedule_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.cboCustomer.ValueMember = "ID"
            Me.cboCustomer.DisplayMember = "Name"
            Dim customerDt As DataTable
            customerDt = Customer.List(True, Nothing)
            Me.cboCustomer.DataSource = customerDt

            Me.cboProductGroup.ValueMember = "ID"
            Me.cboProductGroup.DisplayMember = "Name"
            Dim productGroupDt As DataTable = Product_Group.ProductGroups(True, False, Nothing, True)
            Me.cboProductGroup.DataSource = productGroupDt

            ' Wired after both lists are bound, so a change of customer also refills the product
            ' list with that customer's products. The group list reaches the same handler through
            ' its Handles clause, so binding it above can already fill the products.
            AddHandler cboCustomer.SelectedValueChanged, AddressOf Me.cboProductGroup_SelectedValueChanged

            ' An empty ID marks a schedule not yet saved. An existing one is shown with customer,
            ' group and product locked, so editing changes only its dates and price.
            If Me.Sales_Price_Schedule.ID = Guid.Empty Then
                Me.lblSalesPriceSchedule.Text = "NEW SALES PRICE SCHEDULE"
                Me.cboCustomer.Enabled = True
                Me.cboProductGroup.Enabled = True
                Me.cboProductCode.Enabled = True
            Else
                Me.lblSalesPriceSchedule.Text = "EXISTING SALES PRICE SCHEDULE"
                Me.LoadDetails()
                Me.cboCustomer.Enabled = False
                Me.cboProductGroup.Enabled = False
                Me.cboProductCode.Enabled = False
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule.Load", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub frmSales_Price_Schedule_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub
    Private Sub cboProductGroup_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProductGroup.SelectedValueChanged
        Try
            ' The lights go red before the product list is rebound. Binding then turns them green
            ' again if the new list has a selection.
            If Not Me.cboProductGroup.SelectedValue Is Nothing Then
                Me.imgProductCode_Left.Image = My.Resources.Resources.RedLight_Left
                Me.imgProductCode_Right.Image = My.Resources.Resources.RedLight_Right
                Me.cboProductCode.ValueMember = "ID"
                Me.cboProductCode.DisplayMember = "Name"
                Dim dt As DataTable
                ' Products linked to this customer within the group come first. Only when there
                ' are none does the list fall back to every product of the group.
                dt = Customer_Product.List_Selected_Products(CType(Me.cboCustomer.SelectedValue, Guid), CType(Me.cboProductGroup.SelectedValue, Guid))
                If dt.Rows.Count = 0 Then
                    dt = Product.List(True, CType(Me.cboProductGroup.SelectedValue, Guid), False, True, True, Nothing, False, Nothing)
                End If
                Me.cboProductCode.DataSource = dt
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule.cboProductGroup_SelectedIndexChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cboProductCode_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductCode.SelectedValueChanged
        Try
            ' A null selection, such as after binding an empty list, shows red.
            If Not Me.cboProductCode.SelectedValue Is Nothing Then
                Me.imgProductCode_Left.Image = My.Resources.Resources.GreenLight_Left
                Me.imgProductCode_Right.Image = My.Resources.Resources.GreenLight_Right
            Else
                Me.imgProductCode_Left.Image = My.Resources.Resources.RedLight_Left
                Me.imgProductCode_Right.Image = My.Resources.Resources.RedLight_Right
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule.cboProductCode_SelectedValueChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Function ValidateDatesDoNotOverlap(DateFrom As DateTime?, DateTo As DateTime?, Customer As Guid, Product As Guid) As Boolean
        Dim out As Boolean = True
        Try
            ' Only the date parts are compared, so 10 March 17:00 to 10 March 09:00 passes. A
            ' reversed range sets the result false but still runs the stored-schedule check, so
            ' both messages can appear.
            If DateFrom.Value.Date > DateTo.Value.Date Then
                MessageBox.Show(My.Resources.Strings.DatesCannotOverlap, My.Resources.Strings.DatesCannotOverlap_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                out = False
            End If

            ' A default price is checked with no dates at all, matching what cmdSave_Click stores
            ' for it.
            If Me.chkDefaultPrice.Checked = True Then
                DateFrom = Nothing
                DateTo = Nothing
            End If

            ' Checks stored schedules for the same customer and product, with the schedule being
            ' edited passed along.
            If Not DalviTra.Sales_Price_Schedule.ValidateDates(Customer, Product, DateFrom, DateTo, Me.Sales_Price_Schedule) = True Then
                MessageBox.Show(My.Resources.Strings.DatesCannotOverlapSQL, My.Resources.Strings.DatesCannotOverlap_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                out = False
            End If

        Catch ex As Exception
            ' Any failure counts as invalid, so cmdSave_Click saves nothing.
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule.ValidateDatesDoNotOverlap", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
            out = False
        End Try
        Return out
    End Function
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Closes without writing any control value back to the schedule.
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Shows the stored schedule: customer and group first (each reloads the products), then the
    ''' product, its dates (none for a default price) and unit price.
    ''' </summary>
    Private Sub LoadDetails()
        Me.cboCustomer.SelectedValue = Me.Sales_Price_Schedule.Customer
        Me.cboProductGroup.SelectedValue = Me.Sales_Price_Schedule.Product_Group
        Me.cboProductCode.SelectedValue = Me.Sales_Price_Schedule.Product
        If Me.Sales_Price_Schedule.DateFrom.HasValue Then
            Me.dtpDateFrom.Value = Me.Sales_Price_Schedule.DateFrom.Value
            ' DateTo is reduced to its date while DateFrom keeps its time of day.
            Me.dtpDateTo.Value = Me.Sales_Price_Schedule.DateTo.Value.Date
        Else
            ' Checking the box runs chkDefaultPrice_CheckedChanged, which copies DateFrom into
            ' DateTo and disables both pickers.
            Me.chkDefaultPrice.Checked = True
        End If
        Me.numUnitPrice.Value = Me.Sales_Price_Schedule.UnitPrice
    End Sub
    ''' <summary>
    ''' Saves the schedule once a product is chosen and its dates neither run backwards nor clash
    ''' with another schedule of the customer's product; a default price is saved without dates.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' Without a product, nothing is validated or saved, and focus moves to the product
            ' list instead.
            If Me.cboProductCode.SelectedValue Is Nothing Then
                Me.cboProductCode.Focus()
                Exit Sub
            End If
            Dim Customer As Guid = CType(Me.cboCustomer.SelectedValue, Guid)
            Dim Product As Guid = CType(Me.cboProductCode.SelectedValue, Guid)
            ' The pickers are read even for a default price. They are equal then, because checking
            ' the box copied DateFrom into DateTo.
            If Me.ValidateDatesDoNotOverlap(Me.dtpDateFrom.Value, Me.dtpDateTo.Value, Customer, Product) Then
                Me.Sales_Price_Schedule.Customer = Customer
                Me.Sales_Price_Schedule.Product_Group = CType(Me.cboProductGroup.SelectedValue, Guid)
                Me.Sales_Price_Schedule.Product = Product
                If Me.chkDefaultPrice.Checked Then
                    Me.Sales_Price_Schedule.DateFrom = Nothing
                    Me.Sales_Price_Schedule.DateTo = Nothing
                Else
                    Me.Sales_Price_Schedule.DateFrom = Me.dtpDateFrom.Value
                    Me.Sales_Price_Schedule.DateTo = Me.dtpDateTo.Value
                End If
                Me.Sales_Price_Schedule.UnitPrice = Me.numUnitPrice.Value
                Me.Sales_Price_Schedule.LastModifiedBy = Me.CurrentUser.ID
                Me.Sales_Price_Schedule.Save()
                ' Setting the result closes the modal dialog and tells the caller the schedule was
                ' saved. When validation fails, the form stays open for correction.
                Me.DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule.cmdSave_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkDefaultPrice_CheckedChanged(sender As Object, e As EventArgs) Handles chkDefaultPrice.CheckedChanged
        Try
            If Me.chkDefaultPrice.Checked = True Then
                ' Copying DateFrom into DateTo keeps the disabled range from running backwards, so
                ' the ordering check in ValidateDatesDoNotOverlap passes for a default price.
                Me.dtpDateTo.Value = Me.dtpDateFrom.Value
                Me.dtpDateFrom.Enabled = False
                Me.dtpDateTo.Enabled = False
            Else
                ' Unchecking keeps the copied DateTo, so the re-enabled range starts as a single
                ' day.
                Me.dtpDateFrom.Enabled = True
                Me.dtpDateTo.Enabled = True
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule.chkDefaultPrice_CheckedChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
