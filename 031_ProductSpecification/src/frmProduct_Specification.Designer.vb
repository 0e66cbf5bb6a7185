<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProduct_Specification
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProduct_Specification))
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.cmdImageClear = New System.Windows.Forms.Button()
        Me.cmdImageBrowse = New System.Windows.Forms.Button()
        Me.dtpValidFrom = New System.Windows.Forms.DateTimePicker()
        Me.cboCustomer = New EvtaVio.WELTERACombo()
        Me.cboProductGroup = New EvtaVio.WELTERACombo()
        Me.txtRef = New System.Windows.Forms.TextBox()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.lblLabel = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.dtpValidTo = New System.Windows.Forms.DateTimePicker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.imgGridHelp = New System.Windows.Forms.PictureBox()
        Me.cmdAddDetail = New System.Windows.Forms.Button()
        Me.cmdRemoveDetail = New System.Windows.Forms.Button()
        Me.imgImage = New System.Windows.Forms.PictureBox()
        Me.imgStatusCustomer_Left = New System.Windows.Forms.PictureBox()
        Me.imgStatusCustomer_Right = New System.Windows.Forms.PictureBox()
        Me.imgStatusRef_Left = New System.Windows.Forms.PictureBox()
        Me.imgStatusRef_Right = New System.Windows.Forms.PictureBox()
        Me.imgStatusValidFrom_Right = New System.Windows.Forms.PictureBox()
        Me.imgStatusValidTo_Right = New System.Windows.Forms.PictureBox()
        Me.imgStatusValidTo_Left = New System.Windows.Forms.PictureBox()
        Me.imgStatusValidFrom_Left = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdAttachmentClear = New System.Windows.Forms.Button()
        Me.cmdAttachmentBrowse = New System.Windows.Forms.Button()
        Me.lblAttachmentName = New System.Windows.Forms.Label()
        Me.cmdAttachmentView = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgGridHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStatusCustomer_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStatusCustomer_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStatusRef_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStatusRef_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStatusValidFrom_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStatusValidTo_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStatusValidTo_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStatusValidFrom_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 284)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 13)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "Enabled:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(399, 140)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Image:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 260)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "Valid To:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 236)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Valid From:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 211)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Customer:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 186)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Produce Group:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 162)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Reference:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Number:"
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(117, 288)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 30
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'cmdImageClear
        '
        Me.cmdImageClear.Location = New System.Drawing.Point(634, 156)
        Me.cmdImageClear.Name = "cmdImageClear"
        Me.cmdImageClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdImageClear.TabIndex = 29
        Me.cmdImageClear.Text = "Clear"
        Me.cmdImageClear.UseVisualStyleBackColor = True
        '
        'cmdImageBrowse
        '
        Me.cmdImageBrowse.Location = New System.Drawing.Point(634, 185)
        Me.cmdImageBrowse.Name = "cmdImageBrowse"
        Me.cmdImageBrowse.Size = New System.Drawing.Size(75, 23)
        Me.cmdImageBrowse.TabIndex = 28
        Me.cmdImageBrowse.Text = "Browse"
        Me.cmdImageBrowse.UseVisualStyleBackColor = True
        '
        'dtpValidFrom
        '
        Me.dtpValidFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidFrom.Location = New System.Drawing.Point(117, 236)
        Me.dtpValidFrom.Name = "dtpValidFrom"
        Me.dtpValidFrom.Size = New System.Drawing.Size(97, 20)
        Me.dtpValidFrom.TabIndex = 25
        '
        'cboCustomer
        '
        Me.cboCustomer.DisplayColumns = Nothing
        Me.cboCustomer.DisplaySeperator = ""
        Me.cboCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer.ExactMatch = True
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(117, 209)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(241, 21)
        Me.cboCustomer.SupressKeys = False
        Me.cboCustomer.TabIndex = 24
        '
        'cboProductGroup
        '
        Me.cboProductGroup.DisplayColumns = Nothing
        Me.cboProductGroup.DisplaySeperator = ""
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.ExactMatch = True
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(117, 182)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(241, 21)
        Me.cboProductGroup.SupressKeys = False
        Me.cboProductGroup.TabIndex = 23
        '
        'txtRef
        '
        Me.txtRef.Location = New System.Drawing.Point(117, 156)
        Me.txtRef.Name = "txtRef"
        Me.txtRef.Size = New System.Drawing.Size(241, 20)
        Me.txtRef.TabIndex = 22
        '
        'lblNumber
        '
        Me.lblNumber.AutoSize = True
        Me.lblNumber.Location = New System.Drawing.Point(114, 140)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(52, 13)
        Me.lblNumber.TabIndex = 21
        Me.lblNumber.Text = "{Number}"
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblLabel.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabel.ForeColor = System.Drawing.Color.White
        Me.lblLabel.Location = New System.Drawing.Point(8, 9)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(296, 23)
        Me.lblLabel.TabIndex = 11
        Me.lblLabel.Text = "PRODUCT SPECIFICATIONS"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblLabel)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(821, 38)
        Me.Panel2.TabIndex = 11
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = Global.Product_Specification.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(103, 55)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = Global.Product_Specification.My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(7, 55)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'dtpValidTo
        '
        Me.dtpValidTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidTo.Location = New System.Drawing.Point(117, 262)
        Me.dtpValidTo.Name = "dtpValidTo"
        Me.dtpValidTo.Size = New System.Drawing.Size(97, 20)
        Me.dtpValidTo.TabIndex = 26
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(821, 126)
        Me.Panel1.TabIndex = 20
        '
        'dgvDetails
        '
        Me.dgvDetails.AllowUserToAddRows = False
        Me.dgvDetails.AllowUserToDeleteRows = False
        Me.dgvDetails.AllowUserToResizeColumns = False
        Me.dgvDetails.AllowUserToResizeRows = False
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(0, 403)
        Me.dgvDetails.MultiSelect = False
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.RowHeadersVisible = False
        Me.dgvDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvDetails.Size = New System.Drawing.Size(721, 208)
        Me.dgvDetails.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 387)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 13)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "Details:"
        '
        'imgGridHelp
        '
        Me.imgGridHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgGridHelp.Image = Global.Product_Specification.My.Resources.Resources.Question
        Me.imgGridHelp.Location = New System.Drawing.Point(99, 380)
        Me.imgGridHelp.Name = "imgGridHelp"
        Me.imgGridHelp.Size = New System.Drawing.Size(21, 21)
        Me.imgGridHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgGridHelp.TabIndex = 42
        Me.imgGridHelp.TabStop = False
        '
        'cmdAddDetail
        '
        Me.cmdAddDetail.Image = Global.Product_Specification.My.Resources.Resources.Add
        Me.cmdAddDetail.Location = New System.Drawing.Point(79, 379)
        Me.cmdAddDetail.Name = "cmdAddDetail"
        Me.cmdAddDetail.Size = New System.Drawing.Size(22, 23)
        Me.cmdAddDetail.TabIndex = 41
        Me.cmdAddDetail.Text = "+"
        Me.cmdAddDetail.UseVisualStyleBackColor = True
        '
        'cmdRemoveDetail
        '
        Me.cmdRemoveDetail.Image = Global.Product_Specification.My.Resources.Resources.Delete
        Me.cmdRemoveDetail.Location = New System.Drawing.Point(60, 379)
        Me.cmdRemoveDetail.Name = "cmdRemoveDetail"
        Me.cmdRemoveDetail.Size = New System.Drawing.Size(22, 23)
        Me.cmdRemoveDetail.TabIndex = 40
        Me.cmdRemoveDetail.Text = "-"
        Me.cmdRemoveDetail.UseVisualStyleBackColor = True
        '
        'imgImage
        '
        Me.imgImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgImage.Image = Global.Product_Specification.My.Resources.Resources.Info_100x100px
        Me.imgImage.Location = New System.Drawing.Point(399, 156)
        Me.imgImage.Name = "imgImage"
        Me.imgImage.Size = New System.Drawing.Size(229, 149)
        Me.imgImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgImage.TabIndex = 27
        Me.imgImage.TabStop = False
        '
        'imgStatusCustomer_Left
        '
        Me.imgStatusCustomer_Left.Image = Global.Product_Specification.My.Resources.Resources.OrangeLight_Left
        Me.imgStatusCustomer_Left.Location = New System.Drawing.Point(108, 208)
        Me.imgStatusCustomer_Left.Name = "imgStatusCustomer_Left"
        Me.imgStatusCustomer_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgStatusCustomer_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgStatusCustomer_Left.TabIndex = 43
        Me.imgStatusCustomer_Left.TabStop = False
        '
        'imgStatusCustomer_Right
        '
        Me.imgStatusCustomer_Right.Image = Global.Product_Specification.My.Resources.Resources.OrangeLight_Right
        Me.imgStatusCustomer_Right.Location = New System.Drawing.Point(358, 209)
        Me.imgStatusCustomer_Right.Name = "imgStatusCustomer_Right"
        Me.imgStatusCustomer_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgStatusCustomer_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgStatusCustomer_Right.TabIndex = 44
        Me.imgStatusCustomer_Right.TabStop = False
        '
        'imgStatusRef_Left
        '
        Me.imgStatusRef_Left.Image = Global.Product_Specification.My.Resources.Resources.RedLight_Left
        Me.imgStatusRef_Left.Location = New System.Drawing.Point(108, 155)
        Me.imgStatusRef_Left.Name = "imgStatusRef_Left"
        Me.imgStatusRef_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgStatusRef_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgStatusRef_Left.TabIndex = 45
        Me.imgStatusRef_Left.TabStop = False
        '
        'imgStatusRef_Right
        '
        Me.imgStatusRef_Right.Image = Global.Product_Specification.My.Resources.Resources.RedLight_Right
        Me.imgStatusRef_Right.Location = New System.Drawing.Point(358, 155)
        Me.imgStatusRef_Right.Name = "imgStatusRef_Right"
        Me.imgStatusRef_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgStatusRef_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgStatusRef_Right.TabIndex = 46
        Me.imgStatusRef_Right.TabStop = False
        '
        'imgStatusValidFrom_Right
        '
        Me.imgStatusValidFrom_Right.Image = Global.Product_Specification.My.Resources.Resources.OrangeLight_Right
        Me.imgStatusValidFrom_Right.Location = New System.Drawing.Point(214, 235)
        Me.imgStatusValidFrom_Right.Name = "imgStatusValidFrom_Right"
        Me.imgStatusValidFrom_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgStatusValidFrom_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgStatusValidFrom_Right.TabIndex = 47
        Me.imgStatusValidFrom_Right.TabStop = False
        '
        'imgStatusValidTo_Right
        '
        Me.imgStatusValidTo_Right.Image = Global.Product_Specification.My.Resources.Resources.OrangeLight_Right
        Me.imgStatusValidTo_Right.Location = New System.Drawing.Point(214, 261)
        Me.imgStatusValidTo_Right.Name = "imgStatusValidTo_Right"
        Me.imgStatusValidTo_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgStatusValidTo_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgStatusValidTo_Right.TabIndex = 48
        Me.imgStatusValidTo_Right.TabStop = False
        '
        'imgStatusValidTo_Left
        '
        Me.imgStatusValidTo_Left.Image = Global.Product_Specification.My.Resources.Resources.OrangeLight_Left
        Me.imgStatusValidTo_Left.Location = New System.Drawing.Point(108, 261)
        Me.imgStatusValidTo_Left.Name = "imgStatusValidTo_Left"
        Me.imgStatusValidTo_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgStatusValidTo_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgStatusValidTo_Left.TabIndex = 49
        Me.imgStatusValidTo_Left.TabStop = False
        '
        'imgStatusValidFrom_Left
        '
        Me.imgStatusValidFrom_Left.Image = Global.Product_Specification.My.Resources.Resources.OrangeLight_Left
        Me.imgStatusValidFrom_Left.Location = New System.Drawing.Point(108, 235)
        Me.imgStatusValidFrom_Left.Name = "imgStatusValidFrom_Left"
        Me.imgStatusValidFrom_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgStatusValidFrom_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgStatusValidFrom_Left.TabIndex = 50
        Me.imgStatusValidFrom_Left.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 321)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(99, 13)
        Me.Label10.TabIndex = 51
        Me.Label10.Text = "File Attachment:"
        '
        'cmdAttachmentClear
        '
        Me.cmdAttachmentClear.Location = New System.Drawing.Point(279, 316)
        Me.cmdAttachmentClear.Name = "cmdAttachmentClear"
        Me.cmdAttachmentClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdAttachmentClear.TabIndex = 53
        Me.cmdAttachmentClear.Text = "Clear"
        Me.cmdAttachmentClear.UseVisualStyleBackColor = True
        '
        'cmdAttachmentBrowse
        '
        Me.cmdAttachmentBrowse.Location = New System.Drawing.Point(198, 316)
        Me.cmdAttachmentBrowse.Name = "cmdAttachmentBrowse"
        Me.cmdAttachmentBrowse.Size = New System.Drawing.Size(75, 23)
        Me.cmdAttachmentBrowse.TabIndex = 52
        Me.cmdAttachmentBrowse.Text = "Browse"
        Me.cmdAttachmentBrowse.UseVisualStyleBackColor = True
        '
        'lblAttachmentName
        '
        Me.lblAttachmentName.AutoSize = True
        Me.lblAttachmentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttachmentName.Location = New System.Drawing.Point(115, 342)
        Me.lblAttachmentName.Name = "lblAttachmentName"
        Me.lblAttachmentName.Size = New System.Drawing.Size(117, 13)
        Me.lblAttachmentName.TabIndex = 54
        Me.lblAttachmentName.Text = "{Attachment Name}"
        '
        'cmdAttachmentView
        '
        Me.cmdAttachmentView.Location = New System.Drawing.Point(117, 316)
        Me.cmdAttachmentView.Name = "cmdAttachmentView"
        Me.cmdAttachmentView.Size = New System.Drawing.Size(75, 23)
        Me.cmdAttachmentView.TabIndex = 55
        Me.cmdAttachmentView.Text = "View"
        Me.cmdAttachmentView.UseVisualStyleBackColor = True
        '
        'frmProduct_Specification
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(721, 611)
        Me.Controls.Add(Me.cmdAttachmentView)
        Me.Controls.Add(Me.lblAttachmentName)
        Me.Controls.Add(Me.cmdAttachmentClear)
        Me.Controls.Add(Me.cmdAttachmentBrowse)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.dtpValidFrom)
        Me.Controls.Add(Me.dtpValidTo)
        Me.Controls.Add(Me.txtRef)
        Me.Controls.Add(Me.imgStatusValidFrom_Left)
        Me.Controls.Add(Me.imgStatusValidTo_Left)
        Me.Controls.Add(Me.imgStatusValidTo_Right)
        Me.Controls.Add(Me.imgStatusValidFrom_Right)
        Me.Controls.Add(Me.imgStatusRef_Right)
        Me.Controls.Add(Me.imgStatusRef_Left)
        Me.Controls.Add(Me.cboCustomer)
        Me.Controls.Add(Me.imgStatusCustomer_Right)
        Me.Controls.Add(Me.imgStatusCustomer_Left)
        Me.Controls.Add(Me.imgGridHelp)
        Me.Controls.Add(Me.cmdAddDetail)
        Me.Controls.Add(Me.cmdRemoveDetail)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.dgvDetails)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.cmdImageClear)
        Me.Controls.Add(Me.cmdImageBrowse)
        Me.Controls.Add(Me.imgImage)
        Me.Controls.Add(Me.cboProductGroup)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmProduct_Specification"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Product Specification || Specifications | Product Specification | Product Sp" &
    "ecification"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgGridHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStatusCustomer_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStatusCustomer_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStatusRef_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStatusRef_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStatusValidFrom_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStatusValidTo_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStatusValidTo_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStatusValidFrom_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents chkEnabled As CheckBox
    Friend WithEvents cmdImageClear As Button
    Friend WithEvents cmdImageBrowse As Button
    Friend WithEvents imgImage As PictureBox
    Friend WithEvents dtpValidFrom As DateTimePicker
    Friend WithEvents cboCustomer As EvtaVio.WELTERACombo
    Friend WithEvents cboProductGroup As EvtaVio.WELTERACombo
    Friend WithEvents txtRef As TextBox
    Friend WithEvents lblNumber As Label
    Friend WithEvents lblLabel As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents dtpValidTo As DateTimePicker
    Friend WithEvents Panel1 As Panel
    Friend WithEvents dgvDetails As DataGridView
    Friend WithEvents Label9 As Label
    Friend WithEvents cmdAddDetail As Button
    Friend WithEvents cmdRemoveDetail As Button
    Friend WithEvents imgGridHelp As PictureBox
    Friend WithEvents imgStatusCustomer_Left As PictureBox
    Friend WithEvents imgStatusCustomer_Right As PictureBox
    Friend WithEvents imgStatusRef_Left As PictureBox
    Friend WithEvents imgStatusRef_Right As PictureBox
    Friend WithEvents imgStatusValidFrom_Right As PictureBox
    Friend WithEvents imgStatusValidTo_Right As PictureBox
    Friend WithEvents imgStatusValidTo_Left As PictureBox
    Friend WithEvents imgStatusValidFrom_Left As PictureBox
    Friend WithEvents Label10 As Label
    Friend WithEvents cmdAttachmentClear As Button
    Friend WithEvents cmdAttachmentBrowse As Button
    Friend WithEvents lblAttachmentName As Label
    Friend WithEvents cmdAttachmentView As Button
End Class
