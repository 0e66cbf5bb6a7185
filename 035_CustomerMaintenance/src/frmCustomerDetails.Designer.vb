<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerDetails
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerDetails))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.numRollingDays = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtSupplierCode = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPackerCode = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.imgName_Right = New System.Windows.Forms.PictureBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.imgProductCode_Right = New System.Windows.Forms.PictureBox()
        Me.imgProductCode_Left = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDepotCode = New System.Windows.Forms.TextBox()
        Me.taCustomer = New System.Windows.Forms.TabControl()
        Me.tabPageContacts = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAccountsContact = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAccountsEmail = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtMainContact = New System.Windows.Forms.TextBox()
        Me.tabPageAddress = New System.Windows.Forms.TabPage()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.txtCounty = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtAddressLine2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtAddressLine1 = New System.Windows.Forms.TextBox()
        Me.tabAccounting = New System.Windows.Forms.TabPage()
        Me.cboSales_Invoice_Frequency = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtExternalAccountingCode = New System.Windows.Forms.TextBox()
        Me.tabEdi = New System.Windows.Forms.TabPage()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtEDICompanyGLN = New System.Windows.Forms.TextBox()
        Me.txtEDICompanyCode = New System.Windows.Forms.TextBox()
        Me.tabDates = New System.Windows.Forms.TabPage()
        Me.grpDates = New System.Windows.Forms.GroupBox()
        Me.optJulian = New System.Windows.Forms.RadioButton()
        Me.optBestBefore = New System.Windows.Forms.RadioButton()
        Me.optDisplayUntil = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkLabelRoomHideHarvestDate = New System.Windows.Forms.CheckBox()
        Me.chkLabelRoomHidePackedDate = New System.Windows.Forms.CheckBox()
        Me.tabPalletLabel = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtPalletLabel = New System.Windows.Forms.TextBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdProducts = New System.Windows.Forms.Button()
        Me.cmdDepots = New System.Windows.Forms.Button()
        Me.chk_Sales_Invoicing_By_Depot = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numRollingDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductCode_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductCode_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.taCustomer.SuspendLayout()
        Me.tabPageContacts.SuspendLayout()
        Me.tabPageAddress.SuspendLayout()
        Me.tabAccounting.SuspendLayout()
        Me.tabEdi.SuspendLayout()
        Me.tabDates.SuspendLayout()
        Me.grpDates.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabPalletLabel.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.numRollingDays)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txtSupplierCode)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtPackerCode)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.chkEnabled)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.imgName_Right)
        Me.GroupBox1.Controls.Add(Me.imgName_Left)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.imgProductCode_Right)
        Me.GroupBox1.Controls.Add(Me.imgProductCode_Left)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtDepotCode)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 141)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(407, 164)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Customer"
        '
        'numRollingDays
        '
        Me.numRollingDays.Location = New System.Drawing.Point(93, 124)
        Me.numRollingDays.Name = "numRollingDays"
        Me.numRollingDays.Size = New System.Drawing.Size(100, 20)
        Me.numRollingDays.TabIndex = 15
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(18, 126)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(66, 13)
        Me.Label19.TabIndex = 14
        Me.Label19.Text = "Rolling Days"
        '
        'txtSupplierCode
        '
        Me.txtSupplierCode.Location = New System.Drawing.Point(280, 96)
        Me.txtSupplierCode.MaxLength = 50
        Me.txtSupplierCode.Name = "txtSupplierCode"
        Me.txtSupplierCode.Size = New System.Drawing.Size(100, 20)
        Me.txtSupplierCode.TabIndex = 13
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(205, 99)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(73, 13)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Supplier Code"
        '
        'txtPackerCode
        '
        Me.txtPackerCode.Location = New System.Drawing.Point(93, 96)
        Me.txtPackerCode.MaxLength = 50
        Me.txtPackerCode.Name = "txtPackerCode"
        Me.txtPackerCode.Size = New System.Drawing.Size(100, 20)
        Me.txtPackerCode.TabIndex = 11
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(18, 99)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 13)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Packer Code"
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(93, 74)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(112, 17)
        Me.chkEnabled.TabIndex = 2
        Me.chkEnabled.Text = "Customer Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Customer"
        '
        'imgName_Right
        '
        Me.imgName_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgName_Right.Location = New System.Drawing.Point(370, 43)
        Me.imgName_Right.Name = "imgName_Right"
        Me.imgName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Right.TabIndex = 6
        Me.imgName_Right.TabStop = False
        '
        'imgName_Left
        '
        Me.imgName_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgName_Left.Location = New System.Drawing.Point(93, 43)
        Me.imgName_Left.Name = "imgName_Left"
        Me.imgName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Left.TabIndex = 5
        Me.imgName_Left.TabStop = False
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(103, 43)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(267, 20)
        Me.txtName.TabIndex = 1
        '
        'imgProductCode_Right
        '
        Me.imgProductCode_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgProductCode_Right.Location = New System.Drawing.Point(187, 17)
        Me.imgProductCode_Right.Name = "imgProductCode_Right"
        Me.imgProductCode_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgProductCode_Right.TabIndex = 3
        Me.imgProductCode_Right.TabStop = False
        '
        'imgProductCode_Left
        '
        Me.imgProductCode_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgProductCode_Left.Location = New System.Drawing.Point(93, 17)
        Me.imgProductCode_Left.Name = "imgProductCode_Left"
        Me.imgProductCode_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgProductCode_Left.TabIndex = 2
        Me.imgProductCode_Left.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Account Code"
        '
        'txtDepotCode
        '
        Me.txtDepotCode.Location = New System.Drawing.Point(103, 17)
        Me.txtDepotCode.MaxLength = 50
        Me.txtDepotCode.Name = "txtDepotCode"
        Me.txtDepotCode.Size = New System.Drawing.Size(84, 20)
        Me.txtDepotCode.TabIndex = 0
        '
        'taCustomer
        '
        Me.taCustomer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.taCustomer.Controls.Add(Me.tabPageContacts)
        Me.taCustomer.Controls.Add(Me.tabPageAddress)
        Me.taCustomer.Controls.Add(Me.tabAccounting)
        Me.taCustomer.Controls.Add(Me.tabEdi)
        Me.taCustomer.Controls.Add(Me.tabDates)
        Me.taCustomer.Controls.Add(Me.tabPalletLabel)
        Me.taCustomer.Location = New System.Drawing.Point(8, 311)
        Me.taCustomer.Name = "taCustomer"
        Me.taCustomer.SelectedIndex = 0
        Me.taCustomer.Size = New System.Drawing.Size(407, 248)
        Me.taCustomer.TabIndex = 0
        '
        'tabPageContacts
        '
        Me.tabPageContacts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabPageContacts.Controls.Add(Me.Label7)
        Me.tabPageContacts.Controls.Add(Me.txtPhone)
        Me.tabPageContacts.Controls.Add(Me.Label6)
        Me.tabPageContacts.Controls.Add(Me.txtAccountsContact)
        Me.tabPageContacts.Controls.Add(Me.Label5)
        Me.tabPageContacts.Controls.Add(Me.txtAccountsEmail)
        Me.tabPageContacts.Controls.Add(Me.Label4)
        Me.tabPageContacts.Controls.Add(Me.txtEmail)
        Me.tabPageContacts.Controls.Add(Me.Label3)
        Me.tabPageContacts.Controls.Add(Me.txtMainContact)
        Me.tabPageContacts.Location = New System.Drawing.Point(4, 22)
        Me.tabPageContacts.Name = "tabPageContacts"
        Me.tabPageContacts.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageContacts.Size = New System.Drawing.Size(399, 222)
        Me.tabPageContacts.TabIndex = 0
        Me.tabPageContacts.Text = "Contacts"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Main Phone No."
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(108, 8)
        Me.txtPhone.MaxLength = 50
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(258, 20)
        Me.txtPhone.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Accounts Contact"
        '
        'txtAccountsContact
        '
        Me.txtAccountsContact.Location = New System.Drawing.Point(108, 117)
        Me.txtAccountsContact.MaxLength = 100
        Me.txtAccountsContact.Name = "txtAccountsContact"
        Me.txtAccountsContact.Size = New System.Drawing.Size(258, 20)
        Me.txtAccountsContact.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 146)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Accounts Email"
        '
        'txtAccountsEmail
        '
        Me.txtAccountsEmail.Location = New System.Drawing.Point(108, 143)
        Me.txtAccountsEmail.MaxLength = 200
        Me.txtAccountsEmail.Name = "txtAccountsEmail"
        Me.txtAccountsEmail.Size = New System.Drawing.Size(258, 20)
        Me.txtAccountsEmail.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Main Contact Email"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(108, 74)
        Me.txtEmail.MaxLength = 200
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(258, 20)
        Me.txtEmail.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Main Contact"
        '
        'txtMainContact
        '
        Me.txtMainContact.Location = New System.Drawing.Point(108, 48)
        Me.txtMainContact.MaxLength = 100
        Me.txtMainContact.Name = "txtMainContact"
        Me.txtMainContact.Size = New System.Drawing.Size(258, 20)
        Me.txtMainContact.TabIndex = 1
        '
        'tabPageAddress
        '
        Me.tabPageAddress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabPageAddress.Controls.Add(Me.Label13)
        Me.tabPageAddress.Controls.Add(Me.Label12)
        Me.tabPageAddress.Controls.Add(Me.Label11)
        Me.tabPageAddress.Controls.Add(Me.Label10)
        Me.tabPageAddress.Controls.Add(Me.Label9)
        Me.tabPageAddress.Controls.Add(Me.txtPostCode)
        Me.tabPageAddress.Controls.Add(Me.txtCountry)
        Me.tabPageAddress.Controls.Add(Me.txtCounty)
        Me.tabPageAddress.Controls.Add(Me.txtCity)
        Me.tabPageAddress.Controls.Add(Me.txtAddressLine2)
        Me.tabPageAddress.Controls.Add(Me.Label8)
        Me.tabPageAddress.Controls.Add(Me.txtAddressLine1)
        Me.tabPageAddress.Location = New System.Drawing.Point(4, 22)
        Me.tabPageAddress.Name = "tabPageAddress"
        Me.tabPageAddress.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageAddress.Size = New System.Drawing.Size(399, 222)
        Me.tabPageAddress.TabIndex = 1
        Me.tabPageAddress.Text = "Address"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 154)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 13)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Post Code"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 128)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Country"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 102)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "County"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "City/Town"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Address Line 2"
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(89, 151)
        Me.txtPostCode.MaxLength = 10
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(112, 20)
        Me.txtPostCode.TabIndex = 5
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(89, 125)
        Me.txtCountry.MaxLength = 50
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(277, 20)
        Me.txtCountry.TabIndex = 4
        '
        'txtCounty
        '
        Me.txtCounty.Location = New System.Drawing.Point(89, 99)
        Me.txtCounty.MaxLength = 50
        Me.txtCounty.Name = "txtCounty"
        Me.txtCounty.Size = New System.Drawing.Size(277, 20)
        Me.txtCounty.TabIndex = 3
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(89, 73)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(277, 20)
        Me.txtCity.TabIndex = 2
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.Location = New System.Drawing.Point(89, 47)
        Me.txtAddressLine2.MaxLength = 100
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.Size = New System.Drawing.Size(277, 20)
        Me.txtAddressLine2.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Address Line 1"
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.Location = New System.Drawing.Point(89, 21)
        Me.txtAddressLine1.MaxLength = 100
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.Size = New System.Drawing.Size(277, 20)
        Me.txtAddressLine1.TabIndex = 0
        '
        'tabAccounting
        '
        Me.tabAccounting.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabAccounting.Controls.Add(Me.chk_Sales_Invoicing_By_Depot)
        Me.tabAccounting.Controls.Add(Me.cboSales_Invoice_Frequency)
        Me.tabAccounting.Controls.Add(Me.Label21)
        Me.tabAccounting.Controls.Add(Me.Label14)
        Me.tabAccounting.Controls.Add(Me.txtExternalAccountingCode)
        Me.tabAccounting.Location = New System.Drawing.Point(4, 22)
        Me.tabAccounting.Name = "tabAccounting"
        Me.tabAccounting.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAccounting.Size = New System.Drawing.Size(399, 222)
        Me.tabAccounting.TabIndex = 2
        Me.tabAccounting.Text = "Accounting"
        '
        'cboSales_Invoice_Frequency
        '
        Me.cboSales_Invoice_Frequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSales_Invoice_Frequency.FormattingEnabled = True
        Me.cboSales_Invoice_Frequency.Location = New System.Drawing.Point(127, 59)
        Me.cboSales_Invoice_Frequency.Name = "cboSales_Invoice_Frequency"
        Me.cboSales_Invoice_Frequency.Size = New System.Drawing.Size(266, 21)
        Me.cboSales_Invoice_Frequency.TabIndex = 5
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(3, 62)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(124, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Sales Invoice Frequency"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 30)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(115, 13)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "External Systems Code"
        '
        'txtExternalAccountingCode
        '
        Me.txtExternalAccountingCode.Location = New System.Drawing.Point(127, 27)
        Me.txtExternalAccountingCode.MaxLength = 100
        Me.txtExternalAccountingCode.Name = "txtExternalAccountingCode"
        Me.txtExternalAccountingCode.Size = New System.Drawing.Size(267, 20)
        Me.txtExternalAccountingCode.TabIndex = 2
        '
        'tabEdi
        '
        Me.tabEdi.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabEdi.Controls.Add(Me.Label18)
        Me.tabEdi.Controls.Add(Me.Label17)
        Me.tabEdi.Controls.Add(Me.txtEDICompanyGLN)
        Me.tabEdi.Controls.Add(Me.txtEDICompanyCode)
        Me.tabEdi.Location = New System.Drawing.Point(4, 22)
        Me.tabEdi.Name = "tabEdi"
        Me.tabEdi.Size = New System.Drawing.Size(399, 222)
        Me.tabEdi.TabIndex = 3
        Me.tabEdi.Text = "EDI"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(54, 65)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(76, 13)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "Company GLN"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(54, 39)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(79, 13)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Company Code"
        '
        'txtEDICompanyGLN
        '
        Me.txtEDICompanyGLN.Location = New System.Drawing.Point(142, 62)
        Me.txtEDICompanyGLN.MaxLength = 35
        Me.txtEDICompanyGLN.Name = "txtEDICompanyGLN"
        Me.txtEDICompanyGLN.Size = New System.Drawing.Size(201, 20)
        Me.txtEDICompanyGLN.TabIndex = 1
        '
        'txtEDICompanyCode
        '
        Me.txtEDICompanyCode.Location = New System.Drawing.Point(142, 36)
        Me.txtEDICompanyCode.MaxLength = 35
        Me.txtEDICompanyCode.Name = "txtEDICompanyCode"
        Me.txtEDICompanyCode.Size = New System.Drawing.Size(201, 20)
        Me.txtEDICompanyCode.TabIndex = 0
        '
        'tabDates
        '
        Me.tabDates.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabDates.Controls.Add(Me.grpDates)
        Me.tabDates.Controls.Add(Me.GroupBox2)
        Me.tabDates.Location = New System.Drawing.Point(4, 22)
        Me.tabDates.Name = "tabDates"
        Me.tabDates.Size = New System.Drawing.Size(399, 222)
        Me.tabDates.TabIndex = 4
        Me.tabDates.Text = "Dates"
        '
        'grpDates
        '
        Me.grpDates.Controls.Add(Me.optJulian)
        Me.grpDates.Controls.Add(Me.optBestBefore)
        Me.grpDates.Controls.Add(Me.optDisplayUntil)
        Me.grpDates.Location = New System.Drawing.Point(99, 81)
        Me.grpDates.Name = "grpDates"
        Me.grpDates.Size = New System.Drawing.Size(172, 92)
        Me.grpDates.TabIndex = 18
        Me.grpDates.TabStop = False
        Me.grpDates.Text = "Dates"
        '
        'optJulian
        '
        Me.optJulian.AutoSize = True
        Me.optJulian.Location = New System.Drawing.Point(13, 68)
        Me.optJulian.Name = "optJulian"
        Me.optJulian.Size = New System.Drawing.Size(100, 17)
        Me.optJulian.TabIndex = 2
        Me.optJulian.TabStop = True
        Me.optJulian.Text = "Use Julian Date"
        Me.optJulian.UseVisualStyleBackColor = True
        '
        'optBestBefore
        '
        Me.optBestBefore.AutoSize = True
        Me.optBestBefore.Location = New System.Drawing.Point(13, 44)
        Me.optBestBefore.Name = "optBestBefore"
        Me.optBestBefore.Size = New System.Drawing.Size(102, 17)
        Me.optBestBefore.TabIndex = 1
        Me.optBestBefore.TabStop = True
        Me.optBestBefore.Text = "Use Best Before"
        Me.optBestBefore.UseVisualStyleBackColor = True
        '
        'optDisplayUntil
        '
        Me.optDisplayUntil.AutoSize = True
        Me.optDisplayUntil.Location = New System.Drawing.Point(13, 20)
        Me.optDisplayUntil.Name = "optDisplayUntil"
        Me.optDisplayUntil.Size = New System.Drawing.Size(105, 17)
        Me.optDisplayUntil.TabIndex = 0
        Me.optDisplayUntil.TabStop = True
        Me.optDisplayUntil.Text = "Use Display Until"
        Me.optDisplayUntil.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkLabelRoomHideHarvestDate)
        Me.GroupBox2.Controls.Add(Me.chkLabelRoomHidePackedDate)
        Me.GroupBox2.Location = New System.Drawing.Point(99, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(172, 60)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Label Room Settings"
        '
        'chkLabelRoomHideHarvestDate
        '
        Me.chkLabelRoomHideHarvestDate.AutoSize = True
        Me.chkLabelRoomHideHarvestDate.Location = New System.Drawing.Point(13, 37)
        Me.chkLabelRoomHideHarvestDate.Name = "chkLabelRoomHideHarvestDate"
        Me.chkLabelRoomHideHarvestDate.Size = New System.Drawing.Size(114, 17)
        Me.chkLabelRoomHideHarvestDate.TabIndex = 10
        Me.chkLabelRoomHideHarvestDate.Text = "Hide Harvest Date"
        Me.chkLabelRoomHideHarvestDate.UseVisualStyleBackColor = True
        '
        'chkLabelRoomHidePackedDate
        '
        Me.chkLabelRoomHidePackedDate.AutoSize = True
        Me.chkLabelRoomHidePackedDate.Location = New System.Drawing.Point(13, 19)
        Me.chkLabelRoomHidePackedDate.Name = "chkLabelRoomHidePackedDate"
        Me.chkLabelRoomHidePackedDate.Size = New System.Drawing.Size(114, 17)
        Me.chkLabelRoomHidePackedDate.TabIndex = 9
        Me.chkLabelRoomHidePackedDate.Text = "Hide Packed Date"
        Me.chkLabelRoomHidePackedDate.UseVisualStyleBackColor = True
        '
        'tabPalletLabel
        '
        Me.tabPalletLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabPalletLabel.Controls.Add(Me.Label20)
        Me.tabPalletLabel.Controls.Add(Me.txtPalletLabel)
        Me.tabPalletLabel.Location = New System.Drawing.Point(4, 22)
        Me.tabPalletLabel.Name = "tabPalletLabel"
        Me.tabPalletLabel.Size = New System.Drawing.Size(399, 222)
        Me.tabPalletLabel.TabIndex = 5
        Me.tabPalletLabel.Text = "Pallet Label"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(133, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(98, 13)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Pallet Label Design"
        '
        'txtPalletLabel
        '
        Me.txtPalletLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPalletLabel.Location = New System.Drawing.Point(17, 33)
        Me.txtPalletLabel.Multiline = True
        Me.txtPalletLabel.Name = "txtPalletLabel"
        Me.txtPalletLabel.Size = New System.Drawing.Size(368, 177)
        Me.txtPalletLabel.TabIndex = 0
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(441, 571)
        Me.ShapeContainer1.TabIndex = 5
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape2
        '
        Me.RectangleShape2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RectangleShape2.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape2.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(460, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(460, 126)
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCustomer.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomer.ForeColor = System.Drawing.Color.White
        Me.lblCustomer.Location = New System.Drawing.Point(3, 9)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(114, 23)
        Me.lblCustomer.TabIndex = 6
        Me.lblCustomer.Text = "CUSTOMER"
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 52)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(108, 52)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdProducts
        '
        Me.cmdProducts.BackColor = System.Drawing.Color.Wheat
        Me.cmdProducts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProducts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProducts.Image = My.Resources.Resources.blockdevice_3
        Me.cmdProducts.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdProducts.Location = New System.Drawing.Point(229, 52)
        Me.cmdProducts.Name = "cmdProducts"
        Me.cmdProducts.Size = New System.Drawing.Size(90, 50)
        Me.cmdProducts.TabIndex = 8
        Me.cmdProducts.Text = "PRODUCTS"
        Me.cmdProducts.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdProducts.UseVisualStyleBackColor = False
        Me.cmdProducts.Visible = False
        '
        'cmdDepots
        '
        Me.cmdDepots.BackColor = System.Drawing.Color.Wheat
        Me.cmdDepots.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDepots.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDepots.Image = My.Resources.Resources.Stack_Small
        Me.cmdDepots.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdDepots.Location = New System.Drawing.Point(325, 52)
        Me.cmdDepots.Name = "cmdDepots"
        Me.cmdDepots.Size = New System.Drawing.Size(90, 50)
        Me.cmdDepots.TabIndex = 4
        Me.cmdDepots.Text = "DEPOTS"
        Me.cmdDepots.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDepots.UseVisualStyleBackColor = False
        '
        'chk_Sales_Invoicing_By_Depot
        '
        Me.chk_Sales_Invoicing_By_Depot.AutoSize = True
        Me.chk_Sales_Invoicing_By_Depot.Location = New System.Drawing.Point(127, 95)
        Me.chk_Sales_Invoicing_By_Depot.Name = "chk_Sales_Invoicing_By_Depot"
        Me.chk_Sales_Invoicing_By_Depot.Size = New System.Drawing.Size(169, 17)
        Me.chk_Sales_Invoicing_By_Depot.TabIndex = 6
        Me.chk_Sales_Invoicing_By_Depot.Text = "Invoice the customer by depot"
        Me.chk_Sales_Invoicing_By_Depot.UseVisualStyleBackColor = True
        '
        'frmCustomerDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(441, 571)
        Me.Controls.Add(Me.cmdProducts)
        Me.Controls.Add(Me.lblCustomer)
        Me.Controls.Add(Me.cmdDepots)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.taCustomer)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(457, 559)
        Me.Name = "frmCustomerDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Customer Details || Sales | Customer Maintenance | Customer Details"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numRollingDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductCode_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductCode_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.taCustomer.ResumeLayout(False)
        Me.tabPageContacts.ResumeLayout(False)
        Me.tabPageContacts.PerformLayout()
        Me.tabPageAddress.ResumeLayout(False)
        Me.tabPageAddress.PerformLayout()
        Me.tabAccounting.ResumeLayout(False)
        Me.tabAccounting.PerformLayout()
        Me.tabEdi.ResumeLayout(False)
        Me.tabEdi.PerformLayout()
        Me.tabDates.ResumeLayout(False)
        Me.grpDates.ResumeLayout(False)
        Me.grpDates.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tabPalletLabel.ResumeLayout(False)
        Me.tabPalletLabel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents imgName_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgName_Left As System.Windows.Forms.PictureBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents imgProductCode_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgProductCode_Left As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDepotCode As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents taCustomer As System.Windows.Forms.TabControl
    Friend WithEvents tabPageContacts As System.Windows.Forms.TabPage
    Friend WithEvents tabPageAddress As System.Windows.Forms.TabPage
    Friend WithEvents txtMainContact As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAccountsContact As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAccountsEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtCounty As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressLine2 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtAddressLine1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdDepots As System.Windows.Forms.Button
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents cmdProducts As System.Windows.Forms.Button
    Friend WithEvents tabAccounting As System.Windows.Forms.TabPage
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtExternalAccountingCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPackerCode As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtSupplierCode As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tabEdi As System.Windows.Forms.TabPage
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtEDICompanyGLN As System.Windows.Forms.TextBox
    Friend WithEvents txtEDICompanyCode As System.Windows.Forms.TextBox
    Friend WithEvents numRollingDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents tabDates As System.Windows.Forms.TabPage
    Friend WithEvents grpDates As System.Windows.Forms.GroupBox
    Friend WithEvents optJulian As System.Windows.Forms.RadioButton
    Friend WithEvents optBestBefore As System.Windows.Forms.RadioButton
    Friend WithEvents optDisplayUntil As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkLabelRoomHideHarvestDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkLabelRoomHidePackedDate As System.Windows.Forms.CheckBox
    Friend WithEvents tabPalletLabel As System.Windows.Forms.TabPage
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtPalletLabel As System.Windows.Forms.TextBox
    Friend WithEvents cboSales_Invoice_Frequency As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents chk_Sales_Invoicing_By_Depot As System.Windows.Forms.CheckBox

End Class
