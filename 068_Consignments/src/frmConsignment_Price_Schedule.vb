''' <summary>
''' Lets a user create or edit one consignment price schedule, which is a unit price for a
''' supplier's product, either over a date range or, with no dates, as the default price. ShowDialog
''' stores the user and the schedule before the form loads. Load then binds the supplier and product
''' group lists and either unlocks the pickers for a new schedule or fills them from the saved one
''' and locks them. Choosing a product group rebinds the product list, and the two lights beside it
''' go green while a product is selected. Save checks date order and overlap through
''' ValidateDatesDoNotOverlap, copies the form into the schedule, saves it and returns OK.
''' </summary>
Public Class frmConsignment_Price_Schedule

    Public Sub New()
        InitializeComponent()
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

#Region " Public Interface "

    ''' <summary>
    ''' Both properties are set before the base call because Load reads the schedule's ID and logs
    ''' with the user as soon as the form appears.
    ''' </summary>
    Shadows Public Function ShowDialog(User As DalviTra.User, Consignment_Price_Schedule_ As DalviTra.Consignment_Price_Schedule) As DialogResult
        Me.CurrentUser = User
        Me.Consignment_Price_Schedule = Consignment_Price_Schedule_
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Sets only the user, so the schedule property keeps whatever it held before.
    ''' </summary>
    Shadows Sub Show(User As DalviTra.User)
        Me.CurrentUser = User
        MyBase.Show()
    End Sub

#End Region

#Region " Local Properties "

    Public Property CurrentUser As DalviTra.User
    Public Property Consignment_Price_Schedule As DalviTra.Consignment_Price_Schedule

#End Region

#Region " Form Events "

    Private Sub frmConsignment_Price_Schedule_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            'Supplier
            Me.cboSupplier.ValueMember = "ID"
            Me.cboSupplier.DisplayMember = "Name"
            Dim dtSupplier As DataTable = DalviTra.Supplier.List(True, True, False, Nothing, False)
            Me.cboSupplier.DataSource = dtSupplier

            'POP Product Group
            Me.cboProductGroup.ValueMember = "ID"
            Me.cboProductGroup.DisplayMember = "Name"
            Dim dtProductGroup As DataTable = DalviTra.Product_Group.ProductGroups(True, False, Nothing, True)
            Me.cboProductGroup.DataSource = dtProductGroup

            'Product
            AddHandler cboSupplier.SelectedValueChanged, AddressOf cboProductGroup_SelectedValueChanged

            ' An ID equal to its type's default marks an unsaved schedule, and the pickers stay
            ' editable. A saved schedule shows supplier, group and product read-only.
            If Me.Consignment_Price_Schedule.ID = Nothing Then
                Me.lblConsignmentPriceSchedule.Text = "NEW CONSIGNMENT PRICE SCHEDULE"
                Me.cboSupplier.Enabled = True
                Me.cboProductGroup.Enabled = True
                Me.cboProductCode.Enabled = True

            Else

                Me.lblConsignmentPriceSchedule.Text = "EXISTING CONSIGNMENT PRICE SCHEDULE"
                LoadDetails()

                Me.cboSupplier.Enabled = False
                Me.cboProductGroup.Enabled = False
                Me.cboProductCode.Enabled = False

            End If

        Catch ex As Exception
            ' A failure here, including one inside LoadDetails, is shown and logged, and the form
            ' still opens.
            Interfaces.ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule.Load", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmConsignment_Price_Schedule_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub cboProductGroup_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedValueChanged

        Try

            ' The lights are set red before the product list is rebound. If the new binding leaves
            ' a product selected, the product handler then turns them green.
            If Me.cboProductGroup.SelectedValue IsNot Nothing Then
                'PictureBox RED
                imgProductCode_Left.Image = My.Resources.RedLight_Left
                imgProductCode_Right.Image = My.Resources.RedLight_Right

                Me.cboProductCode.ValueMember = "ID"
                Me.cboProductCode.DisplayMember = "Name"
                Dim dtProduct As DataTable = DalviTra.Product.List(True, Me.cboProductGroup.SelectedValue, True, False, True, Nothing, False, Nothing)
                Me.cboProductCode.DataSource = dtProduct
            End If


        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule.cboProductGroup_SelectedValueChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Green means a product is selected. Red means the list has no selection.
    ''' </summary>
    Private Sub cboProductCode_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductCode.SelectedValueChanged

        Try
            If cboProductCode.SelectedValue IsNot Nothing Then
                'PictureBox GREEN
                imgProductCode_Left.Image = My.Resources.GreenLight_Left
                imgProductCode_Right.Image = My.Resources.GreenLight_Right
            Else
                imgProductCode_Left.Image = My.Resources.RedLight_Left
                imgProductCode_Right.Image = My.Resources.RedLight_Right
            End If

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule.cboProductGroup_SelectedValueChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Puts the saved schedule on the form; a schedule without dates is the default price.
    ''' </summary>
    Private Sub LoadDetails()
        ' Order matters because setting the supplier and then the group each raise the group
        ' handler, which rebinds the product list. The product must therefore be set last, or its
        ' selection would be replaced.
        Me.cboSupplier.SelectedValue = Me.Consignment_Price_Schedule.Supplier
        Me.cboProductGroup.SelectedValue = Me.Consignment_Price_Schedule.Product_Group
        Me.cboProductCode.SelectedValue = Me.Consignment_Price_Schedule.Product
        ' NumericUpDown throws if the price lies outside its Minimum and Maximum, and Load's catch
        ' then reports it.
        Me.numUnitPrice.Value = Me.Consignment_Price_Schedule.UnitPrice
        If Me.Consignment_Price_Schedule.DateFrom.HasValue Then
            Me.dtpDateFrom.Value = Me.Consignment_Price_Schedule.DateFrom.Value
            If Me.Consignment_Price_Schedule.DateTo.HasValue Then Me.dtpDateTo.Value = Me.Consignment_Price_Schedule.DateTo.Value
        Else
            ' Checking the box raises chkDefaultPrice_CheckedChanged, which disables both date
            ' pickers.
            Me.chkDefaultPrice.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the schedule once a product is chosen and its dates are in order and clash with no
    ''' other schedule of the supplier and product; a default price is saved without dates.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs)
        Try
            ' With no supplier or product chosen, Save returns without a message.
            If Me.cboSupplier.SelectedValue Is Nothing OrElse Me.cboProductCode.SelectedValue Is Nothing Then Exit Sub

            Dim Supplier As Guid = CType(Me.cboSupplier.SelectedValue, Guid)
            Dim Product As Guid = CType(Me.cboProductCode.SelectedValue, Guid)
            ' The pickers' values are passed even for a default price, and the function swaps them
            ' for Nothing before the overlap check.
            If Not ValidateDatesDoNotOverlap(Me.dtpDateFrom.Value, Me.dtpDateTo.Value, Supplier, Product) Then Exit Sub

            With Me.Consignment_Price_Schedule
                .Supplier = Supplier
                .Product_Group = CType(Me.cboProductGroup.SelectedValue, Guid)
                .Product = Product
                ' CType(Nothing, Date?) makes the If operator yield Date?, so a default price
                ' stores null. A bare Nothing would be typed as Date and give Date.MinValue.
                .DateFrom = If(Me.chkDefaultPrice.Checked, CType(Nothing, Date?), Me.dtpDateFrom.Value)
                .DateTo = If(Me.chkDefaultPrice.Checked, CType(Nothing, Date?), Me.dtpDateTo.Value)
                .UnitPrice = Me.numUnitPrice.Value
                .LastModifiedBy = Me.CurrentUser.ID
                .Save()
            End With

            ' Setting DialogResult closes the modal dialog, and FormClosed then disposes it.
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule.cmdSave_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        MyBase.Dispose()
    End Sub

    Private Function ValidateDatesDoNotOverlap(DateFrom As Date?, DateTo As Date?, Supplier As Guid, Product As Guid) As Boolean

        Dim pass As Boolean = True

        Try

            ' Only calendar days are compared. From day 10 at 16:00 and To day 10 at 09:00 pass,
            ' while From day 10 and To day 5 fail. Both checks always run, so the user can see two
            ' messages, and pass stays False once either fails.
            If DateFrom.Value.Date > DateTo.Value.Date Then
                MessageBox.Show(My.Resources.Strings.DatesCannotOverlap, My.Resources.Strings.DatesCannotOverlap_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                pass = False
            End If


            ' For a default price the library check receives null dates. The disabled pickers
            ' still pass the order check above because the checkbox handler copies From into To.
            If chkDefaultPrice.Checked = True Then
                DateFrom = Nothing
                DateTo = Nothing
            End If

            If DalviTra.Consignment_Price_Schedule.ValidateDates(Supplier, Product, DateFrom, DateTo, Me.Consignment_Price_Schedule) = False Then
                MessageBox.Show(My.Resources.Strings.DatesCannotOverlapSQL, My.Resources.Strings.DatesCannotOverlap_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                pass = False
            End If

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule.ValidateDatesDoNotOverlap", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
            ' An exception counts as a failed check, so Save stops without saving.
            pass = False
        End Try

        Return pass

    End Function

    Private Sub chkDefaultPrice_CheckedChanged(sender As Object, e As EventArgs) Handles chkDefaultPrice.CheckedChanged

        Try

            If chkDefaultPrice.Checked = True Then
                ' Copying From into To keeps the disabled pickers in order.
                ' ValidateDatesDoNotOverlap's day comparison then passes for a default price.
                Me.dtpDateTo.Value = Me.dtpDateFrom.Value
                dtpDateFrom.Enabled = False
                dtpDateTo.Enabled = False
            Else
                dtpDateFrom.Enabled = True
                dtpDateTo.Enabled = True
            End If

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule.chkDefaultPrice_CheckedChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

End Class
