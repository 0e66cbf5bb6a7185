Partial Class frmShelf_Life_Check
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShelf_Life_Check))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblShelfLife = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdTracePallet = New System.Windows.Forms.Button()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.lblCheck_LoggedBy = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.grpPalletOrProductionOrder = New System.Windows.Forms.GroupBox()
        Me.lblHarvestDate = New System.Windows.Forms.Label()
        Me.dtpHarvestDate = New System.Windows.Forms.DateTimePicker()
        Me.cboCustomer = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cboSupplier = New System.Windows.Forms.ComboBox()
        Me.cboField = New System.Windows.Forms.ComboBox()
        Me.cboPalletVariety = New System.Windows.Forms.ComboBox()
        Me.lblPalletStatus = New System.Windows.Forms.Label()
        Me.lblPalletQuantity = New System.Windows.Forms.Label()
        Me.lblPalletProduct = New System.Windows.Forms.Label()
        Me.lblPalletNumber = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.lblField = New System.Windows.Forms.Label()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbDays = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.pnlDay1 = New System.Windows.Forms.Panel()
        Me.cmdDay1_Image = New System.Windows.Forms.Button()
        Me.numDays_1 = New System.Windows.Forms.NumericUpDown()
        Me.pnlDay2 = New System.Windows.Forms.Panel()
        Me.cmdDay2_Image = New System.Windows.Forms.Button()
        Me.numDays_2 = New System.Windows.Forms.NumericUpDown()
        Me.pnlDay3 = New System.Windows.Forms.Panel()
        Me.cmdDay3_Image = New System.Windows.Forms.Button()
        Me.numDays_3 = New System.Windows.Forms.NumericUpDown()
        Me.pnlDay4 = New System.Windows.Forms.Panel()
        Me.cmdDay4_Image = New System.Windows.Forms.Button()
        Me.numDays_4 = New System.Windows.Forms.NumericUpDown()
        Me.pnlDay5 = New System.Windows.Forms.Panel()
        Me.cmdDay5_Image = New System.Windows.Forms.Button()
        Me.numDays_5 = New System.Windows.Forms.NumericUpDown()
        Me.pnlDay6 = New System.Windows.Forms.Panel()
        Me.cmdDay6_Image = New System.Windows.Forms.Button()
        Me.numDays_6 = New System.Windows.Forms.NumericUpDown()
        Me.pnlDay7 = New System.Windows.Forms.Panel()
        Me.cmdDay7_Image = New System.Windows.Forms.Button()
        Me.numDays_7 = New System.Windows.Forms.NumericUpDown()
        Me.pnlDay8 = New System.Windows.Forms.Panel()
        Me.cmdDay8_Image = New System.Windows.Forms.Button()
        Me.numDays_8 = New System.Windows.Forms.NumericUpDown()
        Me.pnlDay9 = New System.Windows.Forms.Panel()
        Me.cmdDay9_Image = New System.Windows.Forms.Button()
        Me.numDays_9 = New System.Windows.Forms.NumericUpDown()
        Me.pnlDay10 = New System.Windows.Forms.Panel()
        Me.cmdDay10_Image = New System.Windows.Forms.Button()
        Me.numDays_10 = New System.Windows.Forms.NumericUpDown()
        Me.pnlDay11 = New System.Windows.Forms.Panel()
        Me.cmdDay11_Image = New System.Windows.Forms.Button()
        Me.numDays_11 = New System.Windows.Forms.NumericUpDown()
        Me.pnlDay12 = New System.Windows.Forms.Panel()
        Me.cmdDay12_Image = New System.Windows.Forms.Button()
        Me.numDays_12 = New System.Windows.Forms.NumericUpDown()
        Me.pnlDay13 = New System.Windows.Forms.Panel()
        Me.cmdDay13_Image = New System.Windows.Forms.Button()
        Me.numDays_13 = New System.Windows.Forms.NumericUpDown()
        Me.pnlDay14 = New System.Windows.Forms.Panel()
        Me.cmdDay14_Image = New System.Windows.Forms.Button()
        Me.numDays_14 = New System.Windows.Forms.NumericUpDown()
        Me.gbPerfotect = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblC02_Day7 = New System.Windows.Forms.Label()
        Me.lblC02_Day6 = New System.Windows.Forms.Label()
        Me.lblC02_Day5 = New System.Windows.Forms.Label()
        Me.lblC02_Day4 = New System.Windows.Forms.Label()
        Me.lblC02_Day3 = New System.Windows.Forms.Label()
        Me.lblC02_Day2 = New System.Windows.Forms.Label()
        Me.lblC02_Day1 = New System.Windows.Forms.Label()
        Me.numPerfotecDays_7_CO2 = New System.Windows.Forms.NumericUpDown()
        Me.numPerfotecDays_6_CO2 = New System.Windows.Forms.NumericUpDown()
        Me.numPerfotecDays_5_CO2 = New System.Windows.Forms.NumericUpDown()
        Me.numPerfotecDays_4_CO2 = New System.Windows.Forms.NumericUpDown()
        Me.numPerfotecDays_3_CO2 = New System.Windows.Forms.NumericUpDown()
        Me.numPerfotecDays_2_CO2 = New System.Windows.Forms.NumericUpDown()
        Me.numPerfotecDays_1_CO2 = New System.Windows.Forms.NumericUpDown()
        Me.numPerfotecDays_7_O2 = New System.Windows.Forms.NumericUpDown()
        Me.lbl02_Day7 = New System.Windows.Forms.Label()
        Me.numPerfotecDays_6_O2 = New System.Windows.Forms.NumericUpDown()
        Me.lbl02_Day6 = New System.Windows.Forms.Label()
        Me.numPerfotecDays_5_O2 = New System.Windows.Forms.NumericUpDown()
        Me.lbl02_Day5 = New System.Windows.Forms.Label()
        Me.numPerfotecDays_4_O2 = New System.Windows.Forms.NumericUpDown()
        Me.lbl02_Day4 = New System.Windows.Forms.Label()
        Me.numPerfotecDays_3_O2 = New System.Windows.Forms.NumericUpDown()
        Me.lbl02_Day3 = New System.Windows.Forms.Label()
        Me.numPerfotecDays_2_O2 = New System.Windows.Forms.NumericUpDown()
        Me.lbl02_Day2 = New System.Windows.Forms.Label()
        Me.numPerfotecDays_1_O2 = New System.Windows.Forms.NumericUpDown()
        Me.lbl02_Day1 = New System.Windows.Forms.Label()
        Me.gbBasicDetails = New System.Windows.Forms.GroupBox()
        Me.numDisplayUntilDate_JulianCode = New System.Windows.Forms.NumericUpDown()
        Me.btnExpiryDateAlert = New Common_Tasks.Controls.MainMenuButton()
        Me.lblWeights = New System.Windows.Forms.Label()
        Me.cmdWeights = New System.Windows.Forms.Button()
        Me.lblCheck_TotalDays = New System.Windows.Forms.Label()
        Me.lblCheck_DaysOnShelfLife = New System.Windows.Forms.Label()
        Me.numCheck_QuantitySamples = New System.Windows.Forms.NumericUpDown()
        Me.dtpCheck_DisplayUntil = New System.Windows.Forms.DateTimePicker()
        Me.numCheck_AmbientTemp = New System.Windows.Forms.NumericUpDown()
        Me.numCheck_PackedWeight = New System.Windows.Forms.NumericUpDown()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.chkCheck_Active = New System.Windows.Forms.CheckBox()
        Me.numCheck_PreShelfLifeDays = New System.Windows.Forms.NumericUpDown()
        Me.numCheck_ColdStorageTemp = New System.Windows.Forms.NumericUpDown()
        Me.chkCheck_Perfotec = New System.Windows.Forms.CheckBox()
        Me.lblDisplayUntilDate_JulianCode = New System.Windows.Forms.Label()
        Me.chkCheck_Chilled = New System.Windows.Forms.CheckBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.dtpCheck_CheckUntil = New System.Windows.Forms.DateTimePicker()
        Me.dtpCheck_StartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblCheck_Number = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.gbResults = New System.Windows.Forms.GroupBox()
        Me.numResults_WeightEndOfBB = New System.Windows.Forms.NumericUpDown()
        Me.lblEnd_Weights = New System.Windows.Forms.Label()
        Me.cmdEnd_Weights = New System.Windows.Forms.Button()
        Me.lblNoMoistureLossEndOfBB = New System.Windows.Forms.Label()
        Me.lblNoWeightLossEndOfBB = New System.Windows.Forms.Label()
        Me.lblBeforeDateOfAction = New System.Windows.Forms.Label()
        Me.dtpResults_DateOfAction = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.numResults_MoistureLossEndOfBB = New System.Windows.Forms.NumericUpDown()
        Me.numResults_WeightLossEndOfBB = New System.Windows.Forms.NumericUpDown()
        Me.lblWeightLossEndOfBB = New System.Windows.Forms.Label()
        Me.lblResults_DayOfFail = New System.Windows.Forms.Label()
        Me.txtResults_Defects = New System.Windows.Forms.TextBox()
        Me.txtResults_TextureQuality = New System.Windows.Forms.TextBox()
        Me.numResults_Brix = New System.Windows.Forms.NumericUpDown()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.chkResults_ActionTaken = New System.Windows.Forms.CheckBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtResults_EatingQuality = New System.Windows.Forms.TextBox()
        Me.txtResults_Comments = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.numResults_MoistureLoss = New System.Windows.Forms.NumericUpDown()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.cmdClearSignature = New System.Windows.Forms.Button()
        Me.imgSignature = New System.Windows.Forms.PictureBox()
        Me.cboFailureComment = New System.Windows.Forms.ComboBox()
        Me.lblFailureComment = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grpPalletOrProductionOrder.SuspendLayout()
        Me.gbDays.SuspendLayout()
        Me.pnlDay1.SuspendLayout()
        CType(Me.numDays_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDay2.SuspendLayout()
        CType(Me.numDays_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDay3.SuspendLayout()
        CType(Me.numDays_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDay4.SuspendLayout()
        CType(Me.numDays_4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDay5.SuspendLayout()
        CType(Me.numDays_5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDay6.SuspendLayout()
        CType(Me.numDays_6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDay7.SuspendLayout()
        CType(Me.numDays_7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDay8.SuspendLayout()
        CType(Me.numDays_8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDay9.SuspendLayout()
        CType(Me.numDays_9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDay10.SuspendLayout()
        CType(Me.numDays_10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDay11.SuspendLayout()
        CType(Me.numDays_11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDay12.SuspendLayout()
        CType(Me.numDays_12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDay13.SuspendLayout()
        CType(Me.numDays_13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDay14.SuspendLayout()
        CType(Me.numDays_14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbPerfotect.SuspendLayout()
        CType(Me.numPerfotecDays_7_CO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPerfotecDays_6_CO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPerfotecDays_5_CO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPerfotecDays_4_CO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPerfotecDays_3_CO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPerfotecDays_2_CO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPerfotecDays_1_CO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPerfotecDays_7_O2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPerfotecDays_6_O2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPerfotecDays_5_O2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPerfotecDays_4_O2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPerfotecDays_3_O2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPerfotecDays_2_O2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPerfotecDays_1_O2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbBasicDetails.SuspendLayout()
        CType(Me.numDisplayUntilDate_JulianCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCheck_QuantitySamples, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCheck_AmbientTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCheck_PackedWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCheck_PreShelfLifeDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCheck_ColdStorageTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbResults.SuspendLayout()
        CType(Me.numResults_WeightEndOfBB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numResults_MoistureLossEndOfBB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numResults_WeightLossEndOfBB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numResults_Brix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numResults_MoistureLoss, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSignature, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblShelfLife)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(880, 38)
        Me.Panel1.TabIndex = 54
        '
        'lblShelfLife
        '
        Me.lblShelfLife.AutoSize = True
        Me.lblShelfLife.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblShelfLife.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShelfLife.ForeColor = System.Drawing.Color.White
        Me.lblShelfLife.Location = New System.Drawing.Point(9, 6)
        Me.lblShelfLife.Name = "lblShelfLife"
        Me.lblShelfLife.Size = New System.Drawing.Size(140, 23)
        Me.lblShelfLife.TabIndex = 44
        Me.lblShelfLife.Text = "SHELF LIFE"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DimGray
        Me.Panel2.Controls.Add(Me.cmdTracePallet)
        Me.Panel2.Controls.Add(Me.Label61)
        Me.Panel2.Controls.Add(Me.lblCheck_LoggedBy)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.cmdCancel)
        Me.Panel2.Controls.Add(Me.cmdSave)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(880, 126)
        Me.Panel2.TabIndex = 56
        '
        'cmdTracePallet
        '
        Me.cmdTracePallet.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdTracePallet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTracePallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTracePallet.Image = My.Resources.Resources.Search
        Me.cmdTracePallet.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdTracePallet.Location = New System.Drawing.Point(777, 56)
        Me.cmdTracePallet.Name = "cmdTracePallet"
        Me.cmdTracePallet.Size = New System.Drawing.Size(90, 50)
        Me.cmdTracePallet.TabIndex = 55
        Me.cmdTracePallet.Text = "TRACE"
        Me.cmdTracePallet.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdTracePallet.UseVisualStyleBackColor = False
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.ForeColor = System.Drawing.Color.White
        Me.Label61.Location = New System.Drawing.Point(217, 93)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(79, 13)
        Me.Label61.TabIndex = 98
        Me.Label61.Text = "Last Saved By:"
        '
        'lblCheck_LoggedBy
        '
        Me.lblCheck_LoggedBy.AutoSize = True
        Me.lblCheck_LoggedBy.ForeColor = System.Drawing.Color.White
        Me.lblCheck_LoggedBy.Location = New System.Drawing.Point(302, 93)
        Me.lblCheck_LoggedBy.Name = "lblCheck_LoggedBy"
        Me.lblCheck_LoggedBy.Size = New System.Drawing.Size(63, 13)
        Me.lblCheck_LoggedBy.TabIndex = 85
        Me.lblCheck_LoggedBy.Text = "{LoggedBy}"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(109, 56)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 52
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(13, 56)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 51
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'grpPalletOrProductionOrder
        '
        Me.grpPalletOrProductionOrder.Controls.Add(Me.lblHarvestDate)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.dtpHarvestDate)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.cboCustomer)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.Label16)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.cboSupplier)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.cboField)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.cboPalletVariety)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.lblPalletStatus)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.lblPalletQuantity)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.lblPalletProduct)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.lblPalletNumber)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.Label62)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.lblField)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.lblSupplier)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.Label5)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.Label3)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.Label2)
        Me.grpPalletOrProductionOrder.Controls.Add(Me.Label1)
        Me.grpPalletOrProductionOrder.Location = New System.Drawing.Point(12, 132)
        Me.grpPalletOrProductionOrder.Name = "grpPalletOrProductionOrder"
        Me.grpPalletOrProductionOrder.Size = New System.Drawing.Size(271, 224)
        Me.grpPalletOrProductionOrder.TabIndex = 0
        Me.grpPalletOrProductionOrder.TabStop = False
        Me.grpPalletOrProductionOrder.Text = "Pallet"
        '
        'lblHarvestDate
        '
        Me.lblHarvestDate.AutoSize = True
        Me.lblHarvestDate.Location = New System.Drawing.Point(6, 202)
        Me.lblHarvestDate.Name = "lblHarvestDate"
        Me.lblHarvestDate.Size = New System.Drawing.Size(70, 13)
        Me.lblHarvestDate.TabIndex = 74
        Me.lblHarvestDate.Text = "Harvest Date"
        '
        'dtpHarvestDate
        '
        Me.dtpHarvestDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHarvestDate.Location = New System.Drawing.Point(93, 198)
        Me.dtpHarvestDate.Name = "dtpHarvestDate"
        Me.dtpHarvestDate.Size = New System.Drawing.Size(82, 20)
        Me.dtpHarvestDate.TabIndex = 73
        '
        'cboCustomer
        '
        Me.cboCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(93, 172)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(153, 21)
        Me.cboCustomer.TabIndex = 72
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 175)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(51, 13)
        Me.Label16.TabIndex = 71
        Me.Label16.Text = "Customer"
        '
        'cboSupplier
        '
        Me.cboSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSupplier.FormattingEnabled = True
        Me.cboSupplier.Location = New System.Drawing.Point(93, 96)
        Me.cboSupplier.Name = "cboSupplier"
        Me.cboSupplier.Size = New System.Drawing.Size(153, 21)
        Me.cboSupplier.TabIndex = 70
        '
        'cboField
        '
        Me.cboField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField.FormattingEnabled = True
        Me.cboField.Location = New System.Drawing.Point(93, 120)
        Me.cboField.Name = "cboField"
        Me.cboField.Size = New System.Drawing.Size(153, 21)
        Me.cboField.TabIndex = 69
        '
        'cboPalletVariety
        '
        Me.cboPalletVariety.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPalletVariety.FormattingEnabled = True
        Me.cboPalletVariety.Location = New System.Drawing.Point(93, 146)
        Me.cboPalletVariety.Name = "cboPalletVariety"
        Me.cboPalletVariety.Size = New System.Drawing.Size(153, 21)
        Me.cboPalletVariety.TabIndex = 68
        '
        'lblPalletStatus
        '
        Me.lblPalletStatus.AutoSize = True
        Me.lblPalletStatus.Location = New System.Drawing.Point(90, 80)
        Me.lblPalletStatus.Name = "lblPalletStatus"
        Me.lblPalletStatus.Size = New System.Drawing.Size(45, 13)
        Me.lblPalletStatus.TabIndex = 67
        Me.lblPalletStatus.Text = "{Status}"
        '
        'lblPalletQuantity
        '
        Me.lblPalletQuantity.AutoSize = True
        Me.lblPalletQuantity.Location = New System.Drawing.Point(90, 59)
        Me.lblPalletQuantity.Name = "lblPalletQuantity"
        Me.lblPalletQuantity.Size = New System.Drawing.Size(54, 13)
        Me.lblPalletQuantity.TabIndex = 65
        Me.lblPalletQuantity.Text = "{Quantity}"
        '
        'lblPalletProduct
        '
        Me.lblPalletProduct.AutoSize = True
        Me.lblPalletProduct.Location = New System.Drawing.Point(90, 38)
        Me.lblPalletProduct.Name = "lblPalletProduct"
        Me.lblPalletProduct.Size = New System.Drawing.Size(52, 13)
        Me.lblPalletProduct.TabIndex = 64
        Me.lblPalletProduct.Text = "{Product}"
        '
        'lblPalletNumber
        '
        Me.lblPalletNumber.AutoSize = True
        Me.lblPalletNumber.Location = New System.Drawing.Point(90, 17)
        Me.lblPalletNumber.Name = "lblPalletNumber"
        Me.lblPalletNumber.Size = New System.Drawing.Size(52, 13)
        Me.lblPalletNumber.TabIndex = 63
        Me.lblPalletNumber.Text = "{Number}"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(6, 149)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(39, 13)
        Me.Label62.TabIndex = 62
        Me.Label62.Text = "Variety"
        '
        'lblField
        '
        Me.lblField.AutoSize = True
        Me.lblField.Location = New System.Drawing.Point(6, 127)
        Me.lblField.Name = "lblField"
        Me.lblField.Size = New System.Drawing.Size(29, 13)
        Me.lblField.TabIndex = 62
        Me.lblField.Text = "Field"
        '
        'lblSupplier
        '
        Me.lblSupplier.AutoSize = True
        Me.lblSupplier.Location = New System.Drawing.Point(6, 105)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(45, 13)
        Me.lblSupplier.TabIndex = 62
        Me.lblSupplier.Text = "Supplier"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 83)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 13)
        Me.Label5.TabIndex = 62
        Me.Label5.Text = "Status"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "Quantity"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "Product"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "Number"
        '
        'gbDays
        '
        Me.gbDays.Controls.Add(Me.Label6)
        Me.gbDays.Controls.Add(Me.Label4)
        Me.gbDays.Controls.Add(Me.Label20)
        Me.gbDays.Controls.Add(Me.pnlDay1)
        Me.gbDays.Controls.Add(Me.pnlDay2)
        Me.gbDays.Controls.Add(Me.pnlDay3)
        Me.gbDays.Controls.Add(Me.pnlDay4)
        Me.gbDays.Controls.Add(Me.pnlDay5)
        Me.gbDays.Controls.Add(Me.pnlDay6)
        Me.gbDays.Controls.Add(Me.pnlDay7)
        Me.gbDays.Controls.Add(Me.pnlDay8)
        Me.gbDays.Controls.Add(Me.pnlDay9)
        Me.gbDays.Controls.Add(Me.pnlDay10)
        Me.gbDays.Controls.Add(Me.pnlDay11)
        Me.gbDays.Controls.Add(Me.pnlDay12)
        Me.gbDays.Controls.Add(Me.pnlDay13)
        Me.gbDays.Controls.Add(Me.pnlDay14)
        Me.gbDays.Location = New System.Drawing.Point(12, 362)
        Me.gbDays.Name = "gbDays"
        Me.gbDays.Size = New System.Drawing.Size(214, 298)
        Me.gbDays.TabIndex = 2
        Me.gbDays.TabStop = False
        Me.gbDays.Text = "Day Checks"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(112, 218)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 52)
        Me.Label6.TabIndex = 89
        Me.Label6.Text = "Click a day to add/view images"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 279)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(187, 13)
        Me.Label4.TabIndex = 87
        Me.Label4.Text = "Coloured border is the forecast fail day"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 217)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(84, 52)
        Me.Label20.TabIndex = 87
        Me.Label20.Text = "Quality Checks: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1=Green" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2=Amber" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3=Red"
        '
        'pnlDay1
        '
        Me.pnlDay1.AutoSize = True
        Me.pnlDay1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDay1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDay1.Controls.Add(Me.cmdDay1_Image)
        Me.pnlDay1.Controls.Add(Me.numDays_1)
        Me.pnlDay1.Location = New System.Drawing.Point(6, 14)
        Me.pnlDay1.Name = "pnlDay1"
        Me.pnlDay1.Size = New System.Drawing.Size(96, 27)
        Me.pnlDay1.TabIndex = 100
        '
        'cmdDay1_Image
        '
        Me.cmdDay1_Image.Location = New System.Drawing.Point(3, 4)
        Me.cmdDay1_Image.Name = "cmdDay1_Image"
        Me.cmdDay1_Image.Size = New System.Drawing.Size(49, 20)
        Me.cmdDay1_Image.TabIndex = 88
        Me.cmdDay1_Image.Text = "Day 1"
        Me.cmdDay1_Image.UseVisualStyleBackColor = True
        '
        'numDays_1
        '
        Me.numDays_1.Location = New System.Drawing.Point(51, 4)
        Me.numDays_1.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numDays_1.Name = "numDays_1"
        Me.numDays_1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays_1.Size = New System.Drawing.Size(42, 20)
        Me.numDays_1.TabIndex = 0
        Me.numDays_1.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'pnlDay2
        '
        Me.pnlDay2.AutoSize = True
        Me.pnlDay2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDay2.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDay2.Controls.Add(Me.cmdDay2_Image)
        Me.pnlDay2.Controls.Add(Me.numDays_2)
        Me.pnlDay2.Location = New System.Drawing.Point(6, 44)
        Me.pnlDay2.Name = "pnlDay2"
        Me.pnlDay2.Size = New System.Drawing.Size(96, 26)
        Me.pnlDay2.TabIndex = 101
        '
        'cmdDay2_Image
        '
        Me.cmdDay2_Image.Location = New System.Drawing.Point(3, 3)
        Me.cmdDay2_Image.Name = "cmdDay2_Image"
        Me.cmdDay2_Image.Size = New System.Drawing.Size(49, 20)
        Me.cmdDay2_Image.TabIndex = 88
        Me.cmdDay2_Image.Text = "Day 2"
        Me.cmdDay2_Image.UseVisualStyleBackColor = True
        '
        'numDays_2
        '
        Me.numDays_2.Location = New System.Drawing.Point(51, 3)
        Me.numDays_2.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numDays_2.Name = "numDays_2"
        Me.numDays_2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays_2.Size = New System.Drawing.Size(42, 20)
        Me.numDays_2.TabIndex = 1
        Me.numDays_2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'pnlDay3
        '
        Me.pnlDay3.AutoSize = True
        Me.pnlDay3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDay3.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDay3.Controls.Add(Me.cmdDay3_Image)
        Me.pnlDay3.Controls.Add(Me.numDays_3)
        Me.pnlDay3.Location = New System.Drawing.Point(6, 73)
        Me.pnlDay3.Name = "pnlDay3"
        Me.pnlDay3.Size = New System.Drawing.Size(96, 26)
        Me.pnlDay3.TabIndex = 103
        '
        'cmdDay3_Image
        '
        Me.cmdDay3_Image.Location = New System.Drawing.Point(3, 3)
        Me.cmdDay3_Image.Name = "cmdDay3_Image"
        Me.cmdDay3_Image.Size = New System.Drawing.Size(49, 20)
        Me.cmdDay3_Image.TabIndex = 88
        Me.cmdDay3_Image.Text = "Day 3"
        Me.cmdDay3_Image.UseVisualStyleBackColor = True
        '
        'numDays_3
        '
        Me.numDays_3.Location = New System.Drawing.Point(51, 3)
        Me.numDays_3.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numDays_3.Name = "numDays_3"
        Me.numDays_3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays_3.Size = New System.Drawing.Size(42, 20)
        Me.numDays_3.TabIndex = 2
        Me.numDays_3.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'pnlDay4
        '
        Me.pnlDay4.AutoSize = True
        Me.pnlDay4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDay4.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDay4.Controls.Add(Me.cmdDay4_Image)
        Me.pnlDay4.Controls.Add(Me.numDays_4)
        Me.pnlDay4.Location = New System.Drawing.Point(6, 102)
        Me.pnlDay4.Name = "pnlDay4"
        Me.pnlDay4.Size = New System.Drawing.Size(96, 26)
        Me.pnlDay4.TabIndex = 114
        '
        'cmdDay4_Image
        '
        Me.cmdDay4_Image.Location = New System.Drawing.Point(3, 3)
        Me.cmdDay4_Image.Name = "cmdDay4_Image"
        Me.cmdDay4_Image.Size = New System.Drawing.Size(49, 20)
        Me.cmdDay4_Image.TabIndex = 88
        Me.cmdDay4_Image.Text = "Day 4"
        Me.cmdDay4_Image.UseVisualStyleBackColor = True
        '
        'numDays_4
        '
        Me.numDays_4.Location = New System.Drawing.Point(51, 3)
        Me.numDays_4.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numDays_4.Name = "numDays_4"
        Me.numDays_4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays_4.Size = New System.Drawing.Size(42, 20)
        Me.numDays_4.TabIndex = 3
        Me.numDays_4.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'pnlDay5
        '
        Me.pnlDay5.AutoSize = True
        Me.pnlDay5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDay5.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDay5.Controls.Add(Me.cmdDay5_Image)
        Me.pnlDay5.Controls.Add(Me.numDays_5)
        Me.pnlDay5.Location = New System.Drawing.Point(6, 131)
        Me.pnlDay5.Name = "pnlDay5"
        Me.pnlDay5.Size = New System.Drawing.Size(96, 27)
        Me.pnlDay5.TabIndex = 104
        '
        'cmdDay5_Image
        '
        Me.cmdDay5_Image.Location = New System.Drawing.Point(3, 4)
        Me.cmdDay5_Image.Name = "cmdDay5_Image"
        Me.cmdDay5_Image.Size = New System.Drawing.Size(49, 20)
        Me.cmdDay5_Image.TabIndex = 88
        Me.cmdDay5_Image.Text = "Day 5"
        Me.cmdDay5_Image.UseVisualStyleBackColor = True
        '
        'numDays_5
        '
        Me.numDays_5.Location = New System.Drawing.Point(51, 3)
        Me.numDays_5.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numDays_5.Name = "numDays_5"
        Me.numDays_5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays_5.Size = New System.Drawing.Size(42, 20)
        Me.numDays_5.TabIndex = 4
        Me.numDays_5.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'pnlDay6
        '
        Me.pnlDay6.AutoSize = True
        Me.pnlDay6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDay6.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDay6.Controls.Add(Me.cmdDay6_Image)
        Me.pnlDay6.Controls.Add(Me.numDays_6)
        Me.pnlDay6.Location = New System.Drawing.Point(6, 160)
        Me.pnlDay6.Name = "pnlDay6"
        Me.pnlDay6.Size = New System.Drawing.Size(96, 26)
        Me.pnlDay6.TabIndex = 105
        '
        'cmdDay6_Image
        '
        Me.cmdDay6_Image.Location = New System.Drawing.Point(3, 3)
        Me.cmdDay6_Image.Name = "cmdDay6_Image"
        Me.cmdDay6_Image.Size = New System.Drawing.Size(49, 20)
        Me.cmdDay6_Image.TabIndex = 88
        Me.cmdDay6_Image.Text = "Day 6"
        Me.cmdDay6_Image.UseVisualStyleBackColor = True
        '
        'numDays_6
        '
        Me.numDays_6.Location = New System.Drawing.Point(51, 3)
        Me.numDays_6.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numDays_6.Name = "numDays_6"
        Me.numDays_6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays_6.Size = New System.Drawing.Size(42, 20)
        Me.numDays_6.TabIndex = 5
        Me.numDays_6.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'pnlDay7
        '
        Me.pnlDay7.AutoSize = True
        Me.pnlDay7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDay7.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDay7.Controls.Add(Me.cmdDay7_Image)
        Me.pnlDay7.Controls.Add(Me.numDays_7)
        Me.pnlDay7.Location = New System.Drawing.Point(6, 189)
        Me.pnlDay7.Name = "pnlDay7"
        Me.pnlDay7.Size = New System.Drawing.Size(96, 26)
        Me.pnlDay7.TabIndex = 106
        '
        'cmdDay7_Image
        '
        Me.cmdDay7_Image.Location = New System.Drawing.Point(3, 3)
        Me.cmdDay7_Image.Name = "cmdDay7_Image"
        Me.cmdDay7_Image.Size = New System.Drawing.Size(49, 20)
        Me.cmdDay7_Image.TabIndex = 88
        Me.cmdDay7_Image.Text = "Day 7"
        Me.cmdDay7_Image.UseVisualStyleBackColor = True
        '
        'numDays_7
        '
        Me.numDays_7.Location = New System.Drawing.Point(51, 3)
        Me.numDays_7.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numDays_7.Name = "numDays_7"
        Me.numDays_7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays_7.Size = New System.Drawing.Size(42, 20)
        Me.numDays_7.TabIndex = 6
        Me.numDays_7.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'pnlDay8
        '
        Me.pnlDay8.AutoSize = True
        Me.pnlDay8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDay8.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDay8.Controls.Add(Me.cmdDay8_Image)
        Me.pnlDay8.Controls.Add(Me.numDays_8)
        Me.pnlDay8.Location = New System.Drawing.Point(108, 14)
        Me.pnlDay8.Name = "pnlDay8"
        Me.pnlDay8.Size = New System.Drawing.Size(96, 27)
        Me.pnlDay8.TabIndex = 107
        '
        'cmdDay8_Image
        '
        Me.cmdDay8_Image.Location = New System.Drawing.Point(3, 4)
        Me.cmdDay8_Image.Name = "cmdDay8_Image"
        Me.cmdDay8_Image.Size = New System.Drawing.Size(49, 20)
        Me.cmdDay8_Image.TabIndex = 88
        Me.cmdDay8_Image.Text = "Day 8"
        Me.cmdDay8_Image.UseVisualStyleBackColor = True
        '
        'numDays_8
        '
        Me.numDays_8.Location = New System.Drawing.Point(51, 4)
        Me.numDays_8.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numDays_8.Name = "numDays_8"
        Me.numDays_8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays_8.Size = New System.Drawing.Size(42, 20)
        Me.numDays_8.TabIndex = 7
        Me.numDays_8.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'pnlDay9
        '
        Me.pnlDay9.AutoSize = True
        Me.pnlDay9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDay9.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDay9.Controls.Add(Me.cmdDay9_Image)
        Me.pnlDay9.Controls.Add(Me.numDays_9)
        Me.pnlDay9.Location = New System.Drawing.Point(108, 44)
        Me.pnlDay9.Name = "pnlDay9"
        Me.pnlDay9.Size = New System.Drawing.Size(96, 26)
        Me.pnlDay9.TabIndex = 108
        '
        'cmdDay9_Image
        '
        Me.cmdDay9_Image.Location = New System.Drawing.Point(3, 3)
        Me.cmdDay9_Image.Name = "cmdDay9_Image"
        Me.cmdDay9_Image.Size = New System.Drawing.Size(49, 20)
        Me.cmdDay9_Image.TabIndex = 88
        Me.cmdDay9_Image.Text = "Day 9"
        Me.cmdDay9_Image.UseVisualStyleBackColor = True
        '
        'numDays_9
        '
        Me.numDays_9.Location = New System.Drawing.Point(51, 3)
        Me.numDays_9.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numDays_9.Name = "numDays_9"
        Me.numDays_9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays_9.Size = New System.Drawing.Size(42, 20)
        Me.numDays_9.TabIndex = 8
        Me.numDays_9.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'pnlDay10
        '
        Me.pnlDay10.AutoSize = True
        Me.pnlDay10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDay10.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDay10.Controls.Add(Me.cmdDay10_Image)
        Me.pnlDay10.Controls.Add(Me.numDays_10)
        Me.pnlDay10.Location = New System.Drawing.Point(108, 73)
        Me.pnlDay10.Name = "pnlDay10"
        Me.pnlDay10.Size = New System.Drawing.Size(96, 26)
        Me.pnlDay10.TabIndex = 109
        '
        'cmdDay10_Image
        '
        Me.cmdDay10_Image.Location = New System.Drawing.Point(3, 3)
        Me.cmdDay10_Image.Name = "cmdDay10_Image"
        Me.cmdDay10_Image.Size = New System.Drawing.Size(49, 20)
        Me.cmdDay10_Image.TabIndex = 88
        Me.cmdDay10_Image.Text = "Day 10"
        Me.cmdDay10_Image.UseVisualStyleBackColor = True
        '
        'numDays_10
        '
        Me.numDays_10.Location = New System.Drawing.Point(51, 3)
        Me.numDays_10.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numDays_10.Name = "numDays_10"
        Me.numDays_10.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays_10.Size = New System.Drawing.Size(42, 20)
        Me.numDays_10.TabIndex = 9
        Me.numDays_10.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'pnlDay11
        '
        Me.pnlDay11.AutoSize = True
        Me.pnlDay11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDay11.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDay11.Controls.Add(Me.cmdDay11_Image)
        Me.pnlDay11.Controls.Add(Me.numDays_11)
        Me.pnlDay11.Location = New System.Drawing.Point(108, 102)
        Me.pnlDay11.Name = "pnlDay11"
        Me.pnlDay11.Size = New System.Drawing.Size(96, 26)
        Me.pnlDay11.TabIndex = 110
        '
        'cmdDay11_Image
        '
        Me.cmdDay11_Image.Location = New System.Drawing.Point(3, 3)
        Me.cmdDay11_Image.Name = "cmdDay11_Image"
        Me.cmdDay11_Image.Size = New System.Drawing.Size(49, 20)
        Me.cmdDay11_Image.TabIndex = 88
        Me.cmdDay11_Image.Text = "Day 11"
        Me.cmdDay11_Image.UseVisualStyleBackColor = True
        '
        'numDays_11
        '
        Me.numDays_11.Location = New System.Drawing.Point(51, 3)
        Me.numDays_11.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numDays_11.Name = "numDays_11"
        Me.numDays_11.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays_11.Size = New System.Drawing.Size(42, 20)
        Me.numDays_11.TabIndex = 10
        Me.numDays_11.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'pnlDay12
        '
        Me.pnlDay12.AutoSize = True
        Me.pnlDay12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDay12.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDay12.Controls.Add(Me.cmdDay12_Image)
        Me.pnlDay12.Controls.Add(Me.numDays_12)
        Me.pnlDay12.Location = New System.Drawing.Point(108, 131)
        Me.pnlDay12.Name = "pnlDay12"
        Me.pnlDay12.Size = New System.Drawing.Size(96, 26)
        Me.pnlDay12.TabIndex = 111
        '
        'cmdDay12_Image
        '
        Me.cmdDay12_Image.Location = New System.Drawing.Point(3, 3)
        Me.cmdDay12_Image.Name = "cmdDay12_Image"
        Me.cmdDay12_Image.Size = New System.Drawing.Size(49, 20)
        Me.cmdDay12_Image.TabIndex = 88
        Me.cmdDay12_Image.Text = "Day 12"
        Me.cmdDay12_Image.UseVisualStyleBackColor = True
        '
        'numDays_12
        '
        Me.numDays_12.Location = New System.Drawing.Point(51, 3)
        Me.numDays_12.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numDays_12.Name = "numDays_12"
        Me.numDays_12.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays_12.Size = New System.Drawing.Size(42, 20)
        Me.numDays_12.TabIndex = 11
        Me.numDays_12.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'pnlDay13
        '
        Me.pnlDay13.AutoSize = True
        Me.pnlDay13.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDay13.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDay13.Controls.Add(Me.cmdDay13_Image)
        Me.pnlDay13.Controls.Add(Me.numDays_13)
        Me.pnlDay13.Location = New System.Drawing.Point(108, 160)
        Me.pnlDay13.Name = "pnlDay13"
        Me.pnlDay13.Size = New System.Drawing.Size(96, 27)
        Me.pnlDay13.TabIndex = 112
        '
        'cmdDay13_Image
        '
        Me.cmdDay13_Image.Location = New System.Drawing.Point(3, 4)
        Me.cmdDay13_Image.Name = "cmdDay13_Image"
        Me.cmdDay13_Image.Size = New System.Drawing.Size(49, 20)
        Me.cmdDay13_Image.TabIndex = 88
        Me.cmdDay13_Image.Text = "Day 13"
        Me.cmdDay13_Image.UseVisualStyleBackColor = True
        '
        'numDays_13
        '
        Me.numDays_13.Location = New System.Drawing.Point(51, 4)
        Me.numDays_13.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numDays_13.Name = "numDays_13"
        Me.numDays_13.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays_13.Size = New System.Drawing.Size(42, 20)
        Me.numDays_13.TabIndex = 12
        Me.numDays_13.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'pnlDay14
        '
        Me.pnlDay14.AutoSize = True
        Me.pnlDay14.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDay14.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDay14.Controls.Add(Me.cmdDay14_Image)
        Me.pnlDay14.Controls.Add(Me.numDays_14)
        Me.pnlDay14.Location = New System.Drawing.Point(108, 190)
        Me.pnlDay14.Name = "pnlDay14"
        Me.pnlDay14.Size = New System.Drawing.Size(96, 26)
        Me.pnlDay14.TabIndex = 113
        '
        'cmdDay14_Image
        '
        Me.cmdDay14_Image.Location = New System.Drawing.Point(3, 3)
        Me.cmdDay14_Image.Name = "cmdDay14_Image"
        Me.cmdDay14_Image.Size = New System.Drawing.Size(49, 20)
        Me.cmdDay14_Image.TabIndex = 88
        Me.cmdDay14_Image.Text = "Day 14"
        Me.cmdDay14_Image.UseVisualStyleBackColor = True
        '
        'numDays_14
        '
        Me.numDays_14.Location = New System.Drawing.Point(51, 3)
        Me.numDays_14.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numDays_14.Name = "numDays_14"
        Me.numDays_14.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numDays_14.Size = New System.Drawing.Size(42, 20)
        Me.numDays_14.TabIndex = 13
        Me.numDays_14.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'gbPerfotect
        '
        Me.gbPerfotect.Controls.Add(Me.Label15)
        Me.gbPerfotect.Controls.Add(Me.Label14)
        Me.gbPerfotect.Controls.Add(Me.lblC02_Day7)
        Me.gbPerfotect.Controls.Add(Me.lblC02_Day6)
        Me.gbPerfotect.Controls.Add(Me.lblC02_Day5)
        Me.gbPerfotect.Controls.Add(Me.lblC02_Day4)
        Me.gbPerfotect.Controls.Add(Me.lblC02_Day3)
        Me.gbPerfotect.Controls.Add(Me.lblC02_Day2)
        Me.gbPerfotect.Controls.Add(Me.lblC02_Day1)
        Me.gbPerfotect.Controls.Add(Me.numPerfotecDays_7_CO2)
        Me.gbPerfotect.Controls.Add(Me.numPerfotecDays_6_CO2)
        Me.gbPerfotect.Controls.Add(Me.numPerfotecDays_5_CO2)
        Me.gbPerfotect.Controls.Add(Me.numPerfotecDays_4_CO2)
        Me.gbPerfotect.Controls.Add(Me.numPerfotecDays_3_CO2)
        Me.gbPerfotect.Controls.Add(Me.numPerfotecDays_2_CO2)
        Me.gbPerfotect.Controls.Add(Me.numPerfotecDays_1_CO2)
        Me.gbPerfotect.Controls.Add(Me.numPerfotecDays_7_O2)
        Me.gbPerfotect.Controls.Add(Me.lbl02_Day7)
        Me.gbPerfotect.Controls.Add(Me.numPerfotecDays_6_O2)
        Me.gbPerfotect.Controls.Add(Me.lbl02_Day6)
        Me.gbPerfotect.Controls.Add(Me.numPerfotecDays_5_O2)
        Me.gbPerfotect.Controls.Add(Me.lbl02_Day5)
        Me.gbPerfotect.Controls.Add(Me.numPerfotecDays_4_O2)
        Me.gbPerfotect.Controls.Add(Me.lbl02_Day4)
        Me.gbPerfotect.Controls.Add(Me.numPerfotecDays_3_O2)
        Me.gbPerfotect.Controls.Add(Me.lbl02_Day3)
        Me.gbPerfotect.Controls.Add(Me.numPerfotecDays_2_O2)
        Me.gbPerfotect.Controls.Add(Me.lbl02_Day2)
        Me.gbPerfotect.Controls.Add(Me.numPerfotecDays_1_O2)
        Me.gbPerfotect.Controls.Add(Me.lbl02_Day1)
        Me.gbPerfotect.Location = New System.Drawing.Point(631, 362)
        Me.gbPerfotect.Name = "gbPerfotect"
        Me.gbPerfotect.Size = New System.Drawing.Size(241, 213)
        Me.gbPerfotect.TabIndex = 4
        Me.gbPerfotect.TabStop = False
        Me.gbPerfotect.Text = "Perfotec Day Checks"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(37, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(23, 13)
        Me.Label15.TabIndex = 80
        Me.Label15.Text = "O2"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(162, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(31, 13)
        Me.Label14.TabIndex = 79
        Me.Label14.Text = "CO2"
        '
        'lblC02_Day7
        '
        Me.lblC02_Day7.AutoSize = True
        Me.lblC02_Day7.Location = New System.Drawing.Point(126, 191)
        Me.lblC02_Day7.Name = "lblC02_Day7"
        Me.lblC02_Day7.Size = New System.Drawing.Size(35, 13)
        Me.lblC02_Day7.TabIndex = 78
        Me.lblC02_Day7.Text = "Day 7"
        '
        'lblC02_Day6
        '
        Me.lblC02_Day6.AutoSize = True
        Me.lblC02_Day6.Location = New System.Drawing.Point(126, 165)
        Me.lblC02_Day6.Name = "lblC02_Day6"
        Me.lblC02_Day6.Size = New System.Drawing.Size(35, 13)
        Me.lblC02_Day6.TabIndex = 77
        Me.lblC02_Day6.Text = "Day 6"
        '
        'lblC02_Day5
        '
        Me.lblC02_Day5.AutoSize = True
        Me.lblC02_Day5.Location = New System.Drawing.Point(126, 139)
        Me.lblC02_Day5.Name = "lblC02_Day5"
        Me.lblC02_Day5.Size = New System.Drawing.Size(35, 13)
        Me.lblC02_Day5.TabIndex = 76
        Me.lblC02_Day5.Text = "Day 5"
        '
        'lblC02_Day4
        '
        Me.lblC02_Day4.AutoSize = True
        Me.lblC02_Day4.Location = New System.Drawing.Point(126, 113)
        Me.lblC02_Day4.Name = "lblC02_Day4"
        Me.lblC02_Day4.Size = New System.Drawing.Size(35, 13)
        Me.lblC02_Day4.TabIndex = 75
        Me.lblC02_Day4.Text = "Day 4"
        '
        'lblC02_Day3
        '
        Me.lblC02_Day3.AutoSize = True
        Me.lblC02_Day3.Location = New System.Drawing.Point(126, 87)
        Me.lblC02_Day3.Name = "lblC02_Day3"
        Me.lblC02_Day3.Size = New System.Drawing.Size(35, 13)
        Me.lblC02_Day3.TabIndex = 74
        Me.lblC02_Day3.Text = "Day 3"
        '
        'lblC02_Day2
        '
        Me.lblC02_Day2.AutoSize = True
        Me.lblC02_Day2.Location = New System.Drawing.Point(126, 61)
        Me.lblC02_Day2.Name = "lblC02_Day2"
        Me.lblC02_Day2.Size = New System.Drawing.Size(35, 13)
        Me.lblC02_Day2.TabIndex = 73
        Me.lblC02_Day2.Text = "Day 2"
        '
        'lblC02_Day1
        '
        Me.lblC02_Day1.AutoSize = True
        Me.lblC02_Day1.Location = New System.Drawing.Point(126, 35)
        Me.lblC02_Day1.Name = "lblC02_Day1"
        Me.lblC02_Day1.Size = New System.Drawing.Size(35, 13)
        Me.lblC02_Day1.TabIndex = 72
        Me.lblC02_Day1.Text = "Day 1"
        '
        'numPerfotecDays_7_CO2
        '
        Me.numPerfotecDays_7_CO2.DecimalPlaces = 2
        Me.numPerfotecDays_7_CO2.Location = New System.Drawing.Point(167, 188)
        Me.numPerfotecDays_7_CO2.Name = "numPerfotecDays_7_CO2"
        Me.numPerfotecDays_7_CO2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPerfotecDays_7_CO2.Size = New System.Drawing.Size(60, 20)
        Me.numPerfotecDays_7_CO2.TabIndex = 13
        Me.numPerfotecDays_7_CO2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'numPerfotecDays_6_CO2
        '
        Me.numPerfotecDays_6_CO2.DecimalPlaces = 2
        Me.numPerfotecDays_6_CO2.Location = New System.Drawing.Point(167, 162)
        Me.numPerfotecDays_6_CO2.Name = "numPerfotecDays_6_CO2"
        Me.numPerfotecDays_6_CO2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPerfotecDays_6_CO2.Size = New System.Drawing.Size(60, 20)
        Me.numPerfotecDays_6_CO2.TabIndex = 12
        Me.numPerfotecDays_6_CO2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'numPerfotecDays_5_CO2
        '
        Me.numPerfotecDays_5_CO2.DecimalPlaces = 2
        Me.numPerfotecDays_5_CO2.Location = New System.Drawing.Point(167, 136)
        Me.numPerfotecDays_5_CO2.Name = "numPerfotecDays_5_CO2"
        Me.numPerfotecDays_5_CO2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPerfotecDays_5_CO2.Size = New System.Drawing.Size(60, 20)
        Me.numPerfotecDays_5_CO2.TabIndex = 11
        Me.numPerfotecDays_5_CO2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'numPerfotecDays_4_CO2
        '
        Me.numPerfotecDays_4_CO2.DecimalPlaces = 2
        Me.numPerfotecDays_4_CO2.Location = New System.Drawing.Point(167, 110)
        Me.numPerfotecDays_4_CO2.Name = "numPerfotecDays_4_CO2"
        Me.numPerfotecDays_4_CO2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPerfotecDays_4_CO2.Size = New System.Drawing.Size(60, 20)
        Me.numPerfotecDays_4_CO2.TabIndex = 10
        Me.numPerfotecDays_4_CO2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'numPerfotecDays_3_CO2
        '
        Me.numPerfotecDays_3_CO2.DecimalPlaces = 2
        Me.numPerfotecDays_3_CO2.Location = New System.Drawing.Point(167, 84)
        Me.numPerfotecDays_3_CO2.Name = "numPerfotecDays_3_CO2"
        Me.numPerfotecDays_3_CO2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPerfotecDays_3_CO2.Size = New System.Drawing.Size(60, 20)
        Me.numPerfotecDays_3_CO2.TabIndex = 9
        Me.numPerfotecDays_3_CO2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'numPerfotecDays_2_CO2
        '
        Me.numPerfotecDays_2_CO2.DecimalPlaces = 2
        Me.numPerfotecDays_2_CO2.Location = New System.Drawing.Point(167, 58)
        Me.numPerfotecDays_2_CO2.Name = "numPerfotecDays_2_CO2"
        Me.numPerfotecDays_2_CO2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPerfotecDays_2_CO2.Size = New System.Drawing.Size(60, 20)
        Me.numPerfotecDays_2_CO2.TabIndex = 8
        Me.numPerfotecDays_2_CO2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'numPerfotecDays_1_CO2
        '
        Me.numPerfotecDays_1_CO2.DecimalPlaces = 2
        Me.numPerfotecDays_1_CO2.Location = New System.Drawing.Point(167, 32)
        Me.numPerfotecDays_1_CO2.Name = "numPerfotecDays_1_CO2"
        Me.numPerfotecDays_1_CO2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPerfotecDays_1_CO2.Size = New System.Drawing.Size(60, 20)
        Me.numPerfotecDays_1_CO2.TabIndex = 7
        Me.numPerfotecDays_1_CO2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'numPerfotecDays_7_O2
        '
        Me.numPerfotecDays_7_O2.DecimalPlaces = 2
        Me.numPerfotecDays_7_O2.Location = New System.Drawing.Point(47, 189)
        Me.numPerfotecDays_7_O2.Name = "numPerfotecDays_7_O2"
        Me.numPerfotecDays_7_O2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPerfotecDays_7_O2.Size = New System.Drawing.Size(60, 20)
        Me.numPerfotecDays_7_O2.TabIndex = 6
        Me.numPerfotecDays_7_O2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lbl02_Day7
        '
        Me.lbl02_Day7.AutoSize = True
        Me.lbl02_Day7.Location = New System.Drawing.Point(6, 191)
        Me.lbl02_Day7.Name = "lbl02_Day7"
        Me.lbl02_Day7.Size = New System.Drawing.Size(35, 13)
        Me.lbl02_Day7.TabIndex = 71
        Me.lbl02_Day7.Text = "Day 7"
        '
        'numPerfotecDays_6_O2
        '
        Me.numPerfotecDays_6_O2.DecimalPlaces = 2
        Me.numPerfotecDays_6_O2.Location = New System.Drawing.Point(47, 163)
        Me.numPerfotecDays_6_O2.Name = "numPerfotecDays_6_O2"
        Me.numPerfotecDays_6_O2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPerfotecDays_6_O2.Size = New System.Drawing.Size(60, 20)
        Me.numPerfotecDays_6_O2.TabIndex = 5
        Me.numPerfotecDays_6_O2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lbl02_Day6
        '
        Me.lbl02_Day6.AutoSize = True
        Me.lbl02_Day6.Location = New System.Drawing.Point(6, 165)
        Me.lbl02_Day6.Name = "lbl02_Day6"
        Me.lbl02_Day6.Size = New System.Drawing.Size(35, 13)
        Me.lbl02_Day6.TabIndex = 69
        Me.lbl02_Day6.Text = "Day 6"
        '
        'numPerfotecDays_5_O2
        '
        Me.numPerfotecDays_5_O2.DecimalPlaces = 2
        Me.numPerfotecDays_5_O2.Location = New System.Drawing.Point(47, 137)
        Me.numPerfotecDays_5_O2.Name = "numPerfotecDays_5_O2"
        Me.numPerfotecDays_5_O2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPerfotecDays_5_O2.Size = New System.Drawing.Size(60, 20)
        Me.numPerfotecDays_5_O2.TabIndex = 4
        Me.numPerfotecDays_5_O2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lbl02_Day5
        '
        Me.lbl02_Day5.AutoSize = True
        Me.lbl02_Day5.Location = New System.Drawing.Point(6, 139)
        Me.lbl02_Day5.Name = "lbl02_Day5"
        Me.lbl02_Day5.Size = New System.Drawing.Size(35, 13)
        Me.lbl02_Day5.TabIndex = 67
        Me.lbl02_Day5.Text = "Day 5"
        '
        'numPerfotecDays_4_O2
        '
        Me.numPerfotecDays_4_O2.DecimalPlaces = 2
        Me.numPerfotecDays_4_O2.Location = New System.Drawing.Point(47, 111)
        Me.numPerfotecDays_4_O2.Name = "numPerfotecDays_4_O2"
        Me.numPerfotecDays_4_O2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPerfotecDays_4_O2.Size = New System.Drawing.Size(60, 20)
        Me.numPerfotecDays_4_O2.TabIndex = 3
        Me.numPerfotecDays_4_O2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lbl02_Day4
        '
        Me.lbl02_Day4.AutoSize = True
        Me.lbl02_Day4.Location = New System.Drawing.Point(6, 113)
        Me.lbl02_Day4.Name = "lbl02_Day4"
        Me.lbl02_Day4.Size = New System.Drawing.Size(35, 13)
        Me.lbl02_Day4.TabIndex = 65
        Me.lbl02_Day4.Text = "Day 4"
        '
        'numPerfotecDays_3_O2
        '
        Me.numPerfotecDays_3_O2.DecimalPlaces = 2
        Me.numPerfotecDays_3_O2.Location = New System.Drawing.Point(47, 85)
        Me.numPerfotecDays_3_O2.Name = "numPerfotecDays_3_O2"
        Me.numPerfotecDays_3_O2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPerfotecDays_3_O2.Size = New System.Drawing.Size(60, 20)
        Me.numPerfotecDays_3_O2.TabIndex = 2
        Me.numPerfotecDays_3_O2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lbl02_Day3
        '
        Me.lbl02_Day3.AutoSize = True
        Me.lbl02_Day3.Location = New System.Drawing.Point(6, 87)
        Me.lbl02_Day3.Name = "lbl02_Day3"
        Me.lbl02_Day3.Size = New System.Drawing.Size(35, 13)
        Me.lbl02_Day3.TabIndex = 63
        Me.lbl02_Day3.Text = "Day 3"
        '
        'numPerfotecDays_2_O2
        '
        Me.numPerfotecDays_2_O2.DecimalPlaces = 2
        Me.numPerfotecDays_2_O2.Location = New System.Drawing.Point(47, 59)
        Me.numPerfotecDays_2_O2.Name = "numPerfotecDays_2_O2"
        Me.numPerfotecDays_2_O2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPerfotecDays_2_O2.Size = New System.Drawing.Size(60, 20)
        Me.numPerfotecDays_2_O2.TabIndex = 1
        Me.numPerfotecDays_2_O2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lbl02_Day2
        '
        Me.lbl02_Day2.AutoSize = True
        Me.lbl02_Day2.Location = New System.Drawing.Point(6, 61)
        Me.lbl02_Day2.Name = "lbl02_Day2"
        Me.lbl02_Day2.Size = New System.Drawing.Size(35, 13)
        Me.lbl02_Day2.TabIndex = 61
        Me.lbl02_Day2.Text = "Day 2"
        '
        'numPerfotecDays_1_O2
        '
        Me.numPerfotecDays_1_O2.DecimalPlaces = 2
        Me.numPerfotecDays_1_O2.Location = New System.Drawing.Point(47, 33)
        Me.numPerfotecDays_1_O2.Name = "numPerfotecDays_1_O2"
        Me.numPerfotecDays_1_O2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPerfotecDays_1_O2.Size = New System.Drawing.Size(60, 20)
        Me.numPerfotecDays_1_O2.TabIndex = 0
        Me.numPerfotecDays_1_O2.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lbl02_Day1
        '
        Me.lbl02_Day1.AutoSize = True
        Me.lbl02_Day1.Location = New System.Drawing.Point(6, 35)
        Me.lbl02_Day1.Name = "lbl02_Day1"
        Me.lbl02_Day1.Size = New System.Drawing.Size(35, 13)
        Me.lbl02_Day1.TabIndex = 59
        Me.lbl02_Day1.Text = "Day 1"
        '
        'gbBasicDetails
        '
        Me.gbBasicDetails.Controls.Add(Me.numDisplayUntilDate_JulianCode)
        Me.gbBasicDetails.Controls.Add(Me.btnExpiryDateAlert)
        Me.gbBasicDetails.Controls.Add(Me.lblWeights)
        Me.gbBasicDetails.Controls.Add(Me.cmdWeights)
        Me.gbBasicDetails.Controls.Add(Me.lblCheck_TotalDays)
        Me.gbBasicDetails.Controls.Add(Me.lblCheck_DaysOnShelfLife)
        Me.gbBasicDetails.Controls.Add(Me.numCheck_QuantitySamples)
        Me.gbBasicDetails.Controls.Add(Me.dtpCheck_DisplayUntil)
        Me.gbBasicDetails.Controls.Add(Me.numCheck_AmbientTemp)
        Me.gbBasicDetails.Controls.Add(Me.numCheck_PackedWeight)
        Me.gbBasicDetails.Controls.Add(Me.Label40)
        Me.gbBasicDetails.Controls.Add(Me.chkCheck_Active)
        Me.gbBasicDetails.Controls.Add(Me.numCheck_PreShelfLifeDays)
        Me.gbBasicDetails.Controls.Add(Me.numCheck_ColdStorageTemp)
        Me.gbBasicDetails.Controls.Add(Me.chkCheck_Perfotec)
        Me.gbBasicDetails.Controls.Add(Me.lblDisplayUntilDate_JulianCode)
        Me.gbBasicDetails.Controls.Add(Me.chkCheck_Chilled)
        Me.gbBasicDetails.Controls.Add(Me.Label37)
        Me.gbBasicDetails.Controls.Add(Me.dtpCheck_CheckUntil)
        Me.gbBasicDetails.Controls.Add(Me.dtpCheck_StartDate)
        Me.gbBasicDetails.Controls.Add(Me.lblCheck_Number)
        Me.gbBasicDetails.Controls.Add(Me.Label49)
        Me.gbBasicDetails.Controls.Add(Me.Label39)
        Me.gbBasicDetails.Controls.Add(Me.Label48)
        Me.gbBasicDetails.Controls.Add(Me.Label41)
        Me.gbBasicDetails.Controls.Add(Me.Label21)
        Me.gbBasicDetails.Controls.Add(Me.Label36)
        Me.gbBasicDetails.Controls.Add(Me.Label42)
        Me.gbBasicDetails.Controls.Add(Me.Label43)
        Me.gbBasicDetails.Controls.Add(Me.Label47)
        Me.gbBasicDetails.Controls.Add(Me.Label45)
        Me.gbBasicDetails.Controls.Add(Me.Label38)
        Me.gbBasicDetails.Controls.Add(Me.Label44)
        Me.gbBasicDetails.Controls.Add(Me.Label46)
        Me.gbBasicDetails.Location = New System.Drawing.Point(289, 132)
        Me.gbBasicDetails.Name = "gbBasicDetails"
        Me.gbBasicDetails.Size = New System.Drawing.Size(583, 224)
        Me.gbBasicDetails.TabIndex = 1
        Me.gbBasicDetails.TabStop = False
        Me.gbBasicDetails.Text = "Basic Details"
        '
        'numDisplayUntilDate_JulianCode
        '
        Me.numDisplayUntilDate_JulianCode.Location = New System.Drawing.Point(93, 123)
        Me.numDisplayUntilDate_JulianCode.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numDisplayUntilDate_JulianCode.Name = "numDisplayUntilDate_JulianCode"
        Me.numDisplayUntilDate_JulianCode.Size = New System.Drawing.Size(82, 20)
        Me.numDisplayUntilDate_JulianCode.TabIndex = 88
        Me.numDisplayUntilDate_JulianCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnExpiryDateAlert
        '
        Me.btnExpiryDateAlert.BackColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.btnExpiryDateAlert.ForeColor = System.Drawing.Color.White
        Me.btnExpiryDateAlert.Image = My.Resources.Resources.clock_32x
        Me.btnExpiryDateAlert.ImageAreaColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(13, Byte), Integer), CType(CType(14, Byte), Integer))
        Me.btnExpiryDateAlert.Location = New System.Drawing.Point(172, 173)
        Me.btnExpiryDateAlert.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnExpiryDateAlert.Name = "btnExpiryDateAlert"
        Me.btnExpiryDateAlert.Size = New System.Drawing.Size(238, 42)
        Me.btnExpiryDateAlert.SubText = "Forecast Expiry"
        Me.btnExpiryDateAlert.SubTextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExpiryDateAlert.SubTextForeColor = System.Drawing.Color.White
        Me.btnExpiryDateAlert.TabIndex = 87
        Me.btnExpiryDateAlert.Tag = "QA"
        Me.btnExpiryDateAlert.TitleText = "04/10/2018 (in 4 Days)"
        Me.btnExpiryDateAlert.Visible = False
        '
        'lblWeights
        '
        Me.lblWeights.AutoSize = True
        Me.lblWeights.Location = New System.Drawing.Point(329, 21)
        Me.lblWeights.Name = "lblWeights"
        Me.lblWeights.Size = New System.Drawing.Size(35, 13)
        Me.lblWeights.TabIndex = 86
        Me.lblWeights.Text = "(New)"
        '
        'cmdWeights
        '
        Me.cmdWeights.Location = New System.Drawing.Point(287, 16)
        Me.cmdWeights.Name = "cmdWeights"
        Me.cmdWeights.Size = New System.Drawing.Size(36, 23)
        Me.cmdWeights.TabIndex = 85
        Me.cmdWeights.Text = "SET"
        Me.cmdWeights.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdWeights.UseVisualStyleBackColor = True
        '
        'lblCheck_TotalDays
        '
        Me.lblCheck_TotalDays.AutoSize = True
        Me.lblCheck_TotalDays.Location = New System.Drawing.Point(485, 101)
        Me.lblCheck_TotalDays.Name = "lblCheck_TotalDays"
        Me.lblCheck_TotalDays.Size = New System.Drawing.Size(63, 13)
        Me.lblCheck_TotalDays.TabIndex = 84
        Me.lblCheck_TotalDays.Text = "{TotalDays}"
        '
        'lblCheck_DaysOnShelfLife
        '
        Me.lblCheck_DaysOnShelfLife.AutoSize = True
        Me.lblCheck_DaysOnShelfLife.Location = New System.Drawing.Point(485, 75)
        Me.lblCheck_DaysOnShelfLife.Name = "lblCheck_DaysOnShelfLife"
        Me.lblCheck_DaysOnShelfLife.Size = New System.Drawing.Size(94, 13)
        Me.lblCheck_DaysOnShelfLife.TabIndex = 83
        Me.lblCheck_DaysOnShelfLife.Text = "{DaysOnShelfLife}"
        '
        'numCheck_QuantitySamples
        '
        Me.numCheck_QuantitySamples.Location = New System.Drawing.Point(488, 19)
        Me.numCheck_QuantitySamples.Name = "numCheck_QuantitySamples"
        Me.numCheck_QuantitySamples.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numCheck_QuantitySamples.Size = New System.Drawing.Size(53, 20)
        Me.numCheck_QuantitySamples.TabIndex = 9
        Me.numCheck_QuantitySamples.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'dtpCheck_DisplayUntil
        '
        Me.dtpCheck_DisplayUntil.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCheck_DisplayUntil.Location = New System.Drawing.Point(93, 97)
        Me.dtpCheck_DisplayUntil.Name = "dtpCheck_DisplayUntil"
        Me.dtpCheck_DisplayUntil.Size = New System.Drawing.Size(82, 20)
        Me.dtpCheck_DisplayUntil.TabIndex = 2
        '
        'numCheck_AmbientTemp
        '
        Me.numCheck_AmbientTemp.DecimalPlaces = 2
        Me.numCheck_AmbientTemp.Location = New System.Drawing.Point(287, 123)
        Me.numCheck_AmbientTemp.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.numCheck_AmbientTemp.Name = "numCheck_AmbientTemp"
        Me.numCheck_AmbientTemp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numCheck_AmbientTemp.Size = New System.Drawing.Size(65, 20)
        Me.numCheck_AmbientTemp.TabIndex = 8
        Me.numCheck_AmbientTemp.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'numCheck_PackedWeight
        '
        Me.numCheck_PackedWeight.DecimalPlaces = 2
        Me.numCheck_PackedWeight.Location = New System.Drawing.Point(287, 45)
        Me.numCheck_PackedWeight.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.numCheck_PackedWeight.Name = "numCheck_PackedWeight"
        Me.numCheck_PackedWeight.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numCheck_PackedWeight.Size = New System.Drawing.Size(65, 20)
        Me.numCheck_PackedWeight.TabIndex = 5
        Me.numCheck_PackedWeight.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(6, 163)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(37, 13)
        Me.Label40.TabIndex = 64
        Me.Label40.Text = "Active"
        '
        'chkCheck_Active
        '
        Me.chkCheck_Active.AutoSize = True
        Me.chkCheck_Active.Checked = True
        Me.chkCheck_Active.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCheck_Active.Location = New System.Drawing.Point(93, 162)
        Me.chkCheck_Active.Name = "chkCheck_Active"
        Me.chkCheck_Active.Size = New System.Drawing.Size(15, 14)
        Me.chkCheck_Active.TabIndex = 3
        Me.chkCheck_Active.UseVisualStyleBackColor = True
        '
        'numCheck_PreShelfLifeDays
        '
        Me.numCheck_PreShelfLifeDays.Location = New System.Drawing.Point(488, 45)
        Me.numCheck_PreShelfLifeDays.Name = "numCheck_PreShelfLifeDays"
        Me.numCheck_PreShelfLifeDays.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numCheck_PreShelfLifeDays.Size = New System.Drawing.Size(53, 20)
        Me.numCheck_PreShelfLifeDays.TabIndex = 10
        Me.numCheck_PreShelfLifeDays.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'numCheck_ColdStorageTemp
        '
        Me.numCheck_ColdStorageTemp.DecimalPlaces = 2
        Me.numCheck_ColdStorageTemp.Location = New System.Drawing.Point(287, 97)
        Me.numCheck_ColdStorageTemp.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.numCheck_ColdStorageTemp.Name = "numCheck_ColdStorageTemp"
        Me.numCheck_ColdStorageTemp.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numCheck_ColdStorageTemp.Size = New System.Drawing.Size(65, 20)
        Me.numCheck_ColdStorageTemp.TabIndex = 7
        Me.numCheck_ColdStorageTemp.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'chkCheck_Perfotec
        '
        Me.chkCheck_Perfotec.AutoSize = True
        Me.chkCheck_Perfotec.Location = New System.Drawing.Point(489, 126)
        Me.chkCheck_Perfotec.Name = "chkCheck_Perfotec"
        Me.chkCheck_Perfotec.Size = New System.Drawing.Size(15, 14)
        Me.chkCheck_Perfotec.TabIndex = 6
        Me.chkCheck_Perfotec.UseVisualStyleBackColor = True
        '
        'lblDisplayUntilDate_JulianCode
        '
        Me.lblDisplayUntilDate_JulianCode.AutoSize = True
        Me.lblDisplayUntilDate_JulianCode.Location = New System.Drawing.Point(6, 127)
        Me.lblDisplayUntilDate_JulianCode.Name = "lblDisplayUntilDate_JulianCode"
        Me.lblDisplayUntilDate_JulianCode.Size = New System.Drawing.Size(66, 26)
        Me.lblDisplayUntilDate_JulianCode.TabIndex = 61
        Me.lblDisplayUntilDate_JulianCode.Text = "Display Until" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Julian Date)"
        '
        'chkCheck_Chilled
        '
        Me.chkCheck_Chilled.AutoSize = True
        Me.chkCheck_Chilled.Location = New System.Drawing.Point(287, 74)
        Me.chkCheck_Chilled.Name = "chkCheck_Chilled"
        Me.chkCheck_Chilled.Size = New System.Drawing.Size(15, 14)
        Me.chkCheck_Chilled.TabIndex = 6
        Me.chkCheck_Chilled.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(6, 101)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(65, 13)
        Me.Label37.TabIndex = 61
        Me.Label37.Text = "Display Until"
        '
        'dtpCheck_CheckUntil
        '
        Me.dtpCheck_CheckUntil.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCheck_CheckUntil.Location = New System.Drawing.Point(93, 71)
        Me.dtpCheck_CheckUntil.Name = "dtpCheck_CheckUntil"
        Me.dtpCheck_CheckUntil.Size = New System.Drawing.Size(82, 20)
        Me.dtpCheck_CheckUntil.TabIndex = 1
        '
        'dtpCheck_StartDate
        '
        Me.dtpCheck_StartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCheck_StartDate.Location = New System.Drawing.Point(93, 45)
        Me.dtpCheck_StartDate.Name = "dtpCheck_StartDate"
        Me.dtpCheck_StartDate.Size = New System.Drawing.Size(82, 20)
        Me.dtpCheck_StartDate.TabIndex = 0
        '
        'lblCheck_Number
        '
        Me.lblCheck_Number.AutoSize = True
        Me.lblCheck_Number.Location = New System.Drawing.Point(90, 23)
        Me.lblCheck_Number.Name = "lblCheck_Number"
        Me.lblCheck_Number.Size = New System.Drawing.Size(52, 13)
        Me.lblCheck_Number.TabIndex = 68
        Me.lblCheck_Number.Text = "{Number}"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(385, 101)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(58, 13)
        Me.Label49.TabIndex = 73
        Me.Label49.Text = "Total Days"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(6, 75)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(62, 13)
        Me.Label39.TabIndex = 63
        Me.Label39.Text = "Check Until"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(385, 75)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(93, 13)
        Me.Label48.TabIndex = 72
        Me.Label48.Text = "Days on Shelf Life"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(6, 23)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(78, 13)
        Me.Label41.TabIndex = 65
        Me.Label41.Text = "Check Number"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 49)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(55, 13)
        Me.Label21.TabIndex = 59
        Me.Label21.Text = "Start Date"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(385, 23)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(101, 13)
        Me.Label36.TabIndex = 60
        Me.Label36.Text = "Quantity of Samples"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(183, 23)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(56, 13)
        Me.Label42.TabIndex = 66
        Me.Label42.Text = "Weight (g)"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(385, 49)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(97, 13)
        Me.Label43.TabIndex = 67
        Me.Label43.Text = "Pre-Shelf Life Days"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(183, 127)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(75, 13)
        Me.Label47.TabIndex = 71
        Me.Label47.Text = "Ambient Temp"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(183, 49)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(96, 13)
        Me.Label45.TabIndex = 69
        Me.Label45.Text = "Packed Weight (g)"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(385, 127)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(83, 13)
        Me.Label38.TabIndex = 68
        Me.Label38.Text = "Enable Perfotec"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(183, 75)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(38, 13)
        Me.Label44.TabIndex = 68
        Me.Label44.Text = "Chilled"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(183, 101)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(98, 13)
        Me.Label46.TabIndex = 70
        Me.Label46.Text = "Cold Storage Temp"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(7, 173)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(56, 13)
        Me.Label50.TabIndex = 73
        Me.Label50.Text = "Comments"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(200, 144)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(76, 13)
        Me.Label51.TabIndex = 74
        Me.Label51.Text = "Actions Taken"
        '
        'gbResults
        '
        Me.gbResults.Controls.Add(Me.lblFailureComment)
        Me.gbResults.Controls.Add(Me.cboFailureComment)
        Me.gbResults.Controls.Add(Me.numResults_WeightEndOfBB)
        Me.gbResults.Controls.Add(Me.lblEnd_Weights)
        Me.gbResults.Controls.Add(Me.cmdEnd_Weights)
        Me.gbResults.Controls.Add(Me.lblNoMoistureLossEndOfBB)
        Me.gbResults.Controls.Add(Me.lblNoWeightLossEndOfBB)
        Me.gbResults.Controls.Add(Me.lblBeforeDateOfAction)
        Me.gbResults.Controls.Add(Me.dtpResults_DateOfAction)
        Me.gbResults.Controls.Add(Me.Label19)
        Me.gbResults.Controls.Add(Me.Label18)
        Me.gbResults.Controls.Add(Me.numResults_MoistureLossEndOfBB)
        Me.gbResults.Controls.Add(Me.numResults_WeightLossEndOfBB)
        Me.gbResults.Controls.Add(Me.lblWeightLossEndOfBB)
        Me.gbResults.Controls.Add(Me.lblResults_DayOfFail)
        Me.gbResults.Controls.Add(Me.txtResults_Defects)
        Me.gbResults.Controls.Add(Me.txtResults_TextureQuality)
        Me.gbResults.Controls.Add(Me.numResults_Brix)
        Me.gbResults.Controls.Add(Me.Label50)
        Me.gbResults.Controls.Add(Me.Label58)
        Me.gbResults.Controls.Add(Me.Label57)
        Me.gbResults.Controls.Add(Me.Label56)
        Me.gbResults.Controls.Add(Me.Label55)
        Me.gbResults.Controls.Add(Me.chkResults_ActionTaken)
        Me.gbResults.Controls.Add(Me.Label54)
        Me.gbResults.Controls.Add(Me.txtResults_EatingQuality)
        Me.gbResults.Controls.Add(Me.txtResults_Comments)
        Me.gbResults.Controls.Add(Me.Label53)
        Me.gbResults.Controls.Add(Me.Label51)
        Me.gbResults.Controls.Add(Me.numResults_MoistureLoss)
        Me.gbResults.Controls.Add(Me.Label52)
        Me.gbResults.Location = New System.Drawing.Point(232, 362)
        Me.gbResults.Name = "gbResults"
        Me.gbResults.Size = New System.Drawing.Size(393, 311)
        Me.gbResults.TabIndex = 3
        Me.gbResults.TabStop = False
        Me.gbResults.Text = "Result Details"
        '
        'numResults_WeightEndOfBB
        '
        Me.numResults_WeightEndOfBB.DecimalPlaces = 2
        Me.numResults_WeightEndOfBB.Location = New System.Drawing.Point(203, 121)
        Me.numResults_WeightEndOfBB.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.numResults_WeightEndOfBB.Name = "numResults_WeightEndOfBB"
        Me.numResults_WeightEndOfBB.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numResults_WeightEndOfBB.Size = New System.Drawing.Size(65, 20)
        Me.numResults_WeightEndOfBB.TabIndex = 108
        Me.numResults_WeightEndOfBB.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.numResults_WeightEndOfBB.Visible = False
        '
        'lblEnd_Weights
        '
        Me.lblEnd_Weights.AutoSize = True
        Me.lblEnd_Weights.Location = New System.Drawing.Point(158, 29)
        Me.lblEnd_Weights.Name = "lblEnd_Weights"
        Me.lblEnd_Weights.Size = New System.Drawing.Size(35, 13)
        Me.lblEnd_Weights.TabIndex = 107
        Me.lblEnd_Weights.Text = "(New)"
        '
        'cmdEnd_Weights
        '
        Me.cmdEnd_Weights.Location = New System.Drawing.Point(118, 23)
        Me.cmdEnd_Weights.Name = "cmdEnd_Weights"
        Me.cmdEnd_Weights.Size = New System.Drawing.Size(38, 23)
        Me.cmdEnd_Weights.TabIndex = 106
        Me.cmdEnd_Weights.Text = "SET"
        Me.cmdEnd_Weights.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEnd_Weights.UseVisualStyleBackColor = True
        '
        'lblNoMoistureLossEndOfBB
        '
        Me.lblNoMoistureLossEndOfBB.AutoSize = True
        Me.lblNoMoistureLossEndOfBB.Location = New System.Drawing.Point(114, 157)
        Me.lblNoMoistureLossEndOfBB.Name = "lblNoMoistureLossEndOfBB"
        Me.lblNoMoistureLossEndOfBB.Size = New System.Drawing.Size(88, 13)
        Me.lblNoMoistureLossEndOfBB.TabIndex = 105
        Me.lblNoMoistureLossEndOfBB.Text = "Field did not exist"
        Me.lblNoMoistureLossEndOfBB.Visible = False
        '
        'lblNoWeightLossEndOfBB
        '
        Me.lblNoWeightLossEndOfBB.AutoSize = True
        Me.lblNoWeightLossEndOfBB.Location = New System.Drawing.Point(114, 127)
        Me.lblNoWeightLossEndOfBB.Name = "lblNoWeightLossEndOfBB"
        Me.lblNoWeightLossEndOfBB.Size = New System.Drawing.Size(88, 13)
        Me.lblNoWeightLossEndOfBB.TabIndex = 104
        Me.lblNoWeightLossEndOfBB.Text = "Field did not exist"
        Me.lblNoWeightLossEndOfBB.Visible = False
        '
        'lblBeforeDateOfAction
        '
        Me.lblBeforeDateOfAction.AutoSize = True
        Me.lblBeforeDateOfAction.Location = New System.Drawing.Point(284, 52)
        Me.lblBeforeDateOfAction.Name = "lblBeforeDateOfAction"
        Me.lblBeforeDateOfAction.Size = New System.Drawing.Size(88, 13)
        Me.lblBeforeDateOfAction.TabIndex = 103
        Me.lblBeforeDateOfAction.Text = "Field did not exist"
        Me.lblBeforeDateOfAction.Visible = False
        '
        'dtpResults_DateOfAction
        '
        Me.dtpResults_DateOfAction.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpResults_DateOfAction.Location = New System.Drawing.Point(284, 47)
        Me.dtpResults_DateOfAction.MinDate = New Date(2001, 1, 1, 0, 0, 0, 0)
        Me.dtpResults_DateOfAction.Name = "dtpResults_DateOfAction"
        Me.dtpResults_DateOfAction.Size = New System.Drawing.Size(104, 20)
        Me.dtpResults_DateOfAction.TabIndex = 102
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(200, 53)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(82, 13)
        Me.Label19.TabIndex = 101
        Me.Label19.Text = "Date Of Actions"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(7, 143)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(111, 31)
        Me.Label18.TabIndex = 100
        Me.Label18.Text = "Moisture Loss at End of Best Before (%)"
        '
        'numResults_MoistureLossEndOfBB
        '
        Me.numResults_MoistureLossEndOfBB.DecimalPlaces = 2
        Me.numResults_MoistureLossEndOfBB.Location = New System.Drawing.Point(120, 155)
        Me.numResults_MoistureLossEndOfBB.Name = "numResults_MoistureLossEndOfBB"
        Me.numResults_MoistureLossEndOfBB.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numResults_MoistureLossEndOfBB.Size = New System.Drawing.Size(65, 20)
        Me.numResults_MoistureLossEndOfBB.TabIndex = 99
        Me.numResults_MoistureLossEndOfBB.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'numResults_WeightLossEndOfBB
        '
        Me.numResults_WeightLossEndOfBB.DecimalPlaces = 2
        Me.numResults_WeightLossEndOfBB.Location = New System.Drawing.Point(118, 121)
        Me.numResults_WeightLossEndOfBB.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.numResults_WeightLossEndOfBB.Name = "numResults_WeightLossEndOfBB"
        Me.numResults_WeightLossEndOfBB.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numResults_WeightLossEndOfBB.Size = New System.Drawing.Size(65, 20)
        Me.numResults_WeightLossEndOfBB.TabIndex = 98
        Me.numResults_WeightLossEndOfBB.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.numResults_WeightLossEndOfBB.Visible = False
        '
        'lblWeightLossEndOfBB
        '
        Me.lblWeightLossEndOfBB.Location = New System.Drawing.Point(7, 114)
        Me.lblWeightLossEndOfBB.Name = "lblWeightLossEndOfBB"
        Me.lblWeightLossEndOfBB.Size = New System.Drawing.Size(93, 31)
        Me.lblWeightLossEndOfBB.TabIndex = 97
        Me.lblWeightLossEndOfBB.Text = "Weight at End of Best Before (g)"
        '
        'lblResults_DayOfFail
        '
        Me.lblResults_DayOfFail.AutoSize = True
        Me.lblResults_DayOfFail.Location = New System.Drawing.Point(115, 75)
        Me.lblResults_DayOfFail.Name = "lblResults_DayOfFail"
        Me.lblResults_DayOfFail.Size = New System.Drawing.Size(61, 13)
        Me.lblResults_DayOfFail.TabIndex = 96
        Me.lblResults_DayOfFail.Text = "{DayOfFail}"
        '
        'txtResults_Defects
        '
        Me.txtResults_Defects.Location = New System.Drawing.Point(10, 192)
        Me.txtResults_Defects.MaxLength = 200
        Me.txtResults_Defects.Multiline = True
        Me.txtResults_Defects.Name = "txtResults_Defects"
        Me.txtResults_Defects.Size = New System.Drawing.Size(168, 114)
        Me.txtResults_Defects.TabIndex = 6
        '
        'txtResults_TextureQuality
        '
        Me.txtResults_TextureQuality.Location = New System.Drawing.Point(284, 101)
        Me.txtResults_TextureQuality.MaxLength = 50
        Me.txtResults_TextureQuality.Name = "txtResults_TextureQuality"
        Me.txtResults_TextureQuality.Size = New System.Drawing.Size(104, 20)
        Me.txtResults_TextureQuality.TabIndex = 9
        '
        'numResults_Brix
        '
        Me.numResults_Brix.Location = New System.Drawing.Point(118, 91)
        Me.numResults_Brix.Name = "numResults_Brix"
        Me.numResults_Brix.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numResults_Brix.Size = New System.Drawing.Size(65, 20)
        Me.numResults_Brix.TabIndex = 2
        Me.numResults_Brix.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(7, 97)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(24, 13)
        Me.Label58.TabIndex = 92
        Me.Label58.Text = "Brix"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(7, 75)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(57, 13)
        Me.Label57.TabIndex = 90
        Me.Label57.Text = "Day of Fail"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(200, 77)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(72, 13)
        Me.Label56.TabIndex = 89
        Me.Label56.Text = "Eating Quality"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(200, 103)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(78, 13)
        Me.Label55.TabIndex = 88
        Me.Label55.Text = "Texture Quality"
        '
        'chkResults_ActionTaken
        '
        Me.chkResults_ActionTaken.AutoSize = True
        Me.chkResults_ActionTaken.Location = New System.Drawing.Point(284, 27)
        Me.chkResults_ActionTaken.Name = "chkResults_ActionTaken"
        Me.chkResults_ActionTaken.Size = New System.Drawing.Size(15, 14)
        Me.chkResults_ActionTaken.TabIndex = 7
        Me.chkResults_ActionTaken.UseVisualStyleBackColor = True
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(200, 28)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(76, 13)
        Me.Label54.TabIndex = 86
        Me.Label54.Text = "Actions Taken"
        '
        'txtResults_EatingQuality
        '
        Me.txtResults_EatingQuality.Location = New System.Drawing.Point(284, 73)
        Me.txtResults_EatingQuality.MaxLength = 50
        Me.txtResults_EatingQuality.Name = "txtResults_EatingQuality"
        Me.txtResults_EatingQuality.Size = New System.Drawing.Size(104, 20)
        Me.txtResults_EatingQuality.TabIndex = 8
        '
        'txtResults_Comments
        '
        Me.txtResults_Comments.Location = New System.Drawing.Point(203, 160)
        Me.txtResults_Comments.Multiline = True
        Me.txtResults_Comments.Name = "txtResults_Comments"
        Me.txtResults_Comments.Size = New System.Drawing.Size(185, 146)
        Me.txtResults_Comments.TabIndex = 10
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(7, 53)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(89, 13)
        Me.Label53.TabIndex = 79
        Me.Label53.Text = "Moisture Loss (%)"
        '
        'numResults_MoistureLoss
        '
        Me.numResults_MoistureLoss.DecimalPlaces = 2
        Me.numResults_MoistureLoss.Location = New System.Drawing.Point(118, 49)
        Me.numResults_MoistureLoss.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.numResults_MoistureLoss.Name = "numResults_MoistureLoss"
        Me.numResults_MoistureLoss.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numResults_MoistureLoss.Size = New System.Drawing.Size(65, 20)
        Me.numResults_MoistureLoss.TabIndex = 1
        Me.numResults_MoistureLoss.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(7, 28)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(78, 13)
        Me.Label52.TabIndex = 66
        Me.Label52.Text = "End Weight (g)"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(637, 586)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(52, 13)
        Me.Label59.TabIndex = 96
        Me.Label59.Text = "Signature"
        '
        'cmdClearSignature
        '
        Me.cmdClearSignature.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdClearSignature.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClearSignature.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearSignature.Image = My.Resources.Resources.delete_cross
        Me.cmdClearSignature.Location = New System.Drawing.Point(664, 635)
        Me.cmdClearSignature.Name = "cmdClearSignature"
        Me.cmdClearSignature.Size = New System.Drawing.Size(25, 25)
        Me.cmdClearSignature.TabIndex = 99
        Me.cmdClearSignature.Tag = "imgSignature"
        Me.cmdClearSignature.UseVisualStyleBackColor = False
        '
        'imgSignature
        '
        Me.imgSignature.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgSignature.Location = New System.Drawing.Point(695, 580)
        Me.imgSignature.Name = "imgSignature"
        Me.imgSignature.Size = New System.Drawing.Size(177, 80)
        Me.imgSignature.TabIndex = 97
        Me.imgSignature.TabStop = False
        '
        'cboFailureComment
        '
        Me.cboFailureComment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFailureComment.FormattingEnabled = True
        Me.cboFailureComment.Location = New System.Drawing.Point(45, 235)
        Me.cboFailureComment.Name = "cboFailureComment"
        Me.cboFailureComment.Size = New System.Drawing.Size(293, 21)
        Me.cboFailureComment.TabIndex = 109
        '
        'lblFailureComment
        '
        Me.lblFailureComment.AutoSize = True
        Me.lblFailureComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFailureComment.ForeColor = System.Drawing.Color.Red
        Me.lblFailureComment.Location = New System.Drawing.Point(42, 217)
        Me.lblFailureComment.Name = "lblFailureComment"
        Me.lblFailureComment.Size = New System.Drawing.Size(163, 13)
        Me.lblFailureComment.TabIndex = 110
        Me.lblFailureComment.Text = "Mandatory Failure Comment"
        '
        'frmShelf_Life_Check
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 679)
        Me.Controls.Add(Me.cmdClearSignature)
        Me.Controls.Add(Me.imgSignature)
        Me.Controls.Add(Me.Label59)
        Me.Controls.Add(Me.gbResults)
        Me.Controls.Add(Me.gbBasicDetails)
        Me.Controls.Add(Me.gbPerfotect)
        Me.Controls.Add(Me.gbDays)
        Me.Controls.Add(Me.grpPalletOrProductionOrder)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(464, 368)
        Me.Name = "frmShelf_Life_Check"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Shelf Life Check  || QA | Shelf Life |  Shelf Life Check"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.grpPalletOrProductionOrder.ResumeLayout(False)
        Me.grpPalletOrProductionOrder.PerformLayout()
        Me.gbDays.ResumeLayout(False)
        Me.gbDays.PerformLayout()
        Me.pnlDay1.ResumeLayout(False)
        CType(Me.numDays_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDay2.ResumeLayout(False)
        CType(Me.numDays_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDay3.ResumeLayout(False)
        CType(Me.numDays_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDay4.ResumeLayout(False)
        CType(Me.numDays_4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDay5.ResumeLayout(False)
        CType(Me.numDays_5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDay6.ResumeLayout(False)
        CType(Me.numDays_6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDay7.ResumeLayout(False)
        CType(Me.numDays_7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDay8.ResumeLayout(False)
        CType(Me.numDays_8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDay9.ResumeLayout(False)
        CType(Me.numDays_9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDay10.ResumeLayout(False)
        CType(Me.numDays_10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDay11.ResumeLayout(False)
        CType(Me.numDays_11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDay12.ResumeLayout(False)
        CType(Me.numDays_12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDay13.ResumeLayout(False)
        CType(Me.numDays_13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDay14.ResumeLayout(False)
        CType(Me.numDays_14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbPerfotect.ResumeLayout(False)
        Me.gbPerfotect.PerformLayout()
        CType(Me.numPerfotecDays_7_CO2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPerfotecDays_6_CO2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPerfotecDays_5_CO2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPerfotecDays_4_CO2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPerfotecDays_3_CO2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPerfotecDays_2_CO2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPerfotecDays_1_CO2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPerfotecDays_7_O2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPerfotecDays_6_O2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPerfotecDays_5_O2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPerfotecDays_4_O2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPerfotecDays_3_O2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPerfotecDays_2_O2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPerfotecDays_1_O2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbBasicDetails.ResumeLayout(False)
        Me.gbBasicDetails.PerformLayout()
        CType(Me.numDisplayUntilDate_JulianCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCheck_QuantitySamples, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCheck_AmbientTemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCheck_PackedWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCheck_PreShelfLifeDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCheck_ColdStorageTemp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbResults.ResumeLayout(False)
        Me.gbResults.PerformLayout()
        CType(Me.numResults_WeightEndOfBB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numResults_MoistureLossEndOfBB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numResults_WeightLossEndOfBB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numResults_Brix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numResults_MoistureLoss, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSignature, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
