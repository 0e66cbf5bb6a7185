' A modal dialog that creates or edits one product-label assignment. The caller passes a user and
' a Product_Label through the ShowDialog overload, and the Load handler binds the customer,
' product group, product and label combo boxes; for an existing record it then copies the record's
' fields into the controls. Selection handlers switch green and red indicator images, and a change
' of product group rebinds the product list. cmdSave_Click checks the date ranges and selections,
' writes the control values back into the same Product_Label object, stores the picture as PNG
' bytes, calls Save and sets DialogResult to OK. The form disposes itself on close.
Imports DalviTra
Imports Common_Tasks

Public Class frmProduct_Label_Details
    ''' <summary>
    ''' Set by ShowDialog. Its ID is written to LastModifiedBy on save.
    ''' </summary>
    Protected User As User
    ''' <summary>
    ''' The caller's record, edited in place. Fields are assigned before Save runs, so the caller's
    ''' object already holds the new values if Save throws.
    ''' </summary>
    Protected Product_Label As Product_Label

    ''' <summary>
    ''' Use this overload rather than the inherited ShowDialog, because Load dereferences
    ''' Product_Label. Both fields are set before MyBase.ShowDialog so that Load sees them.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As User, ByVal Product_Label_ As Product_Label) As DialogResult
        Product_Label = Product_Label_
        User = User_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmProduct_Label_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means an instance can be shown only once, so create a new form for
        ' each edit.
        Dispose()
    End Sub

    Private Sub frmProduct_Label_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            cboCustomer.DataSource = Customer.List(True, Nothing)
            ' A "NONE" row with Guid.Empty as its ID is put at position 0, so choosing no customer
            ' saves Guid.Empty. Name is set after InsertAt; the row is already in the table, so
            ' the value still appears in the list.
            Dim newRow = DirectCast(cboCustomer.DataSource, DataTable).NewRow
            newRow("ID") = Guid.Empty
            DirectCast(cboCustomer.DataSource, DataTable).Rows.InsertAt(newRow, 0)
            newRow("Name") = "NONE"
            cboCustomer.DisplayColumns = "Name"
            cboCustomer.ValueMember = "ID"

            ' The record's current group is passed in, so the list is built with that group in
            ' mind.
            cboProductGroup.DataSource = Product_Group.ProductGroups(Nothing, False, Product_Label.ProductGroup, True)
            cboProductGroup.DisplayColumns = "Name"
            cboProductGroup.ValueMember = "ID"

            If Product_Label.Product <> Guid.Empty Then
                ' The product list uses whatever group cboProductGroup selected right after
                ' binding. If that value is Nothing, ToString throws and the Catch below reports
                ' it. An existing product is passed as the last argument; a new record passes True
                ' in the seventh position instead.
                cboProduct.DataSource = Product.List(True, New Guid(cboProductGroup.SelectedValue.ToString), False, True, True, Nothing, Nothing, Product_Label.Product)
            Else
                cboProduct.DataSource = Product.List(True, New Guid(cboProductGroup.SelectedValue.ToString), False, True, True, Nothing, True, Nothing)
            End If
            cboProduct.DisplayColumns = "Name"
            cboProduct.ValueMember = "ID"

            cboLabel.DataSource = Product_Packaging.List(True, True, Guid.Empty)
            cboLabel.DisplayColumns = "Product"
            cboLabel.ValueMember = "ID"

            ' Guid.Empty as ID marks a new record, so the controls keep their designer defaults.
            If Product_Label.ID = Guid.Empty Then
                lblLabel.Text = "NEW ASSIGNMENT"
            Else
                Dim Label As New Product_Packaging(New Guid(cboLabel.SelectedValue.ToString))
                lblLabel.Text = "EDIT ASSIGNMENT"
                If Product_Label.Image IsNot Nothing Then
                    ' The bytes are decoded through a MemoryStream that stays open, because an
                    ' Image made by FromStream needs its stream for as long as it lives.
                    imgLabel.Image = Image.FromStream(New IO.MemoryStream(Product_Label.Image))
                End If
                cboLabel.SelectedValue = Product_Label.LabelName
                txtBarCode.Text = Product_Label.BarCode
                cboCustomer.SelectedValue = Product_Label.Customer
                ' Setting the group runs cboProductGroup_SelectedValueChanged, which rebinds
                ' cboProduct. That is why the product is selected after this line and again at the
                ' end of the block.
                cboProductGroup.SelectedValue = Product_Label.ProductGroup
                cboProduct.SelectedValue = Product_Label.Product
                dtpUseFrom.Value = Product_Label.UseFrom
                dtpUseTo.Value = Product_Label.UseTo
                chkEnabled.Checked = Product_Label.Enabled
                numDefaultPPlus.Value = Product_Label.StandardPPlus
                dtpTempPPlusFrom.Value = Product_Label.TempPPlusFrom
                dtpTempPPlusTo.Value = Product_Label.TempPPlusTo
                numTempPPlus.Value = Product_Label.TempPPlus
                ' A change of this check box runs chkPPlusRequired_CheckedChanged. That handler
                ' sets numDefaultPPlus to 1 or 0 and, when unchecked, clears chkUseTempPPlus.
                chkPPlusRequired.Checked = Product_Label.PPlusRequired

                ' A TempPPlus above zero is the only stored sign that a temporary value is in use.
                ' cmdSave stores 0 when the option is off, so this test matches what was saved.
                If Product_Label.TempPPlus > 0 Then
                    grpTempPLus.Enabled = True
                    chkUseTempPPlus.Checked = True
                Else
                    grpTempPLus.Enabled = False
                    chkUseTempPPlus.Checked = False
                End If

                If Product_Label.PPlusRequired Then
                    grpPPlus.Enabled = True
                Else
                    grpPPlus.Enabled = False
                End If
                ' Here just in case
                cboProduct.SelectedValue = Product_Label.Product
            End If
        Catch ex As Exception
            ' Every handler follows this pattern: the message box is captioned with the handler's
            ' full name, and the logger gets frmProduct_Labels.CurrentUser, not the User field.
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Label_Details.frmProduct_Label_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmProduct_Labels.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboProductGroup_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedValueChanged
        Try
            If cboProductGroup.SelectedValue IsNot Nothing Then
                ' Only a Guid counts as a real selection. Any other non-null value leaves every
                ' indicator and the product list as they are.
                If cboProductGroup.SelectedValue.GetType Is GetType(Guid) Then
                    imgProduct_Group_Left.Image = My.Resources.GreenLight_Left
                    imgProduct_Group_Right.Image = My.Resources.GreenLight_Right
                    If Product_Label.Product <> Guid.Empty Then
                        cboProduct.DataSource = Product.List(True, New Guid(cboProductGroup.SelectedValue.ToString), False, True, True, Nothing, Nothing, Product_Label.Product)
                    Else
                        cboProduct.DataSource = Product.List(True, New Guid(cboProductGroup.SelectedValue.ToString), False, True, True, Nothing, True, Nothing)
                    End If
                    cboProduct.DisplayColumns = "Name"
                    cboProduct.ValueMember = "ID"

                    ' After the product list is rebound, the product indicator shows whether the
                    ' new list gave a selection.
                    If cboProduct.SelectedValue IsNot Nothing Then
                        imgProduct_left.Image = My.Resources.GreenLight_Left
                        imgProduct_Right.Image = My.Resources.GreenLight_Right
                    Else
                        imgProduct_left.Image = My.Resources.RedLight_Left
                        imgProduct_Right.Image = My.Resources.RedLight_Right
                    End If

                End If
            Else
                imgProduct_Group_Left.Image = My.Resources.RedLight_Left
                imgProduct_Group_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Label_Details.cboProductGroup_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmProduct_Labels.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboProduct_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProduct.SelectedValueChanged
        Try
            ' Nothing leaves the indicator as it is. A Guid turns it green, and any other value
            ' turns it red.
            If cboProduct.SelectedValue IsNot Nothing Then
                If cboProduct.SelectedValue.GetType Is GetType(Guid) Then
                    imgProduct_left.Image = My.Resources.GreenLight_Left
                    imgProduct_Right.Image = My.Resources.GreenLight_Right
                Else
                    imgProduct_left.Image = My.Resources.RedLight_Left
                    imgProduct_Right.Image = My.Resources.RedLight_Right
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Label_Details.cboProduct_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmProduct_Labels.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboCustomer_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboCustomer.SelectedValueChanged
        Try
            If cboCustomer.SelectedValue IsNot Nothing Then
                If cboCustomer.SelectedValue.GetType Is GetType(Guid) Then
                    imgCustomer_Left.Image = My.Resources.GreenLight_Left
                    imgCustomer_Right.Image = My.Resources.GreenLight_Right
                Else
                    imgCustomer_Left.Image = My.Resources.RedLight_Left
                    imgCustomer_Right.Image = My.Resources.RedLight_Right
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Label_Details.cboCustomer_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmProduct_Labels.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' Each failed check shows a message and exits before any field of Product_Label is
            ' written, so the record stays unchanged. Example: Temp From on day 5 and Temp To on
            ' day 4 is rejected; both on day 5 passes.
            If chkUseTempPPlus.Checked Then
                If dtpTempPPlusTo.Value.Date < dtpTempPPlusFrom.Value.Date Then
                    MessageBox.Show("(Temp P+ To Date) must not be before (Temp P+ From Date)", "Invalid Date Range", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            If chkUseTempPPlus.Checked Then
                ' This compares dates only, like the .Date check above, so the time of day is
                ' ignored.
                If dtpTempPPlusFrom.Value.Date < dtpUseFrom.Value.Date Then
                    MessageBox.Show("The Temp P+ From Date must not be before the label Use From Date", "Invalid Date Range", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            If chkUseTempPPlus.Checked Then
                ' This also compares dates only, so equal dates pass whatever the time part.
                If dtpTempPPlusTo.Value.Date > dtpUseTo.Value.Date Then
                    MessageBox.Show("The Temp P+ To Date must not be after the label Use To Date", "Invalid Date Range", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            ' A missing label, customer or product exits without any message.
            If cboLabel.SelectedValue Is Nothing Then Exit Sub
            If cboCustomer.SelectedValue Is Nothing Then Exit Sub
            If cboProduct.SelectedValue Is Nothing Then Exit Sub
            ' The enabled state of grpTempPLus stands in for the temp option here. With the group
            ' enabled, a temp value of 0 is rejected.
            If grpTempPLus.Enabled And numTempPPlus.Value = 0 Then
                MessageBox.Show("Value of Temp P+ must be greater than zero", "Invalid P+", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If dtpUseTo.Value.Date < dtpUseFrom.Value.Date Then
                MessageBox.Show("The use to date must not be before the use from date", "Invalid Date Range", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' The label is loaded only to read its Type. A label whose Type is Guid.Empty cannot
            ' be assigned.
            Dim Label As New Product_Packaging(New Guid(cboLabel.SelectedValue.ToString))
            If Label.Type = Guid.Empty Then ' Check to see if the Label has a type 
                MessageBox.Show(My.Resources.Strings.NoLabelTypeBody, My.Resources.Strings.NoLabelTypeCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Product_Label.BarCode = txtBarCode.Text
            Product_Label.Customer = New Guid(cboCustomer.SelectedValue.ToString)
            Product_Label.Enabled = chkEnabled.Checked
            Product_Label.LabelType = Label.Type
            Product_Label.LastModifiedBy = User.ID
            Product_Label.ProductGroup = New Guid(cboProductGroup.SelectedValue.ToString)
            Product_Label.Product = New Guid(cboProduct.SelectedValue.ToString)
            Product_Label.UseFrom = dtpUseFrom.Value
            Product_Label.UseTo = dtpUseTo.Value
            ' CInt rounds a Decimal half to even, so 2.5 is stored as 2 and 3.5 as 4.
            Product_Label.StandardPPlus = CInt(numDefaultPPlus.Value)
            Product_Label.TempPPlus = CInt(numTempPPlus.Value)
            Product_Label.TempPPlusFrom = dtpTempPPlusFrom.Value
            Product_Label.TempPPlusTo = dtpTempPPlusTo.Value
            Product_Label.PPlusRequired = chkPPlusRequired.Checked

            ' LabelName holds the label's ID, which Load puts back into cboLabel.SelectedValue.
            Product_Label.LabelName = Label.ID
            If imgLabel.Image IsNot Nothing Then
                Dim s As New IO.MemoryStream()
                ' The picture is always encoded as PNG, so a loaded JPEG or GIF is stored as PNG
                ' bytes.
                imgLabel.Image.Save(s, Imaging.ImageFormat.Png)
                Product_Label.Image = s.ToArray()
            Else
                Product_Label.Image = Nothing
            End If
            Product_Label.Save()
            ' Setting DialogResult closes the modal form, which in turn runs the FormClosed
            ' handler and its Dispose. ShowDialog then returns OK to the caller.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Label_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmProduct_Labels.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdLoadPicture_Click(sender As Object, e As EventArgs) Handles cmdLoadPicture.Click
        Try
            Dim OFD As New OpenFileDialog
            OFD.Multiselect = False
            OFD.Filter = "Image Files(jpg, jpeg, png, gif)|*.jpg;*.jpeg;*.png;*.gif"

            If OFD.ShowDialog() = DialogResult.OK Then
                If IO.File.Exists(OFD.FileName) Then
                    Dim OldImage As Image = imgLabel.Image
                    ' Image.FromFile keeps the file locked while the image exists. The old image
                    ' is disposed only after it is replaced, so the PictureBox never shows a
                    ' disposed image.
                    imgLabel.Image = Image.FromFile(OFD.FileName)
                    If OldImage IsNot Nothing Then OldImage.Dispose()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Label_Details.cmdLoadPicture_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmProduct_Labels.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdClear_Click(sender As Object, e As EventArgs) Handles cmdClear.Click
        Try
            ' Same order as loading: detach first, then dispose. A later save stores Nothing for
            ' the image.
            Dim OldImage As Image = imgLabel.Image
            imgLabel.Image = Nothing
            If OldImage IsNot Nothing Then OldImage.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Label_Details.cmdClear_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmProduct_Labels.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboLabel_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboLabel.SelectedValueChanged
        Try
            If cboLabel.SelectedValue IsNot Nothing Then
                If cboLabel.SelectedValue.GetType Is GetType(Guid) Then
                    imgLabel_Name_Left.Image = My.Resources.GreenLight_Left
                    imgLabel_Name_Right.Image = My.Resources.GreenLight_Right
                Else
                    imgLabel_Name_Left.Image = My.Resources.RedLight_Left
                    imgLabel_Name_Right.Image = My.Resources.RedLight_Right
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Label_Details.cboLabel_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmProduct_Labels.CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkUseTempPPlus_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseTempPPlus.CheckedChanged
        Try
            If chkUseTempPPlus.Checked Then
                grpTempPLus.Enabled = True
            Else
                grpTempPLus.Enabled = False
                ' Zeroing the value makes a save store TempPPlus 0, which Load reads as no
                ' temporary value.
                numTempPPlus.Value = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Label_Details.cboLabel_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmProduct_Labels.CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkPPlusRequired_CheckedChanged(sender As Object, e As EventArgs) Handles chkPPlusRequired.CheckedChanged
        Try
            If chkPPlusRequired.Checked Then
                grpPPlus.Enabled = True
                ' Checking sets the default to 1. Unchecking sets it to 0 and clears
                ' chkUseTempPPlus, whose own handler then zeroes numTempPPlus. Example: unchecking
                ' with a temp value of 3 leaves both values at 0.
                numDefaultPPlus.Value = 1
            Else
                grpPPlus.Enabled = False
                chkUseTempPPlus.Checked = False
                numDefaultPPlus.Value = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Label_Details.chkPPlusRequired_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmProduct_Labels.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCaptureImage_Click(sender As Object, e As EventArgs) Handles cmdCaptureImage.Click
        Try
            Using C As New frmCameraCapture()
                ' The capture form receives imgLabel itself, so it can set the picture directly.
                ' Using disposes the capture form afterwards.
                C.ShowDialog(imgLabel)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Label_Details.cmdCaptureImage_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmProduct_Labels.CurrentUser, ex)
        End Try
    End Sub
End Class
