<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPeople_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPeople_Details))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdAddFaceImages = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblPerson = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkFieldWorker = New System.Windows.Forms.CheckBox()
        Me.cboSite = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.dtpDateOfBirth = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.imgGender_Right = New System.Windows.Forms.PictureBox()
        Me.imgGender_Left = New System.Windows.Forms.PictureBox()
        Me.imgSalut_Right = New System.Windows.Forms.PictureBox()
        Me.imgSalut_Left = New System.Windows.Forms.PictureBox()
        Me.cboGender = New EvtaVio.WELTERACombo()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cboSalut = New EvtaVio.WELTERACombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.imgSurname_Right = New System.Windows.Forms.PictureBox()
        Me.imgSurname_Left = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtSurname = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtMiddleName = New System.Windows.Forms.TextBox()
        Me.lblNumberValue = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.imgFirstName_Right = New System.Windows.Forms.PictureBox()
        Me.imgFirstName_Left = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.tabPageAddress = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAddressLine3 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.txtCounty = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtAddressLine2 = New System.Windows.Forms.TextBox()
        Me.txtAddressLine1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.taCustomer = New System.Windows.Forms.TabControl()
        Me.tabAccounting = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.grpNormalHours = New System.Windows.Forms.GroupBox()
        Me.lblSundayOvertimeBy = New System.Windows.Forms.Label()
        Me.lblSaturdayOvertimeBy = New System.Windows.Forms.Label()
        Me.lblFridayOvertimeBy = New System.Windows.Forms.Label()
        Me.lblThursdayOvertimeBy = New System.Windows.Forms.Label()
        Me.lblWednesdayOvertimeBy = New System.Windows.Forms.Label()
        Me.lblTuesdayOvertimeBy = New System.Windows.Forms.Label()
        Me.lblMondayOvertimeBy = New System.Windows.Forms.Label()
        Me.numSunday = New System.Windows.Forms.NumericUpDown()
        Me.numSaturday = New System.Windows.Forms.NumericUpDown()
        Me.numFriday = New System.Windows.Forms.NumericUpDown()
        Me.numThursday = New System.Windows.Forms.NumericUpDown()
        Me.numWednesday = New System.Windows.Forms.NumericUpDown()
        Me.lblSunday = New System.Windows.Forms.Label()
        Me.lblSaturday = New System.Windows.Forms.Label()
        Me.lblFriday = New System.Windows.Forms.Label()
        Me.lblThursday = New System.Windows.Forms.Label()
        Me.lblWednesday = New System.Windows.Forms.Label()
        Me.numTuesday = New System.Windows.Forms.NumericUpDown()
        Me.lblTuesday = New System.Windows.Forms.Label()
        Me.numMonday = New System.Windows.Forms.NumericUpDown()
        Me.lblMonday = New System.Windows.Forms.Label()
        Me.cboGang = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.numNormalHours = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboJobRole = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.numOvertimePay = New System.Windows.Forms.NumericUpDown()
        Me.optHourly = New System.Windows.Forms.RadioButton()
        Me.numSalary = New System.Windows.Forms.NumericUpDown()
        Me.optSalary = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.numHourlyPay = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtExternalPayrollCode = New System.Windows.Forms.TextBox()
        Me.pnlHybridWeeklyCount = New System.Windows.Forms.Panel()
        Me.btnHelp_WeeklyHours = New System.Windows.Forms.PictureBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.numNormalHours_Weekly = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.tabPhoto = New System.Windows.Forms.TabPage()
        Me.cmdFromCamera = New System.Windows.Forms.Button()
        Me.cmdFromFile = New System.Windows.Forms.Button()
        Me.imgPerson = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.imgGender_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgGender_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSalut_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSalut_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSurname_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSurname_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgFirstName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgFirstName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPageAddress.SuspendLayout()
        Me.taCustomer.SuspendLayout()
        Me.tabAccounting.SuspendLayout()
        Me.grpNormalHours.SuspendLayout()
        CType(Me.numSunday, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSaturday, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFriday, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numThursday, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numWednesday, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTuesday, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMonday, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNormalHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.numOvertimePay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHourlyPay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHybridWeeklyCount.SuspendLayout()
        CType(Me.btnHelp_WeeklyHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNormalHours_Weekly, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPhoto.SuspendLayout()
        CType(Me.imgPerson, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdAddFaceImages)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(495, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(103, 54)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdAddFaceImages
        '
        Me.cmdAddFaceImages.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdAddFaceImages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAddFaceImages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddFaceImages.Image = My.Resources.Resources.Add
        Me.cmdAddFaceImages.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdAddFaceImages.Location = New System.Drawing.Point(321, 54)
        Me.cmdAddFaceImages.Name = "cmdAddFaceImages"
        Me.cmdAddFaceImages.Size = New System.Drawing.Size(132, 50)
        Me.cmdAddFaceImages.TabIndex = 7
        Me.cmdAddFaceImages.Text = "FACE IMAGES"
        Me.cmdAddFaceImages.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAddFaceImages.UseVisualStyleBackColor = False
        Me.cmdAddFaceImages.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(7, 54)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblPerson)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(495, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblPerson
        '
        Me.lblPerson.AutoSize = True
        Me.lblPerson.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPerson.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerson.ForeColor = System.Drawing.Color.White
        Me.lblPerson.Location = New System.Drawing.Point(3, 9)
        Me.lblPerson.Name = "lblPerson"
        Me.lblPerson.Size = New System.Drawing.Size(88, 23)
        Me.lblPerson.TabIndex = 7
        Me.lblPerson.Text = "PERSON"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkFieldWorker)
        Me.GroupBox1.Controls.Add(Me.cboSite)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.dtpDateOfBirth)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.imgGender_Right)
        Me.GroupBox1.Controls.Add(Me.imgGender_Left)
        Me.GroupBox1.Controls.Add(Me.imgSalut_Right)
        Me.GroupBox1.Controls.Add(Me.imgSalut_Left)
        Me.GroupBox1.Controls.Add(Me.cboGender)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.cboSalut)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.imgSurname_Right)
        Me.GroupBox1.Controls.Add(Me.imgSurname_Left)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.txtSurname)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtMiddleName)
        Me.GroupBox1.Controls.Add(Me.lblNumberValue)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.chkEnabled)
        Me.GroupBox1.Controls.Add(Me.imgFirstName_Right)
        Me.GroupBox1.Controls.Add(Me.imgFirstName_Left)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtFirstName)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 132)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(445, 220)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Person"
        '
        'chkFieldWorker
        '
        Me.chkFieldWorker.AutoSize = True
        Me.chkFieldWorker.Location = New System.Drawing.Point(103, 192)
        Me.chkFieldWorker.Name = "chkFieldWorker"
        Me.chkFieldWorker.Size = New System.Drawing.Size(227, 17)
        Me.chkFieldWorker.TabIndex = 29
        Me.chkFieldWorker.Text = "Can work in the field as well as packhouse"
        Me.chkFieldWorker.UseVisualStyleBackColor = True
        '
        'cboSite
        '
        Me.cboSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSite.FormattingEnabled = True
        Me.cboSite.Location = New System.Drawing.Point(103, 163)
        Me.cboSite.Name = "cboSite"
        Me.cboSite.Size = New System.Drawing.Size(206, 21)
        Me.cboSite.TabIndex = 28
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(18, 166)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(25, 13)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "Site"
        '
        'dtpDateOfBirth
        '
        Me.dtpDateOfBirth.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateOfBirth.Location = New System.Drawing.Point(272, 121)
        Me.dtpDateOfBirth.Name = "dtpDateOfBirth"
        Me.dtpDateOfBirth.Size = New System.Drawing.Size(122, 20)
        Me.dtpDateOfBirth.TabIndex = 5
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(200, 127)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(66, 13)
        Me.Label19.TabIndex = 26
        Me.Label19.Text = "Date of Birth"
        '
        'imgGender_Right
        '
        Me.imgGender_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgGender_Right.Location = New System.Drawing.Point(182, 124)
        Me.imgGender_Right.Name = "imgGender_Right"
        Me.imgGender_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgGender_Right.TabIndex = 25
        Me.imgGender_Right.TabStop = False
        '
        'imgGender_Left
        '
        Me.imgGender_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgGender_Left.Location = New System.Drawing.Point(93, 124)
        Me.imgGender_Left.Name = "imgGender_Left"
        Me.imgGender_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgGender_Left.TabIndex = 24
        Me.imgGender_Left.TabStop = False
        '
        'imgSalut_Right
        '
        Me.imgSalut_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgSalut_Right.Location = New System.Drawing.Point(184, 19)
        Me.imgSalut_Right.Name = "imgSalut_Right"
        Me.imgSalut_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgSalut_Right.TabIndex = 23
        Me.imgSalut_Right.TabStop = False
        '
        'imgSalut_Left
        '
        Me.imgSalut_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgSalut_Left.Location = New System.Drawing.Point(93, 20)
        Me.imgSalut_Left.Name = "imgSalut_Left"
        Me.imgSalut_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgSalut_Left.TabIndex = 22
        Me.imgSalut_Left.TabStop = False
        '
        'cboGender
        '
        Me.cboGender.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboGender.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboGender.DisplayColumns = Nothing
        Me.cboGender.DisplaySeperator = ""
        Me.cboGender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGender.ExactMatch = True
        Me.cboGender.FormattingEnabled = True
        Me.cboGender.Items.AddRange(New Object() {"Male", "Female", "Other"})
        Me.cboGender.Location = New System.Drawing.Point(103, 124)
        Me.cboGender.Name = "cboGender"
        Me.cboGender.Size = New System.Drawing.Size(79, 21)
        Me.cboGender.SupressKeys = False
        Me.cboGender.TabIndex = 4
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(18, 133)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(42, 13)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "Gender"
        '
        'cboSalut
        '
        Me.cboSalut.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboSalut.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSalut.DisplayColumns = Nothing
        Me.cboSalut.DisplaySeperator = ""
        Me.cboSalut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalut.ExactMatch = True
        Me.cboSalut.FormattingEnabled = True
        Me.cboSalut.Items.AddRange(New Object() {"Mr", "Mrs", "Miss", "Ms", "Dr", "None"})
        Me.cboSalut.Location = New System.Drawing.Point(103, 19)
        Me.cboSalut.Name = "cboSalut"
        Me.cboSalut.Size = New System.Drawing.Size(81, 21)
        Me.cboSalut.SupressKeys = False
        Me.cboSalut.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Salut"
        '
        'imgSurname_Right
        '
        Me.imgSurname_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgSurname_Right.Location = New System.Drawing.Point(392, 98)
        Me.imgSurname_Right.Name = "imgSurname_Right"
        Me.imgSurname_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgSurname_Right.TabIndex = 17
        Me.imgSurname_Right.TabStop = False
        '
        'imgSurname_Left
        '
        Me.imgSurname_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgSurname_Left.Location = New System.Drawing.Point(93, 98)
        Me.imgSurname_Left.Name = "imgSurname_Left"
        Me.imgSurname_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgSurname_Left.TabIndex = 16
        Me.imgSurname_Left.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(18, 101)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(49, 13)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Surname"
        '
        'txtSurname
        '
        Me.txtSurname.Location = New System.Drawing.Point(103, 98)
        Me.txtSurname.MaxLength = 50
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Size = New System.Drawing.Size(291, 20)
        Me.txtSurname.TabIndex = 3
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(18, 75)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(69, 13)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "Middle Name"
        '
        'txtMiddleName
        '
        Me.txtMiddleName.Location = New System.Drawing.Point(103, 72)
        Me.txtMiddleName.MaxLength = 50
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.Size = New System.Drawing.Size(221, 20)
        Me.txtMiddleName.TabIndex = 2
        '
        'lblNumberValue
        '
        Me.lblNumberValue.AutoSize = True
        Me.lblNumberValue.Location = New System.Drawing.Point(272, 22)
        Me.lblNumberValue.Name = "lblNumberValue"
        Me.lblNumberValue.Size = New System.Drawing.Size(52, 13)
        Me.lblNumberValue.TabIndex = 9
        Me.lblNumberValue.Text = "{Number}"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(222, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 13)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Number"
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(293, 147)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(101, 17)
        Me.chkEnabled.TabIndex = 6
        Me.chkEnabled.Text = "Person Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'imgFirstName_Right
        '
        Me.imgFirstName_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgFirstName_Right.Location = New System.Drawing.Point(392, 46)
        Me.imgFirstName_Right.Name = "imgFirstName_Right"
        Me.imgFirstName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgFirstName_Right.TabIndex = 3
        Me.imgFirstName_Right.TabStop = False
        '
        'imgFirstName_Left
        '
        Me.imgFirstName_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgFirstName_Left.Location = New System.Drawing.Point(93, 46)
        Me.imgFirstName_Left.Name = "imgFirstName_Left"
        Me.imgFirstName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgFirstName_Left.TabIndex = 2
        Me.imgFirstName_Left.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "First Name"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(103, 46)
        Me.txtFirstName.MaxLength = 50
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(291, 20)
        Me.txtFirstName.TabIndex = 1
        '
        'tabPageAddress
        '
        Me.tabPageAddress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabPageAddress.Controls.Add(Me.Label3)
        Me.tabPageAddress.Controls.Add(Me.txtAddressLine3)
        Me.tabPageAddress.Controls.Add(Me.Label13)
        Me.tabPageAddress.Controls.Add(Me.Label11)
        Me.tabPageAddress.Controls.Add(Me.Label10)
        Me.tabPageAddress.Controls.Add(Me.Label9)
        Me.tabPageAddress.Controls.Add(Me.txtPostCode)
        Me.tabPageAddress.Controls.Add(Me.txtCounty)
        Me.tabPageAddress.Controls.Add(Me.txtCity)
        Me.tabPageAddress.Controls.Add(Me.txtAddressLine2)
        Me.tabPageAddress.Controls.Add(Me.txtAddressLine1)
        Me.tabPageAddress.Controls.Add(Me.Label8)
        Me.tabPageAddress.Location = New System.Drawing.Point(4, 22)
        Me.tabPageAddress.Name = "tabPageAddress"
        Me.tabPageAddress.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageAddress.Size = New System.Drawing.Size(461, 215)
        Me.tabPageAddress.TabIndex = 1
        Me.tabPageAddress.Text = "Address"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Address Line 3"
        '
        'txtAddressLine3
        '
        Me.txtAddressLine3.Location = New System.Drawing.Point(89, 73)
        Me.txtAddressLine3.MaxLength = 50
        Me.txtAddressLine3.Name = "txtAddressLine3"
        Me.txtAddressLine3.Size = New System.Drawing.Size(277, 20)
        Me.txtAddressLine3.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 157)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 13)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Post Code"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 131)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "County"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 105)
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
        Me.txtPostCode.Location = New System.Drawing.Point(89, 154)
        Me.txtPostCode.MaxLength = 10
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(112, 20)
        Me.txtPostCode.TabIndex = 5
        '
        'txtCounty
        '
        Me.txtCounty.Location = New System.Drawing.Point(89, 128)
        Me.txtCounty.MaxLength = 50
        Me.txtCounty.Name = "txtCounty"
        Me.txtCounty.Size = New System.Drawing.Size(277, 20)
        Me.txtCounty.TabIndex = 4
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(89, 102)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(277, 20)
        Me.txtCity.TabIndex = 3
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.Location = New System.Drawing.Point(89, 47)
        Me.txtAddressLine2.MaxLength = 50
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.Size = New System.Drawing.Size(277, 20)
        Me.txtAddressLine2.TabIndex = 1
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.Location = New System.Drawing.Point(89, 21)
        Me.txtAddressLine1.MaxLength = 50
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.Size = New System.Drawing.Size(277, 20)
        Me.txtAddressLine1.TabIndex = 0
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
        'taCustomer
        '
        Me.taCustomer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.taCustomer.Controls.Add(Me.tabPageAddress)
        Me.taCustomer.Controls.Add(Me.tabAccounting)
        Me.taCustomer.Controls.Add(Me.tabPhoto)
        Me.taCustomer.Location = New System.Drawing.Point(0, 358)
        Me.taCustomer.Name = "taCustomer"
        Me.taCustomer.SelectedIndex = 0
        Me.taCustomer.Size = New System.Drawing.Size(469, 296)
        Me.taCustomer.TabIndex = 1
        '
        'tabAccounting
        '
        Me.tabAccounting.AutoScroll = True
        Me.tabAccounting.Controls.Add(Me.Label20)
        Me.tabAccounting.Controls.Add(Me.grpNormalHours)
        Me.tabAccounting.Controls.Add(Me.cboGang)
        Me.tabAccounting.Controls.Add(Me.Label21)
        Me.tabAccounting.Controls.Add(Me.numNormalHours)
        Me.tabAccounting.Controls.Add(Me.Label12)
        Me.tabAccounting.Controls.Add(Me.cboJobRole)
        Me.tabAccounting.Controls.Add(Me.Label6)
        Me.tabAccounting.Controls.Add(Me.GroupBox2)
        Me.tabAccounting.Controls.Add(Me.Label14)
        Me.tabAccounting.Controls.Add(Me.txtExternalPayrollCode)
        Me.tabAccounting.Controls.Add(Me.pnlHybridWeeklyCount)
        Me.tabAccounting.Location = New System.Drawing.Point(4, 22)
        Me.tabAccounting.Name = "tabAccounting"
        Me.tabAccounting.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAccounting.Size = New System.Drawing.Size(461, 215)
        Me.tabAccounting.TabIndex = 2
        Me.tabAccounting.Text = "Other Details"
        Me.tabAccounting.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(215, 142)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(115, 13)
        Me.Label20.TabIndex = 17
        Me.Label20.Text = "(if day value is left at 0)"
        '
        'grpNormalHours
        '
        Me.grpNormalHours.Controls.Add(Me.lblSundayOvertimeBy)
        Me.grpNormalHours.Controls.Add(Me.lblSaturdayOvertimeBy)
        Me.grpNormalHours.Controls.Add(Me.lblFridayOvertimeBy)
        Me.grpNormalHours.Controls.Add(Me.lblThursdayOvertimeBy)
        Me.grpNormalHours.Controls.Add(Me.lblWednesdayOvertimeBy)
        Me.grpNormalHours.Controls.Add(Me.lblTuesdayOvertimeBy)
        Me.grpNormalHours.Controls.Add(Me.lblMondayOvertimeBy)
        Me.grpNormalHours.Controls.Add(Me.numSunday)
        Me.grpNormalHours.Controls.Add(Me.numSaturday)
        Me.grpNormalHours.Controls.Add(Me.numFriday)
        Me.grpNormalHours.Controls.Add(Me.numThursday)
        Me.grpNormalHours.Controls.Add(Me.numWednesday)
        Me.grpNormalHours.Controls.Add(Me.lblSunday)
        Me.grpNormalHours.Controls.Add(Me.lblSaturday)
        Me.grpNormalHours.Controls.Add(Me.lblFriday)
        Me.grpNormalHours.Controls.Add(Me.lblThursday)
        Me.grpNormalHours.Controls.Add(Me.lblWednesday)
        Me.grpNormalHours.Controls.Add(Me.numTuesday)
        Me.grpNormalHours.Controls.Add(Me.lblTuesday)
        Me.grpNormalHours.Controls.Add(Me.numMonday)
        Me.grpNormalHours.Controls.Add(Me.lblMonday)
        Me.grpNormalHours.Location = New System.Drawing.Point(7, 207)
        Me.grpNormalHours.Name = "grpNormalHours"
        Me.grpNormalHours.Size = New System.Drawing.Size(406, 93)
        Me.grpNormalHours.TabIndex = 16
        Me.grpNormalHours.TabStop = False
        Me.grpNormalHours.Text = "Normal Hours (By Day)"
        '
        'lblSundayOvertimeBy
        '
        Me.lblSundayOvertimeBy.Location = New System.Drawing.Point(352, 68)
        Me.lblSundayOvertimeBy.Name = "lblSundayOvertimeBy"
        Me.lblSundayOvertimeBy.Size = New System.Drawing.Size(50, 13)
        Me.lblSundayOvertimeBy.TabIndex = 20
        Me.lblSundayOvertimeBy.Text = "{Week/Day}"
        Me.lblSundayOvertimeBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSaturdayOvertimeBy
        '
        Me.lblSaturdayOvertimeBy.Location = New System.Drawing.Point(296, 68)
        Me.lblSaturdayOvertimeBy.Name = "lblSaturdayOvertimeBy"
        Me.lblSaturdayOvertimeBy.Size = New System.Drawing.Size(50, 13)
        Me.lblSaturdayOvertimeBy.TabIndex = 19
        Me.lblSaturdayOvertimeBy.Text = "{Week/Day}"
        Me.lblSaturdayOvertimeBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFridayOvertimeBy
        '
        Me.lblFridayOvertimeBy.Location = New System.Drawing.Point(247, 68)
        Me.lblFridayOvertimeBy.Name = "lblFridayOvertimeBy"
        Me.lblFridayOvertimeBy.Size = New System.Drawing.Size(50, 13)
        Me.lblFridayOvertimeBy.TabIndex = 18
        Me.lblFridayOvertimeBy.Text = "{Week/Day}"
        Me.lblFridayOvertimeBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblThursdayOvertimeBy
        '
        Me.lblThursdayOvertimeBy.Location = New System.Drawing.Point(193, 68)
        Me.lblThursdayOvertimeBy.Name = "lblThursdayOvertimeBy"
        Me.lblThursdayOvertimeBy.Size = New System.Drawing.Size(50, 13)
        Me.lblThursdayOvertimeBy.TabIndex = 17
        Me.lblThursdayOvertimeBy.Text = "{Week/Day}"
        Me.lblThursdayOvertimeBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWednesdayOvertimeBy
        '
        Me.lblWednesdayOvertimeBy.Location = New System.Drawing.Point(128, 68)
        Me.lblWednesdayOvertimeBy.Name = "lblWednesdayOvertimeBy"
        Me.lblWednesdayOvertimeBy.Size = New System.Drawing.Size(50, 13)
        Me.lblWednesdayOvertimeBy.TabIndex = 16
        Me.lblWednesdayOvertimeBy.Text = "{Week/Day}"
        Me.lblWednesdayOvertimeBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTuesdayOvertimeBy
        '
        Me.lblTuesdayOvertimeBy.Location = New System.Drawing.Point(63, 68)
        Me.lblTuesdayOvertimeBy.Name = "lblTuesdayOvertimeBy"
        Me.lblTuesdayOvertimeBy.Size = New System.Drawing.Size(50, 13)
        Me.lblTuesdayOvertimeBy.TabIndex = 15
        Me.lblTuesdayOvertimeBy.Text = "{Week/Day}"
        Me.lblTuesdayOvertimeBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMondayOvertimeBy
        '
        Me.lblMondayOvertimeBy.Location = New System.Drawing.Point(9, 68)
        Me.lblMondayOvertimeBy.Name = "lblMondayOvertimeBy"
        Me.lblMondayOvertimeBy.Size = New System.Drawing.Size(50, 13)
        Me.lblMondayOvertimeBy.TabIndex = 14
        Me.lblMondayOvertimeBy.Text = "{Week/Day}"
        Me.lblMondayOvertimeBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'numSunday
        '
        Me.numSunday.Location = New System.Drawing.Point(356, 39)
        Me.numSunday.Name = "numSunday"
        Me.numSunday.Size = New System.Drawing.Size(42, 20)
        Me.numSunday.TabIndex = 13
        '
        'numSaturday
        '
        Me.numSaturday.Location = New System.Drawing.Point(300, 39)
        Me.numSaturday.Name = "numSaturday"
        Me.numSaturday.Size = New System.Drawing.Size(42, 20)
        Me.numSaturday.TabIndex = 12
        '
        'numFriday
        '
        Me.numFriday.Location = New System.Drawing.Point(251, 39)
        Me.numFriday.Name = "numFriday"
        Me.numFriday.Size = New System.Drawing.Size(42, 20)
        Me.numFriday.TabIndex = 11
        '
        'numThursday
        '
        Me.numThursday.Location = New System.Drawing.Point(197, 39)
        Me.numThursday.Name = "numThursday"
        Me.numThursday.Size = New System.Drawing.Size(42, 20)
        Me.numThursday.TabIndex = 10
        '
        'numWednesday
        '
        Me.numWednesday.Location = New System.Drawing.Point(132, 39)
        Me.numWednesday.Name = "numWednesday"
        Me.numWednesday.Size = New System.Drawing.Size(42, 20)
        Me.numWednesday.TabIndex = 9
        '
        'lblSunday
        '
        Me.lblSunday.AutoSize = True
        Me.lblSunday.Location = New System.Drawing.Point(356, 20)
        Me.lblSunday.Name = "lblSunday"
        Me.lblSunday.Size = New System.Drawing.Size(43, 13)
        Me.lblSunday.TabIndex = 8
        Me.lblSunday.Text = "Sunday"
        '
        'lblSaturday
        '
        Me.lblSaturday.AutoSize = True
        Me.lblSaturday.Location = New System.Drawing.Point(298, 20)
        Me.lblSaturday.Name = "lblSaturday"
        Me.lblSaturday.Size = New System.Drawing.Size(49, 13)
        Me.lblSaturday.TabIndex = 7
        Me.lblSaturday.Text = "Saturday"
        '
        'lblFriday
        '
        Me.lblFriday.AutoSize = True
        Me.lblFriday.Location = New System.Drawing.Point(254, 20)
        Me.lblFriday.Name = "lblFriday"
        Me.lblFriday.Size = New System.Drawing.Size(35, 13)
        Me.lblFriday.TabIndex = 6
        Me.lblFriday.Text = "Friday"
        '
        'lblThursday
        '
        Me.lblThursday.AutoSize = True
        Me.lblThursday.Location = New System.Drawing.Point(194, 20)
        Me.lblThursday.Name = "lblThursday"
        Me.lblThursday.Size = New System.Drawing.Size(51, 13)
        Me.lblThursday.TabIndex = 5
        Me.lblThursday.Text = "Thursday"
        '
        'lblWednesday
        '
        Me.lblWednesday.AutoSize = True
        Me.lblWednesday.Location = New System.Drawing.Point(121, 20)
        Me.lblWednesday.Name = "lblWednesday"
        Me.lblWednesday.Size = New System.Drawing.Size(64, 13)
        Me.lblWednesday.TabIndex = 4
        Me.lblWednesday.Text = "Wednesday"
        '
        'numTuesday
        '
        Me.numTuesday.Location = New System.Drawing.Point(67, 39)
        Me.numTuesday.Name = "numTuesday"
        Me.numTuesday.Size = New System.Drawing.Size(42, 20)
        Me.numTuesday.TabIndex = 3
        '
        'lblTuesday
        '
        Me.lblTuesday.AutoSize = True
        Me.lblTuesday.Location = New System.Drawing.Point(64, 20)
        Me.lblTuesday.Name = "lblTuesday"
        Me.lblTuesday.Size = New System.Drawing.Size(48, 13)
        Me.lblTuesday.TabIndex = 2
        Me.lblTuesday.Text = "Tuesday"
        '
        'numMonday
        '
        Me.numMonday.Location = New System.Drawing.Point(13, 39)
        Me.numMonday.Name = "numMonday"
        Me.numMonday.Size = New System.Drawing.Size(42, 20)
        Me.numMonday.TabIndex = 1
        '
        'lblMonday
        '
        Me.lblMonday.AutoSize = True
        Me.lblMonday.Location = New System.Drawing.Point(10, 20)
        Me.lblMonday.Name = "lblMonday"
        Me.lblMonday.Size = New System.Drawing.Size(45, 13)
        Me.lblMonday.TabIndex = 0
        Me.lblMonday.Text = "Monday"
        '
        'cboGang
        '
        Me.cboGang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGang.FormattingEnabled = True
        Me.cboGang.Location = New System.Drawing.Point(115, 335)
        Me.cboGang.Name = "cboGang"
        Me.cboGang.Size = New System.Drawing.Size(267, 21)
        Me.cboGang.TabIndex = 15
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(14, 338)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(33, 13)
        Me.Label21.TabIndex = 14
        Me.Label21.Text = "Gang"
        '
        'numNormalHours
        '
        Me.numNormalHours.DecimalPlaces = 2
        Me.numNormalHours.Location = New System.Drawing.Point(123, 140)
        Me.numNormalHours.Name = "numNormalHours"
        Me.numNormalHours.Size = New System.Drawing.Size(86, 20)
        Me.numNormalHours.TabIndex = 12
        Me.numNormalHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(14, 142)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(108, 13)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Default Normal Hours"
        '
        'cboJobRole
        '
        Me.cboJobRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJobRole.FormattingEnabled = True
        Me.cboJobRole.Location = New System.Drawing.Point(115, 306)
        Me.cboJobRole.Name = "cboJobRole"
        Me.cboJobRole.Size = New System.Drawing.Size(267, 21)
        Me.cboJobRole.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 309)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Job Role"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.numOvertimePay)
        Me.GroupBox2.Controls.Add(Me.optHourly)
        Me.GroupBox2.Controls.Add(Me.numSalary)
        Me.GroupBox2.Controls.Add(Me.optSalary)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.numHourlyPay)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 39)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(406, 94)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Pay"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(127, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Overtime Pay"
        '
        'numOvertimePay
        '
        Me.numOvertimePay.DecimalPlaces = 2
        Me.numOvertimePay.Location = New System.Drawing.Point(231, 41)
        Me.numOvertimePay.Name = "numOvertimePay"
        Me.numOvertimePay.Size = New System.Drawing.Size(86, 20)
        Me.numOvertimePay.TabIndex = 10
        Me.numOvertimePay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'optHourly
        '
        Me.optHourly.AutoSize = True
        Me.optHourly.Checked = True
        Me.optHourly.Location = New System.Drawing.Point(19, 17)
        Me.optHourly.Name = "optHourly"
        Me.optHourly.Size = New System.Drawing.Size(79, 17)
        Me.optHourly.TabIndex = 8
        Me.optHourly.TabStop = True
        Me.optHourly.Text = "Hourly Paid"
        Me.optHourly.UseVisualStyleBackColor = True
        '
        'numSalary
        '
        Me.numSalary.DecimalPlaces = 2
        Me.numSalary.Location = New System.Drawing.Point(231, 67)
        Me.numSalary.Maximum = New Decimal(New Integer() {200000, 0, 0, 0})
        Me.numSalary.Name = "numSalary"
        Me.numSalary.Size = New System.Drawing.Size(86, 20)
        Me.numSalary.TabIndex = 7
        Me.numSalary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'optSalary
        '
        Me.optSalary.AutoSize = True
        Me.optSalary.Location = New System.Drawing.Point(19, 69)
        Me.optSalary.Name = "optSalary"
        Me.optSalary.Size = New System.Drawing.Size(63, 17)
        Me.optSalary.TabIndex = 9
        Me.optSalary.Text = "Salaried"
        Me.optSalary.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(127, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Salary Per Annum"
        '
        'numHourlyPay
        '
        Me.numHourlyPay.DecimalPlaces = 2
        Me.numHourlyPay.Location = New System.Drawing.Point(231, 17)
        Me.numHourlyPay.Name = "numHourlyPay"
        Me.numHourlyPay.Size = New System.Drawing.Size(86, 20)
        Me.numHourlyPay.TabIndex = 6
        Me.numHourlyPay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(127, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Hourly Pay"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(2, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(107, 13)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "External Payroll Code"
        '
        'txtExternalPayrollCode
        '
        Me.txtExternalPayrollCode.Location = New System.Drawing.Point(115, 13)
        Me.txtExternalPayrollCode.MaxLength = 100
        Me.txtExternalPayrollCode.Name = "txtExternalPayrollCode"
        Me.txtExternalPayrollCode.Size = New System.Drawing.Size(267, 20)
        Me.txtExternalPayrollCode.TabIndex = 2
        '
        'pnlHybridWeeklyCount
        '
        Me.pnlHybridWeeklyCount.Controls.Add(Me.btnHelp_WeeklyHours)
        Me.pnlHybridWeeklyCount.Controls.Add(Me.Label23)
        Me.pnlHybridWeeklyCount.Controls.Add(Me.numNormalHours_Weekly)
        Me.pnlHybridWeeklyCount.Controls.Add(Me.Label22)
        Me.pnlHybridWeeklyCount.Location = New System.Drawing.Point(7, 166)
        Me.pnlHybridWeeklyCount.Name = "pnlHybridWeeklyCount"
        Me.pnlHybridWeeklyCount.Size = New System.Drawing.Size(430, 30)
        Me.pnlHybridWeeklyCount.TabIndex = 18
        '
        'btnHelp_WeeklyHours
        '
        Me.btnHelp_WeeklyHours.Image = My.Resources.Resources.Question
        Me.btnHelp_WeeklyHours.Location = New System.Drawing.Point(373, 6)
        Me.btnHelp_WeeklyHours.Name = "btnHelp_WeeklyHours"
        Me.btnHelp_WeeklyHours.Size = New System.Drawing.Size(21, 21)
        Me.btnHelp_WeeklyHours.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btnHelp_WeeklyHours.TabIndex = 55
        Me.btnHelp_WeeklyHours.TabStop = False
        Me.btnHelp_WeeklyHours.Tag = "Labour_FirstDayOfWeek"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(208, 9)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(167, 13)
        Me.Label23.TabIndex = 23
        Me.Label23.Text = "(For weekly hybrid mode overtime)"
        '
        'numNormalHours_Weekly
        '
        Me.numNormalHours_Weekly.DecimalPlaces = 2
        Me.numNormalHours_Weekly.Location = New System.Drawing.Point(116, 7)
        Me.numNormalHours_Weekly.Name = "numNormalHours_Weekly"
        Me.numNormalHours_Weekly.Size = New System.Drawing.Size(86, 20)
        Me.numNormalHours_Weekly.TabIndex = 21
        Me.numNormalHours_Weekly.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(7, 9)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(74, 13)
        Me.Label22.TabIndex = 22
        Me.Label22.Text = "Weekly Hours"
        '
        'tabPhoto
        '
        Me.tabPhoto.Controls.Add(Me.cmdFromCamera)
        Me.tabPhoto.Controls.Add(Me.cmdFromFile)
        Me.tabPhoto.Controls.Add(Me.imgPerson)
        Me.tabPhoto.Location = New System.Drawing.Point(4, 22)
        Me.tabPhoto.Name = "tabPhoto"
        Me.tabPhoto.Size = New System.Drawing.Size(461, 270)
        Me.tabPhoto.TabIndex = 3
        Me.tabPhoto.Text = "Photo"
        Me.tabPhoto.UseVisualStyleBackColor = True
        '
        'cmdFromCamera
        '
        Me.cmdFromCamera.BackColor = System.Drawing.Color.Wheat
        Me.cmdFromCamera.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFromCamera.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFromCamera.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdFromCamera.Location = New System.Drawing.Point(215, 190)
        Me.cmdFromCamera.Name = "cmdFromCamera"
        Me.cmdFromCamera.Size = New System.Drawing.Size(160, 50)
        Me.cmdFromCamera.TabIndex = 52
        Me.cmdFromCamera.Text = "IMAGE FROM CAMERA"
        Me.cmdFromCamera.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdFromCamera.UseVisualStyleBackColor = False
        '
        'cmdFromFile
        '
        Me.cmdFromFile.BackColor = System.Drawing.Color.Wheat
        Me.cmdFromFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFromFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFromFile.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdFromFile.Location = New System.Drawing.Point(49, 190)
        Me.cmdFromFile.Name = "cmdFromFile"
        Me.cmdFromFile.Size = New System.Drawing.Size(160, 50)
        Me.cmdFromFile.TabIndex = 51
        Me.cmdFromFile.Text = "UPLOAD FROM FILE"
        Me.cmdFromFile.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdFromFile.UseVisualStyleBackColor = False
        '
        'imgPerson
        '
        Me.imgPerson.Location = New System.Drawing.Point(21, 4)
        Me.imgPerson.Name = "imgPerson"
        Me.imgPerson.Size = New System.Drawing.Size(394, 180)
        Me.imgPerson.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgPerson.TabIndex = 50
        Me.imgPerson.TabStop = False
        '
        'frmPeople_Details
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(469, 743)
        Me.Controls.Add(Me.taCustomer)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPeople_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Person Details || HR | People Maintenance | People Details"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.imgGender_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgGender_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSalut_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSalut_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSurname_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSurname_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgFirstName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgFirstName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPageAddress.ResumeLayout(False)
        Me.tabPageAddress.PerformLayout()
        Me.taCustomer.ResumeLayout(False)
        Me.tabAccounting.ResumeLayout(False)
        Me.tabAccounting.PerformLayout()
        Me.grpNormalHours.ResumeLayout(False)
        Me.grpNormalHours.PerformLayout()
        CType(Me.numSunday, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSaturday, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFriday, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numThursday, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numWednesday, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTuesday, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMonday, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNormalHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.numOvertimePay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSalary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHourlyPay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHybridWeeklyCount.ResumeLayout(False)
        Me.pnlHybridWeeklyCount.PerformLayout()
        CType(Me.btnHelp_WeeklyHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNormalHours_Weekly, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPhoto.ResumeLayout(False)
        CType(Me.imgPerson, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblPerson As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNumberValue As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents imgFirstName_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgFirstName_Left As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents dtpDateOfBirth As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents imgGender_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgGender_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgSalut_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgSalut_Left As System.Windows.Forms.PictureBox
    Friend WithEvents cboGender As EvtaVio.WELTERACombo
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboSalut As EvtaVio.WELTERACombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents imgSurname_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgSurname_Left As System.Windows.Forms.PictureBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtSurname As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtMiddleName As System.Windows.Forms.TextBox
    Friend WithEvents tabPageAddress As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAddressLine3 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCounty As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressLine2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressLine1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents taCustomer As System.Windows.Forms.TabControl
    Friend WithEvents tabAccounting As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optHourly As System.Windows.Forms.RadioButton
    Friend WithEvents optSalary As System.Windows.Forms.RadioButton
    Friend WithEvents numHourlyPay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents numSalary As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtExternalPayrollCode As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboJobRole As System.Windows.Forms.ComboBox
    Friend WithEvents numNormalHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numOvertimePay As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboGang As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents tabPhoto As System.Windows.Forms.TabPage
    Friend WithEvents cmdFromCamera As System.Windows.Forms.Button
    Friend WithEvents cmdFromFile As System.Windows.Forms.Button
    Friend WithEvents imgPerson As System.Windows.Forms.PictureBox
    Friend WithEvents grpNormalHours As System.Windows.Forms.GroupBox
    Friend WithEvents numSunday As System.Windows.Forms.NumericUpDown
    Friend WithEvents numSaturday As System.Windows.Forms.NumericUpDown
    Friend WithEvents numFriday As System.Windows.Forms.NumericUpDown
    Friend WithEvents numThursday As System.Windows.Forms.NumericUpDown
    Friend WithEvents numWednesday As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSunday As System.Windows.Forms.Label
    Friend WithEvents lblSaturday As System.Windows.Forms.Label
    Friend WithEvents lblFriday As System.Windows.Forms.Label
    Friend WithEvents lblThursday As System.Windows.Forms.Label
    Friend WithEvents lblWednesday As System.Windows.Forms.Label
    Friend WithEvents numTuesday As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTuesday As System.Windows.Forms.Label
    Friend WithEvents numMonday As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMonday As System.Windows.Forms.Label
    Friend WithEvents lblSundayOvertimeBy As System.Windows.Forms.Label
    Friend WithEvents lblSaturdayOvertimeBy As System.Windows.Forms.Label
    Friend WithEvents lblFridayOvertimeBy As System.Windows.Forms.Label
    Friend WithEvents lblThursdayOvertimeBy As System.Windows.Forms.Label
    Friend WithEvents lblWednesdayOvertimeBy As System.Windows.Forms.Label
    Friend WithEvents lblTuesdayOvertimeBy As System.Windows.Forms.Label
    Friend WithEvents lblMondayOvertimeBy As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmdAddFaceImages As System.Windows.Forms.Button
    Friend WithEvents pnlHybridWeeklyCount As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents numNormalHours_Weekly As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents btnHelp_WeeklyHours As System.Windows.Forms.PictureBox
    Friend WithEvents cboSite As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkFieldWorker As System.Windows.Forms.CheckBox
End Class
