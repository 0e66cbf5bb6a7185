Partial Class frmLabel_Room_Checks_Header_Detail
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLabel_Room_Checks_Header_Detail))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdHourlyCheck = New System.Windows.Forms.Button()
        Me.cmdAddRoll = New System.Windows.Forms.Button()
        Me.lblInvalidateReason = New System.Windows.Forms.Label()
        Me.lblInvalidate = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblSection1 = New System.Windows.Forms.Label()
        Me.numReturnQty = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.numQtyToPrint = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dtpDepotDate = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboSourceofProduction = New EvtaVio.WELTERACombo()
        Me.cboGrower = New EvtaVio.WELTERACombo()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboCountry = New EvtaVio.WELTERACombo()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboCounty = New EvtaVio.WELTERACombo()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboVariety = New EvtaVio.WELTERACombo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblUOM = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboFinishedProduct = New EvtaVio.WELTERACombo()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboCustomer = New EvtaVio.WELTERACombo()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.grpLastLabel = New System.Windows.Forms.GroupBox()
        Me.cmdClearSignatureSec2Sig2 = New System.Windows.Forms.Button()
        Me.cmdFromCamera2 = New System.Windows.Forms.Button()
        Me.grpLabelSameAsFirst = New System.Windows.Forms.GroupBox()
        Me.optLabelSameAsFirstNo = New System.Windows.Forms.RadioButton()
        Me.optLabelSameAsFirstYes = New System.Windows.Forms.RadioButton()
        Me.cmdSection2LastImage = New System.Windows.Forms.Button()
        Me.imgSignatureBoxSection2 = New System.Windows.Forms.PictureBox()
        Me.dtpTimeOfCheckFinal = New System.Windows.Forms.DateTimePicker()
        Me.lblTimeOfCheck = New System.Windows.Forms.Label()
        Me.imgSection2Last = New System.Windows.Forms.PictureBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.grpFinalPreprintedFilmCheck = New System.Windows.Forms.GroupBox()
        Me.optPreprintedFilmFinalCheclNo = New System.Windows.Forms.RadioButton()
        Me.optPreprintedFilmFinalCheclYes = New System.Windows.Forms.RadioButton()
        Me.grp1stLabel = New System.Windows.Forms.GroupBox()
        Me.dtpTimeOfCheckFirst = New System.Windows.Forms.DateTimePicker()
        Me.lblTimeOfCheckFirst = New System.Windows.Forms.Label()
        Me.cmdClearSignatureSec2Sig1 = New System.Windows.Forms.Button()
        Me.cmdFromCamera = New System.Windows.Forms.Button()
        Me.lblPrintedAndCheckedBy = New System.Windows.Forms.Label()
        Me.imgSignatureBoxSection21stLabel = New System.Windows.Forms.PictureBox()
        Me.cmdSection2FirstImage = New System.Windows.Forms.Button()
        Me.imgSection2First = New System.Windows.Forms.PictureBox()
        Me.lblUpload1stLabel = New System.Windows.Forms.Label()
        Me.cboLabelType = New EvtaVio.WELTERACombo()
        Me.dtpTimeJobStarted = New System.Windows.Forms.DateTimePicker()
        Me.lblLabelType = New System.Windows.Forms.Label()
        Me.lblTimePackingJobStarted = New System.Windows.Forms.Label()
        Me.lblSection2 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabSection1 = New System.Windows.Forms.TabPage()
        Me.grpUpdateBox = New System.Windows.Forms.GroupBox()
        Me.cmdUpdate = New System.Windows.Forms.Button()
        Me.numRolls = New System.Windows.Forms.NumericUpDown()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.grpTabSection1 = New System.Windows.Forms.GroupBox()
        Me.lblLabelCategory = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboLabel = New EvtaVio.WELTERACombo()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.grpReturns = New System.Windows.Forms.GroupBox()
        Me.dtpReturnTime = New System.Windows.Forms.DateTimePicker()
        Me.lblReturnRollTime = New System.Windows.Forms.Label()
        Me.cmdClearSigSec1 = New System.Windows.Forms.Button()
        Me.imgSignatureBoxSection1 = New System.Windows.Forms.PictureBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tabSection2 = New System.Windows.Forms.TabPage()
        Me.tabSection3 = New System.Windows.Forms.TabPage()
        Me.pnlSection3 = New System.Windows.Forms.Panel()
        Me.cmdViewFirstSample = New System.Windows.Forms.Button()
        Me.imgSection3Chk3Sig = New System.Windows.Forms.PictureBox()
        Me.grpSection3Chk3 = New System.Windows.Forms.GroupBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optFlashCorrect3_NA = New System.Windows.Forms.RadioButton()
        Me.optFlashCorrect3_No = New System.Windows.Forms.RadioButton()
        Me.optFlashCorrect3_Yes = New System.Windows.Forms.RadioButton()
        Me.txtCorrectFlash3 = New System.Windows.Forms.TextBox()
        Me.cmdClearSigSec3Sig3 = New System.Windows.Forms.Button()
        Me.grpSame3 = New System.Windows.Forms.GroupBox()
        Me.optSame3NA = New System.Windows.Forms.RadioButton()
        Me.optSame3No = New System.Windows.Forms.RadioButton()
        Me.optSame3Yes = New System.Windows.Forms.RadioButton()
        Me.txtWriteScan2 = New System.Windows.Forms.TextBox()
        Me.txtWriteScan3 = New System.Windows.Forms.TextBox()
        Me.txtWritePunnetWeight3 = New System.Windows.Forms.TextBox()
        Me.txtWriteBarCode3 = New System.Windows.Forms.TextBox()
        Me.txtWriteClass3 = New System.Windows.Forms.TextBox()
        Me.txtWriteSupplierCode3 = New System.Windows.Forms.TextBox()
        Me.numPrice3 = New System.Windows.Forms.NumericUpDown()
        Me.dtpBestBefore3 = New System.Windows.Forms.DateTimePicker()
        Me.dtpDisplayUntil3 = New System.Windows.Forms.DateTimePicker()
        Me.dtpDepotDEliveryDate3 = New System.Windows.Forms.DateTimePicker()
        Me.txtWriteVariety3 = New System.Windows.Forms.TextBox()
        Me.txtWriteProduct3 = New System.Windows.Forms.TextBox()
        Me.txtWriteCustomer3 = New System.Windows.Forms.TextBox()
        Me.imgSection3Chk2Sig = New System.Windows.Forms.PictureBox()
        Me.imgSection3Chk1Sig = New System.Windows.Forms.PictureBox()
        Me.grpSection3Chk2 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFilmReelNumber = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optFlashCorrect2_NA = New System.Windows.Forms.RadioButton()
        Me.optFlashCorrect2_No = New System.Windows.Forms.RadioButton()
        Me.optFlashCorrect2_Yes = New System.Windows.Forms.RadioButton()
        Me.txtCorrectFlash2 = New System.Windows.Forms.TextBox()
        Me.cmdClearSigSec3Sig2 = New System.Windows.Forms.Button()
        Me.grpSame2 = New System.Windows.Forms.GroupBox()
        Me.optSame2NA = New System.Windows.Forms.RadioButton()
        Me.optSame2No = New System.Windows.Forms.RadioButton()
        Me.OptSame2Yes = New System.Windows.Forms.RadioButton()
        Me.txtWritePunnetWeight2 = New System.Windows.Forms.TextBox()
        Me.txtWriteBarCode2 = New System.Windows.Forms.TextBox()
        Me.txtWriteClass2 = New System.Windows.Forms.TextBox()
        Me.txtWriteSupplierCode2 = New System.Windows.Forms.TextBox()
        Me.numPrice2 = New System.Windows.Forms.NumericUpDown()
        Me.dtpBestBefore2 = New System.Windows.Forms.DateTimePicker()
        Me.dtpDisplayUntil2 = New System.Windows.Forms.DateTimePicker()
        Me.dtpDepotDeliveryDate2 = New System.Windows.Forms.DateTimePicker()
        Me.txtWriteVariety2 = New System.Windows.Forms.TextBox()
        Me.txtWriteProduct2 = New System.Windows.Forms.TextBox()
        Me.txtWriteCustomer2 = New System.Windows.Forms.TextBox()
        Me.lblPackedDate = New System.Windows.Forms.Label()
        Me.lblHarvestDate = New System.Windows.Forms.Label()
        Me.lblPleaseScan = New System.Windows.Forms.Label()
        Me.lblSection3 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblBestBefore = New System.Windows.Forms.Label()
        Me.lblDisplayUntil = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.grpSection3Chk1 = New System.Windows.Forms.GroupBox()
        Me.dtpPackedDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpHarvestDate = New System.Windows.Forms.DateTimePicker()
        Me.grpDoesLabelScan = New System.Windows.Forms.Panel()
        Me.optDoesLabelScan_No = New System.Windows.Forms.RadioButton()
        Me.optDoesLabelScan_Yes = New System.Windows.Forms.RadioButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optFlashCorrect1_NA = New System.Windows.Forms.RadioButton()
        Me.optFlashCorrect1_No = New System.Windows.Forms.RadioButton()
        Me.optFlashCorrect1_Yes = New System.Windows.Forms.RadioButton()
        Me.txtCorrectFlash1 = New System.Windows.Forms.TextBox()
        Me.cmdSection3Sig1 = New System.Windows.Forms.Button()
        Me.grpSame1 = New System.Windows.Forms.GroupBox()
        Me.optSame1NA = New System.Windows.Forms.RadioButton()
        Me.optSame1No = New System.Windows.Forms.RadioButton()
        Me.optSame1Yes = New System.Windows.Forms.RadioButton()
        Me.txtWriteScan1 = New System.Windows.Forms.TextBox()
        Me.txtWritePunnetWeight1 = New System.Windows.Forms.TextBox()
        Me.txtWriteBarCode1 = New System.Windows.Forms.TextBox()
        Me.txtWriteClass1 = New System.Windows.Forms.TextBox()
        Me.txtWriteSupplierCode1 = New System.Windows.Forms.TextBox()
        Me.numPrice1 = New System.Windows.Forms.NumericUpDown()
        Me.dtpBestBefore1 = New System.Windows.Forms.DateTimePicker()
        Me.dtpDisplayUntil1 = New System.Windows.Forms.DateTimePicker()
        Me.dtpDepotDeliveryDate1 = New System.Windows.Forms.DateTimePicker()
        Me.txtWriteVariety1 = New System.Windows.Forms.TextBox()
        Me.txtWriteProduct1 = New System.Windows.Forms.TextBox()
        Me.txtWriteCustomer1 = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.numReturnQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numQtyToPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLastLabel.SuspendLayout()
        Me.grpLabelSameAsFirst.SuspendLayout()
        CType(Me.imgSignatureBoxSection2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSection2Last, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFinalPreprintedFilmCheck.SuspendLayout()
        Me.grp1stLabel.SuspendLayout()
        CType(Me.imgSignatureBoxSection21stLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSection2First, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabSection1.SuspendLayout()
        Me.grpUpdateBox.SuspendLayout()
        CType(Me.numRolls, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTabSection1.SuspendLayout()
        Me.grpReturns.SuspendLayout()
        CType(Me.imgSignatureBoxSection1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSection2.SuspendLayout()
        Me.tabSection3.SuspendLayout()
        Me.pnlSection3.SuspendLayout()
        CType(Me.imgSection3Chk3Sig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSection3Chk3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.grpSame3.SuspendLayout()
        CType(Me.numPrice3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSection3Chk2Sig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSection3Chk1Sig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSection3Chk2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.grpSame2.SuspendLayout()
        CType(Me.numPrice2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSection3Chk1.SuspendLayout()
        Me.grpDoesLabelScan.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.grpSame1.SuspendLayout()
        CType(Me.numPrice1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdHourlyCheck)
        Me.Panel1.Controls.Add(Me.cmdAddRoll)
        Me.Panel1.Controls.Add(Me.lblInvalidateReason)
        Me.Panel1.Controls.Add(Me.lblInvalidate)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(968, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdHourlyCheck
        '
        Me.cmdHourlyCheck.BackColor = System.Drawing.Color.LightGreen
        Me.cmdHourlyCheck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHourlyCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHourlyCheck.Image = My.Resources.Resources.Add
        Me.cmdHourlyCheck.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdHourlyCheck.Location = New System.Drawing.Point(740, 52)
        Me.cmdHourlyCheck.Name = "cmdHourlyCheck"
        Me.cmdHourlyCheck.Size = New System.Drawing.Size(98, 50)
        Me.cmdHourlyCheck.TabIndex = 50
        Me.cmdHourlyCheck.Text = "ADD HOURLY"
        Me.cmdHourlyCheck.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdHourlyCheck.UseVisualStyleBackColor = False
        '
        'cmdAddRoll
        '
        Me.cmdAddRoll.BackColor = System.Drawing.Color.LightGreen
        Me.cmdAddRoll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAddRoll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddRoll.Image = My.Resources.Resources.Add
        Me.cmdAddRoll.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdAddRoll.Location = New System.Drawing.Point(849, 53)
        Me.cmdAddRoll.Name = "cmdAddRoll"
        Me.cmdAddRoll.Size = New System.Drawing.Size(90, 50)
        Me.cmdAddRoll.TabIndex = 49
        Me.cmdAddRoll.Text = "ADD ROLL"
        Me.cmdAddRoll.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAddRoll.UseVisualStyleBackColor = False
        '
        'lblInvalidateReason
        '
        Me.lblInvalidateReason.AutoSize = True
        Me.lblInvalidateReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvalidateReason.ForeColor = System.Drawing.Color.Red
        Me.lblInvalidateReason.Location = New System.Drawing.Point(206, 82)
        Me.lblInvalidateReason.Name = "lblInvalidateReason"
        Me.lblInvalidateReason.Size = New System.Drawing.Size(17, 15)
        Me.lblInvalidateReason.TabIndex = 48
        Me.lblInvalidateReason.Text = "{}"
        '
        'lblInvalidate
        '
        Me.lblInvalidate.AutoSize = True
        Me.lblInvalidate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvalidate.ForeColor = System.Drawing.Color.Firebrick
        Me.lblInvalidate.Location = New System.Drawing.Point(206, 53)
        Me.lblInvalidate.Name = "lblInvalidate"
        Me.lblInvalidate.Size = New System.Drawing.Size(278, 15)
        Me.lblInvalidate.TabIndex = 47
        Me.lblInvalidate.Text = "Warning: This Check Has Been Invalidated"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(105, 53)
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
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(9, 53)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(968, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(322, 23)
        Me.lblTitle.TabIndex = 53
        Me.lblTitle.Text = "LABEL ROOM CHECKS DETAIL"
        '
        'lblSection1
        '
        Me.lblSection1.AutoSize = True
        Me.lblSection1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSection1.Location = New System.Drawing.Point(8, 18)
        Me.lblSection1.Name = "lblSection1"
        Me.lblSection1.Size = New System.Drawing.Size(145, 13)
        Me.lblSection1.TabIndex = 26
        Me.lblSection1.Text = "{Section 1 Header Text}"
        '
        'numReturnQty
        '
        Me.numReturnQty.Location = New System.Drawing.Point(116, 17)
        Me.numReturnQty.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numReturnQty.Name = "numReturnQty"
        Me.numReturnQty.Size = New System.Drawing.Size(65, 20)
        Me.numReturnQty.TabIndex = 24
        Me.numReturnQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(81, 13)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Return Quantity"
        '
        'numQtyToPrint
        '
        Me.numQtyToPrint.Location = New System.Drawing.Point(119, 18)
        Me.numQtyToPrint.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numQtyToPrint.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numQtyToPrint.Name = "numQtyToPrint"
        Me.numQtyToPrint.Size = New System.Drawing.Size(65, 20)
        Me.numQtyToPrint.TabIndex = 22
        Me.numQtyToPrint.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numQtyToPrint.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(13, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Print Quantity"
        '
        'dtpDepotDate
        '
        Me.dtpDepotDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDepotDate.Location = New System.Drawing.Point(554, 119)
        Me.dtpDepotDate.Name = "dtpDepotDate"
        Me.dtpDepotDate.Size = New System.Drawing.Size(114, 20)
        Me.dtpDepotDate.TabIndex = 20
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(448, 125)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Depot Delivery Date"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(448, 95)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Where Printed"
        '
        'cboSourceofProduction
        '
        Me.cboSourceofProduction.AutoCompleteCustomSource.AddRange(New String() {"LABEL ROOM", "ON-LINE"})
        Me.cboSourceofProduction.DisplayColumns = Nothing
        Me.cboSourceofProduction.DisplaySeperator = ""
        Me.cboSourceofProduction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSourceofProduction.ExactMatch = True
        Me.cboSourceofProduction.FormattingEnabled = True
        Me.cboSourceofProduction.Items.AddRange(New Object() {"Label Room", "On-Line"})
        Me.cboSourceofProduction.Location = New System.Drawing.Point(554, 92)
        Me.cboSourceofProduction.Name = "cboSourceofProduction"
        Me.cboSourceofProduction.Size = New System.Drawing.Size(262, 21)
        Me.cboSourceofProduction.SupressKeys = False
        Me.cboSourceofProduction.TabIndex = 17
        '
        'cboGrower
        '
        Me.cboGrower.DisplayColumns = Nothing
        Me.cboGrower.DisplaySeperator = ""
        Me.cboGrower.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGrower.ExactMatch = True
        Me.cboGrower.FormattingEnabled = True
        Me.cboGrower.Location = New System.Drawing.Point(554, 65)
        Me.cboGrower.Name = "cboGrower"
        Me.cboGrower.Size = New System.Drawing.Size(262, 21)
        Me.cboGrower.SupressKeys = False
        Me.cboGrower.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(448, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Grower"
        '
        'cboCountry
        '
        Me.cboCountry.DisplayColumns = Nothing
        Me.cboCountry.DisplaySeperator = ""
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.ExactMatch = True
        Me.cboCountry.FormattingEnabled = True
        Me.cboCountry.Location = New System.Drawing.Point(106, 163)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(262, 21)
        Me.cboCountry.SupressKeys = False
        Me.cboCountry.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 166)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Country"
        '
        'cboCounty
        '
        Me.cboCounty.DisplayColumns = Nothing
        Me.cboCounty.DisplaySeperator = ""
        Me.cboCounty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCounty.ExactMatch = True
        Me.cboCounty.FormattingEnabled = True
        Me.cboCounty.Location = New System.Drawing.Point(106, 192)
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.Size = New System.Drawing.Size(262, 21)
        Me.cboCounty.SupressKeys = False
        Me.cboCounty.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 195)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Region of Origin"
        '
        'cboVariety
        '
        Me.cboVariety.DisplayColumns = Nothing
        Me.cboVariety.DisplaySeperator = ""
        Me.cboVariety.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVariety.ExactMatch = True
        Me.cboVariety.FormattingEnabled = True
        Me.cboVariety.Location = New System.Drawing.Point(106, 136)
        Me.cboVariety.Name = "cboVariety"
        Me.cboVariety.Size = New System.Drawing.Size(262, 21)
        Me.cboVariety.SupressKeys = False
        Me.cboVariety.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 139)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Variety"
        '
        'lblUOM
        '
        Me.lblUOM.AutoSize = True
        Me.lblUOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUOM.Location = New System.Drawing.Point(108, 116)
        Me.lblUOM.Name = "lblUOM"
        Me.lblUOM.Size = New System.Drawing.Size(45, 13)
        Me.lblUOM.TabIndex = 8
        Me.lblUOM.Text = "Label5"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Pack Size && Count"
        '
        'cboFinishedProduct
        '
        Me.cboFinishedProduct.DisplayColumns = Nothing
        Me.cboFinishedProduct.DisplaySeperator = ""
        Me.cboFinishedProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFinishedProduct.ExactMatch = True
        Me.cboFinishedProduct.FormattingEnabled = True
        Me.cboFinishedProduct.Location = New System.Drawing.Point(106, 62)
        Me.cboFinishedProduct.Name = "cboFinishedProduct"
        Me.cboFinishedProduct.Size = New System.Drawing.Size(262, 21)
        Me.cboFinishedProduct.SupressKeys = False
        Me.cboFinishedProduct.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Product"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(106, 36)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(114, 20)
        Me.dtpDate.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(448, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Customer"
        '
        'cboCustomer
        '
        Me.cboCustomer.DisplayColumns = Nothing
        Me.cboCustomer.DisplaySeperator = ""
        Me.cboCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer.ExactMatch = True
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(554, 38)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(262, 21)
        Me.cboCustomer.SupressKeys = False
        Me.cboCustomer.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(246, 350)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 13)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "Printed && Checked By"
        '
        'grpLastLabel
        '
        Me.grpLastLabel.BackColor = System.Drawing.Color.LightGray
        Me.grpLastLabel.Controls.Add(Me.cmdClearSignatureSec2Sig2)
        Me.grpLastLabel.Controls.Add(Me.cmdFromCamera2)
        Me.grpLastLabel.Controls.Add(Me.grpLabelSameAsFirst)
        Me.grpLastLabel.Controls.Add(Me.cmdSection2LastImage)
        Me.grpLastLabel.Controls.Add(Me.imgSignatureBoxSection2)
        Me.grpLastLabel.Controls.Add(Me.dtpTimeOfCheckFinal)
        Me.grpLastLabel.Controls.Add(Me.lblTimeOfCheck)
        Me.grpLastLabel.Controls.Add(Me.imgSection2Last)
        Me.grpLastLabel.Controls.Add(Me.Label14)
        Me.grpLastLabel.Controls.Add(Me.Label15)
        Me.grpLastLabel.Controls.Add(Me.grpFinalPreprintedFilmCheck)
        Me.grpLastLabel.Location = New System.Drawing.Point(470, 29)
        Me.grpLastLabel.Name = "grpLastLabel"
        Me.grpLastLabel.Size = New System.Drawing.Size(432, 452)
        Me.grpLastLabel.TabIndex = 29
        Me.grpLastLabel.TabStop = False
        Me.grpLastLabel.Text = "Last Sample"
        '
        'cmdClearSignatureSec2Sig2
        '
        Me.cmdClearSignatureSec2Sig2.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdClearSignatureSec2Sig2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClearSignatureSec2Sig2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearSignatureSec2Sig2.Image = My.Resources.Resources.delete_cross
        Me.cmdClearSignatureSec2Sig2.Location = New System.Drawing.Point(218, 421)
        Me.cmdClearSignatureSec2Sig2.Name = "cmdClearSignatureSec2Sig2"
        Me.cmdClearSignatureSec2Sig2.Size = New System.Drawing.Size(25, 25)
        Me.cmdClearSignatureSec2Sig2.TabIndex = 51
        Me.cmdClearSignatureSec2Sig2.UseVisualStyleBackColor = False
        '
        'cmdFromCamera2
        '
        Me.cmdFromCamera2.BackColor = System.Drawing.Color.Wheat
        Me.cmdFromCamera2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFromCamera2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFromCamera2.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdFromCamera2.Location = New System.Drawing.Point(225, 242)
        Me.cmdFromCamera2.Name = "cmdFromCamera2"
        Me.cmdFromCamera2.Size = New System.Drawing.Size(160, 50)
        Me.cmdFromCamera2.TabIndex = 52
        Me.cmdFromCamera2.Text = "IMAGE FROM CAMERA"
        Me.cmdFromCamera2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdFromCamera2.UseVisualStyleBackColor = False
        '
        'grpLabelSameAsFirst
        '
        Me.grpLabelSameAsFirst.Controls.Add(Me.optLabelSameAsFirstNo)
        Me.grpLabelSameAsFirst.Controls.Add(Me.optLabelSameAsFirstYes)
        Me.grpLabelSameAsFirst.Location = New System.Drawing.Point(9, 399)
        Me.grpLabelSameAsFirst.Name = "grpLabelSameAsFirst"
        Me.grpLabelSameAsFirst.Size = New System.Drawing.Size(196, 41)
        Me.grpLabelSameAsFirst.TabIndex = 51
        Me.grpLabelSameAsFirst.TabStop = False
        Me.grpLabelSameAsFirst.Text = "Is this label the same as the 1st label"
        '
        'optLabelSameAsFirstNo
        '
        Me.optLabelSameAsFirstNo.AutoSize = True
        Me.optLabelSameAsFirstNo.Location = New System.Drawing.Point(135, 20)
        Me.optLabelSameAsFirstNo.Name = "optLabelSameAsFirstNo"
        Me.optLabelSameAsFirstNo.Size = New System.Drawing.Size(39, 17)
        Me.optLabelSameAsFirstNo.TabIndex = 1
        Me.optLabelSameAsFirstNo.TabStop = True
        Me.optLabelSameAsFirstNo.Text = "No"
        Me.optLabelSameAsFirstNo.UseVisualStyleBackColor = True
        '
        'optLabelSameAsFirstYes
        '
        Me.optLabelSameAsFirstYes.AutoSize = True
        Me.optLabelSameAsFirstYes.Location = New System.Drawing.Point(86, 20)
        Me.optLabelSameAsFirstYes.Name = "optLabelSameAsFirstYes"
        Me.optLabelSameAsFirstYes.Size = New System.Drawing.Size(43, 17)
        Me.optLabelSameAsFirstYes.TabIndex = 0
        Me.optLabelSameAsFirstYes.TabStop = True
        Me.optLabelSameAsFirstYes.Text = "Yes"
        Me.optLabelSameAsFirstYes.UseVisualStyleBackColor = True
        '
        'cmdSection2LastImage
        '
        Me.cmdSection2LastImage.BackColor = System.Drawing.Color.Wheat
        Me.cmdSection2LastImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSection2LastImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSection2LastImage.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSection2LastImage.Location = New System.Drawing.Point(59, 242)
        Me.cmdSection2LastImage.Name = "cmdSection2LastImage"
        Me.cmdSection2LastImage.Size = New System.Drawing.Size(160, 50)
        Me.cmdSection2LastImage.TabIndex = 11
        Me.cmdSection2LastImage.Text = "UPLOAD FROM FILE"
        Me.cmdSection2LastImage.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSection2LastImage.UseVisualStyleBackColor = False
        '
        'imgSignatureBoxSection2
        '
        Me.imgSignatureBoxSection2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.imgSignatureBoxSection2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgSignatureBoxSection2.Location = New System.Drawing.Point(249, 366)
        Me.imgSignatureBoxSection2.Name = "imgSignatureBoxSection2"
        Me.imgSignatureBoxSection2.Size = New System.Drawing.Size(177, 80)
        Me.imgSignatureBoxSection2.TabIndex = 41
        Me.imgSignatureBoxSection2.TabStop = False
        '
        'dtpTimeOfCheckFinal
        '
        Me.dtpTimeOfCheckFinal.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpTimeOfCheckFinal.Location = New System.Drawing.Point(95, 358)
        Me.dtpTimeOfCheckFinal.Name = "dtpTimeOfCheckFinal"
        Me.dtpTimeOfCheckFinal.Size = New System.Drawing.Size(124, 20)
        Me.dtpTimeOfCheckFinal.TabIndex = 50
        '
        'lblTimeOfCheck
        '
        Me.lblTimeOfCheck.AutoSize = True
        Me.lblTimeOfCheck.Location = New System.Drawing.Point(13, 362)
        Me.lblTimeOfCheck.Name = "lblTimeOfCheck"
        Me.lblTimeOfCheck.Size = New System.Drawing.Size(76, 13)
        Me.lblTimeOfCheck.TabIndex = 49
        Me.lblTimeOfCheck.Text = "Time of Check"
        '
        'imgSection2Last
        '
        Me.imgSection2Last.Location = New System.Drawing.Point(16, 56)
        Me.imgSection2Last.Name = "imgSection2Last"
        Me.imgSection2Last.Size = New System.Drawing.Size(394, 180)
        Me.imgSection2Last.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgSection2Last.TabIndex = 2
        Me.imgSection2Last.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(63, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(292, 26)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Upload last label from roll  1 below or last preprinted film label" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "After saving" & _
    ", double click on the image to view the full image"
        '
        'grpFinalPreprintedFilmCheck
        '
        Me.grpFinalPreprintedFilmCheck.Controls.Add(Me.optPreprintedFilmFinalCheclNo)
        Me.grpFinalPreprintedFilmCheck.Controls.Add(Me.optPreprintedFilmFinalCheclYes)
        Me.grpFinalPreprintedFilmCheck.Location = New System.Drawing.Point(16, 305)
        Me.grpFinalPreprintedFilmCheck.Name = "grpFinalPreprintedFilmCheck"
        Me.grpFinalPreprintedFilmCheck.Size = New System.Drawing.Size(234, 41)
        Me.grpFinalPreprintedFilmCheck.TabIndex = 48
        Me.grpFinalPreprintedFilmCheck.TabStop = False
        Me.grpFinalPreprintedFilmCheck.Text = "Is this the final check for pre-printed film?"
        '
        'optPreprintedFilmFinalCheclNo
        '
        Me.optPreprintedFilmFinalCheclNo.AutoSize = True
        Me.optPreprintedFilmFinalCheclNo.Location = New System.Drawing.Point(128, 20)
        Me.optPreprintedFilmFinalCheclNo.Name = "optPreprintedFilmFinalCheclNo"
        Me.optPreprintedFilmFinalCheclNo.Size = New System.Drawing.Size(39, 17)
        Me.optPreprintedFilmFinalCheclNo.TabIndex = 1
        Me.optPreprintedFilmFinalCheclNo.TabStop = True
        Me.optPreprintedFilmFinalCheclNo.Text = "No"
        Me.optPreprintedFilmFinalCheclNo.UseVisualStyleBackColor = True
        '
        'optPreprintedFilmFinalCheclYes
        '
        Me.optPreprintedFilmFinalCheclYes.AutoSize = True
        Me.optPreprintedFilmFinalCheclYes.Location = New System.Drawing.Point(79, 20)
        Me.optPreprintedFilmFinalCheclYes.Name = "optPreprintedFilmFinalCheclYes"
        Me.optPreprintedFilmFinalCheclYes.Size = New System.Drawing.Size(43, 17)
        Me.optPreprintedFilmFinalCheclYes.TabIndex = 0
        Me.optPreprintedFilmFinalCheclYes.TabStop = True
        Me.optPreprintedFilmFinalCheclYes.Text = "Yes"
        Me.optPreprintedFilmFinalCheclYes.UseVisualStyleBackColor = True
        '
        'grp1stLabel
        '
        Me.grp1stLabel.BackColor = System.Drawing.Color.LightGray
        Me.grp1stLabel.Controls.Add(Me.dtpTimeOfCheckFirst)
        Me.grp1stLabel.Controls.Add(Me.lblTimeOfCheckFirst)
        Me.grp1stLabel.Controls.Add(Me.cmdClearSignatureSec2Sig1)
        Me.grp1stLabel.Controls.Add(Me.cmdFromCamera)
        Me.grp1stLabel.Controls.Add(Me.lblPrintedAndCheckedBy)
        Me.grp1stLabel.Controls.Add(Me.imgSignatureBoxSection21stLabel)
        Me.grp1stLabel.Controls.Add(Me.cmdSection2FirstImage)
        Me.grp1stLabel.Controls.Add(Me.imgSection2First)
        Me.grp1stLabel.Controls.Add(Me.lblUpload1stLabel)
        Me.grp1stLabel.Controls.Add(Me.cboLabelType)
        Me.grp1stLabel.Controls.Add(Me.dtpTimeJobStarted)
        Me.grp1stLabel.Controls.Add(Me.lblLabelType)
        Me.grp1stLabel.Controls.Add(Me.lblTimePackingJobStarted)
        Me.grp1stLabel.Location = New System.Drawing.Point(17, 29)
        Me.grp1stLabel.Name = "grp1stLabel"
        Me.grp1stLabel.Size = New System.Drawing.Size(432, 452)
        Me.grp1stLabel.TabIndex = 28
        Me.grp1stLabel.TabStop = False
        Me.grp1stLabel.Text = "1st Sample"
        '
        'dtpTimeOfCheckFirst
        '
        Me.dtpTimeOfCheckFirst.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpTimeOfCheckFirst.Location = New System.Drawing.Point(95, 358)
        Me.dtpTimeOfCheckFirst.Name = "dtpTimeOfCheckFirst"
        Me.dtpTimeOfCheckFirst.Size = New System.Drawing.Size(124, 20)
        Me.dtpTimeOfCheckFirst.TabIndex = 52
        '
        'lblTimeOfCheckFirst
        '
        Me.lblTimeOfCheckFirst.AutoSize = True
        Me.lblTimeOfCheckFirst.Location = New System.Drawing.Point(13, 362)
        Me.lblTimeOfCheckFirst.Name = "lblTimeOfCheckFirst"
        Me.lblTimeOfCheckFirst.Size = New System.Drawing.Size(76, 13)
        Me.lblTimeOfCheckFirst.TabIndex = 51
        Me.lblTimeOfCheckFirst.Text = "Time of Check"
        '
        'cmdClearSignatureSec2Sig1
        '
        Me.cmdClearSignatureSec2Sig1.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdClearSignatureSec2Sig1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClearSignatureSec2Sig1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearSignatureSec2Sig1.Image = My.Resources.Resources.delete_cross
        Me.cmdClearSignatureSec2Sig1.Location = New System.Drawing.Point(214, 421)
        Me.cmdClearSignatureSec2Sig1.Name = "cmdClearSignatureSec2Sig1"
        Me.cmdClearSignatureSec2Sig1.Size = New System.Drawing.Size(25, 25)
        Me.cmdClearSignatureSec2Sig1.TabIndex = 50
        Me.cmdClearSignatureSec2Sig1.UseVisualStyleBackColor = False
        '
        'cmdFromCamera
        '
        Me.cmdFromCamera.BackColor = System.Drawing.Color.Wheat
        Me.cmdFromCamera.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFromCamera.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFromCamera.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdFromCamera.Location = New System.Drawing.Point(210, 242)
        Me.cmdFromCamera.Name = "cmdFromCamera"
        Me.cmdFromCamera.Size = New System.Drawing.Size(160, 50)
        Me.cmdFromCamera.TabIndex = 49
        Me.cmdFromCamera.Text = "IMAGE FROM CAMERA"
        Me.cmdFromCamera.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdFromCamera.UseVisualStyleBackColor = False
        '
        'lblPrintedAndCheckedBy
        '
        Me.lblPrintedAndCheckedBy.AutoSize = True
        Me.lblPrintedAndCheckedBy.Location = New System.Drawing.Point(242, 350)
        Me.lblPrintedAndCheckedBy.Name = "lblPrintedAndCheckedBy"
        Me.lblPrintedAndCheckedBy.Size = New System.Drawing.Size(110, 13)
        Me.lblPrintedAndCheckedBy.TabIndex = 48
        Me.lblPrintedAndCheckedBy.Text = "Printed && Checked By"
        '
        'imgSignatureBoxSection21stLabel
        '
        Me.imgSignatureBoxSection21stLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.imgSignatureBoxSection21stLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgSignatureBoxSection21stLabel.Location = New System.Drawing.Point(245, 366)
        Me.imgSignatureBoxSection21stLabel.Name = "imgSignatureBoxSection21stLabel"
        Me.imgSignatureBoxSection21stLabel.Size = New System.Drawing.Size(177, 80)
        Me.imgSignatureBoxSection21stLabel.TabIndex = 47
        Me.imgSignatureBoxSection21stLabel.TabStop = False
        '
        'cmdSection2FirstImage
        '
        Me.cmdSection2FirstImage.BackColor = System.Drawing.Color.Wheat
        Me.cmdSection2FirstImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSection2FirstImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSection2FirstImage.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSection2FirstImage.Location = New System.Drawing.Point(44, 242)
        Me.cmdSection2FirstImage.Name = "cmdSection2FirstImage"
        Me.cmdSection2FirstImage.Size = New System.Drawing.Size(160, 50)
        Me.cmdSection2FirstImage.TabIndex = 10
        Me.cmdSection2FirstImage.Text = "UPLOAD FROM FILE"
        Me.cmdSection2FirstImage.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSection2FirstImage.UseVisualStyleBackColor = False
        '
        'imgSection2First
        '
        Me.imgSection2First.Location = New System.Drawing.Point(16, 56)
        Me.imgSection2First.Name = "imgSection2First"
        Me.imgSection2First.Size = New System.Drawing.Size(394, 180)
        Me.imgSection2First.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgSection2First.TabIndex = 1
        Me.imgSection2First.TabStop = False
        '
        'lblUpload1stLabel
        '
        Me.lblUpload1stLabel.AutoSize = True
        Me.lblUpload1stLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpload1stLabel.Location = New System.Drawing.Point(56, 16)
        Me.lblUpload1stLabel.Name = "lblUpload1stLabel"
        Me.lblUpload1stLabel.Size = New System.Drawing.Size(292, 26)
        Me.lblUpload1stLabel.TabIndex = 0
        Me.lblUpload1stLabel.Text = "Upload 1st label from roll  1 below or 1st preprinted film label" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "After saving, d" & _
    "ouble click on the image to view the full image"
        '
        'cboLabelType
        '
        Me.cboLabelType.DisplayColumns = Nothing
        Me.cboLabelType.DisplaySeperator = ""
        Me.cboLabelType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLabelType.ExactMatch = True
        Me.cboLabelType.FormattingEnabled = True
        Me.cboLabelType.Location = New System.Drawing.Point(143, 322)
        Me.cboLabelType.Name = "cboLabelType"
        Me.cboLabelType.Size = New System.Drawing.Size(279, 21)
        Me.cboLabelType.SupressKeys = False
        Me.cboLabelType.TabIndex = 46
        '
        'dtpTimeJobStarted
        '
        Me.dtpTimeJobStarted.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpTimeJobStarted.Location = New System.Drawing.Point(13, 322)
        Me.dtpTimeJobStarted.Name = "dtpTimeJobStarted"
        Me.dtpTimeJobStarted.Size = New System.Drawing.Size(124, 20)
        Me.dtpTimeJobStarted.TabIndex = 43
        '
        'lblLabelType
        '
        Me.lblLabelType.AutoSize = True
        Me.lblLabelType.Location = New System.Drawing.Point(144, 305)
        Me.lblLabelType.Name = "lblLabelType"
        Me.lblLabelType.Size = New System.Drawing.Size(60, 13)
        Me.lblLabelType.TabIndex = 45
        Me.lblLabelType.Text = "Label Type"
        '
        'lblTimePackingJobStarted
        '
        Me.lblTimePackingJobStarted.AutoSize = True
        Me.lblTimePackingJobStarted.Location = New System.Drawing.Point(8, 305)
        Me.lblTimePackingJobStarted.Name = "lblTimePackingJobStarted"
        Me.lblTimePackingJobStarted.Size = New System.Drawing.Size(129, 13)
        Me.lblTimePackingJobStarted.TabIndex = 44
        Me.lblTimePackingJobStarted.Text = "Time Packing Job Started"
        '
        'lblSection2
        '
        Me.lblSection2.AutoSize = True
        Me.lblSection2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSection2.Location = New System.Drawing.Point(3, 3)
        Me.lblSection2.Name = "lblSection2"
        Me.lblSection2.Size = New System.Drawing.Size(145, 13)
        Me.lblSection2.TabIndex = 27
        Me.lblSection2.Text = "{Section 2 Header Text}"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabSection1)
        Me.TabControl1.Controls.Add(Me.tabSection2)
        Me.TabControl1.Controls.Add(Me.tabSection3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 132)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(937, 560)
        Me.TabControl1.TabIndex = 27
        '
        'tabSection1
        '
        Me.tabSection1.Controls.Add(Me.grpUpdateBox)
        Me.tabSection1.Controls.Add(Me.grpTabSection1)
        Me.tabSection1.Location = New System.Drawing.Point(4, 22)
        Me.tabSection1.Name = "tabSection1"
        Me.tabSection1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSection1.Size = New System.Drawing.Size(929, 534)
        Me.tabSection1.TabIndex = 0
        Me.tabSection1.Text = "Section 1"
        Me.tabSection1.UseVisualStyleBackColor = True
        '
        'grpUpdateBox
        '
        Me.grpUpdateBox.Controls.Add(Me.cmdUpdate)
        Me.grpUpdateBox.Controls.Add(Me.numRolls)
        Me.grpUpdateBox.Controls.Add(Me.Label35)
        Me.grpUpdateBox.Controls.Add(Me.numQtyToPrint)
        Me.grpUpdateBox.Controls.Add(Me.Label36)
        Me.grpUpdateBox.Controls.Add(Me.Label11)
        Me.grpUpdateBox.Location = New System.Drawing.Point(456, 367)
        Me.grpUpdateBox.Name = "grpUpdateBox"
        Me.grpUpdateBox.Size = New System.Drawing.Size(262, 116)
        Me.grpUpdateBox.TabIndex = 49
        Me.grpUpdateBox.TabStop = False
        Me.grpUpdateBox.Text = "Quantities"
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Location = New System.Drawing.Point(67, 81)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(75, 23)
        Me.cmdUpdate.TabIndex = 48
        Me.cmdUpdate.Text = "Update"
        Me.cmdUpdate.UseVisualStyleBackColor = True
        Me.cmdUpdate.Visible = False
        '
        'numRolls
        '
        Me.numRolls.Location = New System.Drawing.Point(119, 50)
        Me.numRolls.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numRolls.Name = "numRolls"
        Me.numRolls.Size = New System.Drawing.Size(65, 20)
        Me.numRolls.TabIndex = 47
        Me.numRolls.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(13, 57)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(103, 13)
        Me.Label35.TabIndex = 45
        Me.Label35.Text = "checked / collected"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(12, 43)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(95, 13)
        Me.Label36.TabIndex = 46
        Me.Label36.Text = "No. of rolls printed "
        '
        'grpTabSection1
        '
        Me.grpTabSection1.Controls.Add(Me.lblLabelCategory)
        Me.grpTabSection1.Controls.Add(Me.Label13)
        Me.grpTabSection1.Controls.Add(Me.cboLabel)
        Me.grpTabSection1.Controls.Add(Me.Label31)
        Me.grpTabSection1.Controls.Add(Me.cboVariety)
        Me.grpTabSection1.Controls.Add(Me.grpReturns)
        Me.grpTabSection1.Controls.Add(Me.Label7)
        Me.grpTabSection1.Controls.Add(Me.cboCounty)
        Me.grpTabSection1.Controls.Add(Me.cboCountry)
        Me.grpTabSection1.Controls.Add(Me.Label6)
        Me.grpTabSection1.Controls.Add(Me.cboCustomer)
        Me.grpTabSection1.Controls.Add(Me.lblSection1)
        Me.grpTabSection1.Controls.Add(Me.Label1)
        Me.grpTabSection1.Controls.Add(Me.Label5)
        Me.grpTabSection1.Controls.Add(Me.cboFinishedProduct)
        Me.grpTabSection1.Controls.Add(Me.lblUOM)
        Me.grpTabSection1.Controls.Add(Me.dtpDepotDate)
        Me.grpTabSection1.Controls.Add(Me.Label4)
        Me.grpTabSection1.Controls.Add(Me.Label10)
        Me.grpTabSection1.Controls.Add(Me.Label3)
        Me.grpTabSection1.Controls.Add(Me.Label9)
        Me.grpTabSection1.Controls.Add(Me.dtpDate)
        Me.grpTabSection1.Controls.Add(Me.cboSourceofProduction)
        Me.grpTabSection1.Controls.Add(Me.cboGrower)
        Me.grpTabSection1.Controls.Add(Me.Label2)
        Me.grpTabSection1.Controls.Add(Me.Label8)
        Me.grpTabSection1.Location = New System.Drawing.Point(6, 6)
        Me.grpTabSection1.Name = "grpTabSection1"
        Me.grpTabSection1.Size = New System.Drawing.Size(917, 355)
        Me.grpTabSection1.TabIndex = 48
        Me.grpTabSection1.TabStop = False
        '
        'lblLabelCategory
        '
        Me.lblLabelCategory.AutoSize = True
        Me.lblLabelCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelCategory.Location = New System.Drawing.Point(103, 228)
        Me.lblLabelCategory.Name = "lblLabelCategory"
        Me.lblLabelCategory.Size = New System.Drawing.Size(17, 13)
        Me.lblLabelCategory.TabIndex = 48
        Me.lblLabelCategory.Text = "{}"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 228)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(78, 13)
        Me.Label13.TabIndex = 47
        Me.Label13.Text = "Label Category"
        '
        'cboLabel
        '
        Me.cboLabel.DisplayColumns = Nothing
        Me.cboLabel.DisplaySeperator = ""
        Me.cboLabel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLabel.ExactMatch = True
        Me.cboLabel.FormattingEnabled = True
        Me.cboLabel.Location = New System.Drawing.Point(106, 89)
        Me.cboLabel.Name = "cboLabel"
        Me.cboLabel.Size = New System.Drawing.Size(262, 21)
        Me.cboLabel.SupressKeys = False
        Me.cboLabel.TabIndex = 46
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(8, 92)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(33, 13)
        Me.Label31.TabIndex = 45
        Me.Label31.Text = "Label"
        '
        'grpReturns
        '
        Me.grpReturns.Controls.Add(Me.dtpReturnTime)
        Me.grpReturns.Controls.Add(Me.lblReturnRollTime)
        Me.grpReturns.Controls.Add(Me.cmdClearSigSec1)
        Me.grpReturns.Controls.Add(Me.imgSignatureBoxSection1)
        Me.grpReturns.Controls.Add(Me.Label23)
        Me.grpReturns.Controls.Add(Me.Label12)
        Me.grpReturns.Controls.Add(Me.numReturnQty)
        Me.grpReturns.Location = New System.Drawing.Point(450, 163)
        Me.grpReturns.Name = "grpReturns"
        Me.grpReturns.Size = New System.Drawing.Size(415, 186)
        Me.grpReturns.TabIndex = 44
        Me.grpReturns.TabStop = False
        Me.grpReturns.Text = "Returns"
        '
        'dtpReturnTime
        '
        Me.dtpReturnTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpReturnTime.Location = New System.Drawing.Point(268, 17)
        Me.dtpReturnTime.Name = "dtpReturnTime"
        Me.dtpReturnTime.Size = New System.Drawing.Size(110, 20)
        Me.dtpReturnTime.TabIndex = 50
        Me.dtpReturnTime.Visible = False
        '
        'lblReturnRollTime
        '
        Me.lblReturnRollTime.AutoSize = True
        Me.lblReturnRollTime.Location = New System.Drawing.Point(197, 19)
        Me.lblReturnRollTime.Name = "lblReturnRollTime"
        Me.lblReturnRollTime.Size = New System.Drawing.Size(65, 13)
        Me.lblReturnRollTime.TabIndex = 49
        Me.lblReturnRollTime.Text = "Return Time"
        Me.lblReturnRollTime.Visible = False
        '
        'cmdClearSigSec1
        '
        Me.cmdClearSigSec1.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdClearSigSec1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClearSigSec1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearSigSec1.Image = My.Resources.Resources.delete_cross
        Me.cmdClearSigSec1.Location = New System.Drawing.Point(196, 120)
        Me.cmdClearSigSec1.Name = "cmdClearSigSec1"
        Me.cmdClearSigSec1.Size = New System.Drawing.Size(25, 25)
        Me.cmdClearSigSec1.TabIndex = 54
        Me.cmdClearSigSec1.UseVisualStyleBackColor = False
        '
        'imgSignatureBoxSection1
        '
        Me.imgSignatureBoxSection1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.imgSignatureBoxSection1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgSignatureBoxSection1.InitialImage = My.Resources.Resources.Add
        Me.imgSignatureBoxSection1.Location = New System.Drawing.Point(13, 65)
        Me.imgSignatureBoxSection1.Name = "imgSignatureBoxSection1"
        Me.imgSignatureBoxSection1.Size = New System.Drawing.Size(177, 80)
        Me.imgSignatureBoxSection1.TabIndex = 42
        Me.imgSignatureBoxSection1.TabStop = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 45)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(107, 13)
        Me.Label23.TabIndex = 43
        Me.Label23.Text = "Return Authorised By"
        '
        'tabSection2
        '
        Me.tabSection2.Controls.Add(Me.lblSection2)
        Me.tabSection2.Controls.Add(Me.grpLastLabel)
        Me.tabSection2.Controls.Add(Me.grp1stLabel)
        Me.tabSection2.Location = New System.Drawing.Point(4, 22)
        Me.tabSection2.Name = "tabSection2"
        Me.tabSection2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSection2.Size = New System.Drawing.Size(929, 534)
        Me.tabSection2.TabIndex = 1
        Me.tabSection2.Text = "Section 2"
        Me.tabSection2.UseVisualStyleBackColor = True
        '
        'tabSection3
        '
        Me.tabSection3.AutoScroll = True
        Me.tabSection3.Controls.Add(Me.pnlSection3)
        Me.tabSection3.Location = New System.Drawing.Point(4, 22)
        Me.tabSection3.Name = "tabSection3"
        Me.tabSection3.Size = New System.Drawing.Size(929, 534)
        Me.tabSection3.TabIndex = 2
        Me.tabSection3.Text = "Section 3"
        Me.tabSection3.UseVisualStyleBackColor = True
        '
        'pnlSection3
        '
        Me.pnlSection3.Controls.Add(Me.cmdViewFirstSample)
        Me.pnlSection3.Controls.Add(Me.imgSection3Chk3Sig)
        Me.pnlSection3.Controls.Add(Me.grpSection3Chk3)
        Me.pnlSection3.Controls.Add(Me.imgSection3Chk2Sig)
        Me.pnlSection3.Controls.Add(Me.imgSection3Chk1Sig)
        Me.pnlSection3.Controls.Add(Me.grpSection3Chk2)
        Me.pnlSection3.Controls.Add(Me.lblPackedDate)
        Me.pnlSection3.Controls.Add(Me.lblHarvestDate)
        Me.pnlSection3.Controls.Add(Me.lblPleaseScan)
        Me.pnlSection3.Controls.Add(Me.lblSection3)
        Me.pnlSection3.Controls.Add(Me.Label34)
        Me.pnlSection3.Controls.Add(Me.Label33)
        Me.pnlSection3.Controls.Add(Me.Label30)
        Me.pnlSection3.Controls.Add(Me.Label29)
        Me.pnlSection3.Controls.Add(Me.Label28)
        Me.pnlSection3.Controls.Add(Me.Label27)
        Me.pnlSection3.Controls.Add(Me.Label26)
        Me.pnlSection3.Controls.Add(Me.Label25)
        Me.pnlSection3.Controls.Add(Me.lblBestBefore)
        Me.pnlSection3.Controls.Add(Me.lblDisplayUntil)
        Me.pnlSection3.Controls.Add(Me.Label22)
        Me.pnlSection3.Controls.Add(Me.Label21)
        Me.pnlSection3.Controls.Add(Me.Label20)
        Me.pnlSection3.Controls.Add(Me.Label19)
        Me.pnlSection3.Controls.Add(Me.Label18)
        Me.pnlSection3.Controls.Add(Me.grpSection3Chk1)
        Me.pnlSection3.Location = New System.Drawing.Point(0, 0)
        Me.pnlSection3.Name = "pnlSection3"
        Me.pnlSection3.Size = New System.Drawing.Size(907, 566)
        Me.pnlSection3.TabIndex = 55
        '
        'cmdViewFirstSample
        '
        Me.cmdViewFirstSample.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdViewFirstSample.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdViewFirstSample.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewFirstSample.Image = My.Resources.Resources.Search
        Me.cmdViewFirstSample.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdViewFirstSample.Location = New System.Drawing.Point(753, 0)
        Me.cmdViewFirstSample.Name = "cmdViewFirstSample"
        Me.cmdViewFirstSample.Size = New System.Drawing.Size(152, 41)
        Me.cmdViewFirstSample.TabIndex = 51
        Me.cmdViewFirstSample.Text = "VIEW FIRST SAMPLE"
        Me.cmdViewFirstSample.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdViewFirstSample.UseVisualStyleBackColor = False
        '
        'imgSection3Chk3Sig
        '
        Me.imgSection3Chk3Sig.Location = New System.Drawing.Point(661, 512)
        Me.imgSection3Chk3Sig.Name = "imgSection3Chk3Sig"
        Me.imgSection3Chk3Sig.Size = New System.Drawing.Size(241, 45)
        Me.imgSection3Chk3Sig.TabIndex = 30
        Me.imgSection3Chk3Sig.TabStop = False
        '
        'grpSection3Chk3
        '
        Me.grpSection3Chk3.Controls.Add(Me.Panel5)
        Me.grpSection3Chk3.Controls.Add(Me.txtCorrectFlash3)
        Me.grpSection3Chk3.Controls.Add(Me.cmdClearSigSec3Sig3)
        Me.grpSection3Chk3.Controls.Add(Me.grpSame3)
        Me.grpSection3Chk3.Controls.Add(Me.txtWriteScan2)
        Me.grpSection3Chk3.Controls.Add(Me.txtWriteScan3)
        Me.grpSection3Chk3.Controls.Add(Me.txtWritePunnetWeight3)
        Me.grpSection3Chk3.Controls.Add(Me.txtWriteBarCode3)
        Me.grpSection3Chk3.Controls.Add(Me.txtWriteClass3)
        Me.grpSection3Chk3.Controls.Add(Me.txtWriteSupplierCode3)
        Me.grpSection3Chk3.Controls.Add(Me.numPrice3)
        Me.grpSection3Chk3.Controls.Add(Me.dtpBestBefore3)
        Me.grpSection3Chk3.Controls.Add(Me.dtpDisplayUntil3)
        Me.grpSection3Chk3.Controls.Add(Me.dtpDepotDEliveryDate3)
        Me.grpSection3Chk3.Controls.Add(Me.txtWriteVariety3)
        Me.grpSection3Chk3.Controls.Add(Me.txtWriteProduct3)
        Me.grpSection3Chk3.Controls.Add(Me.txtWriteCustomer3)
        Me.grpSection3Chk3.Location = New System.Drawing.Point(658, 39)
        Me.grpSection3Chk3.Name = "grpSection3Chk3"
        Me.grpSection3Chk3.Size = New System.Drawing.Size(255, 478)
        Me.grpSection3Chk3.TabIndex = 5
        Me.grpSection3Chk3.TabStop = False
        Me.grpSection3Chk3.Text = "QC Checked By"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.optFlashCorrect3_NA)
        Me.Panel5.Controls.Add(Me.optFlashCorrect3_No)
        Me.Panel5.Controls.Add(Me.optFlashCorrect3_Yes)
        Me.Panel5.Location = New System.Drawing.Point(6, 414)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(241, 23)
        Me.Panel5.TabIndex = 54
        '
        'optFlashCorrect3_NA
        '
        Me.optFlashCorrect3_NA.AutoSize = True
        Me.optFlashCorrect3_NA.Checked = True
        Me.optFlashCorrect3_NA.Location = New System.Drawing.Point(160, 3)
        Me.optFlashCorrect3_NA.Name = "optFlashCorrect3_NA"
        Me.optFlashCorrect3_NA.Size = New System.Drawing.Size(45, 17)
        Me.optFlashCorrect3_NA.TabIndex = 4
        Me.optFlashCorrect3_NA.TabStop = True
        Me.optFlashCorrect3_NA.Text = "N/A"
        Me.optFlashCorrect3_NA.UseVisualStyleBackColor = True
        '
        'optFlashCorrect3_No
        '
        Me.optFlashCorrect3_No.AutoSize = True
        Me.optFlashCorrect3_No.Location = New System.Drawing.Point(97, 3)
        Me.optFlashCorrect3_No.Name = "optFlashCorrect3_No"
        Me.optFlashCorrect3_No.Size = New System.Drawing.Size(39, 17)
        Me.optFlashCorrect3_No.TabIndex = 1
        Me.optFlashCorrect3_No.Text = "No"
        Me.optFlashCorrect3_No.UseVisualStyleBackColor = True
        '
        'optFlashCorrect3_Yes
        '
        Me.optFlashCorrect3_Yes.AutoSize = True
        Me.optFlashCorrect3_Yes.Location = New System.Drawing.Point(19, 3)
        Me.optFlashCorrect3_Yes.Name = "optFlashCorrect3_Yes"
        Me.optFlashCorrect3_Yes.Size = New System.Drawing.Size(43, 17)
        Me.optFlashCorrect3_Yes.TabIndex = 0
        Me.optFlashCorrect3_Yes.Text = "Yes"
        Me.optFlashCorrect3_Yes.UseVisualStyleBackColor = True
        '
        'txtCorrectFlash3
        '
        Me.txtCorrectFlash3.Location = New System.Drawing.Point(6, 414)
        Me.txtCorrectFlash3.MaxLength = 100
        Me.txtCorrectFlash3.Name = "txtCorrectFlash3"
        Me.txtCorrectFlash3.Size = New System.Drawing.Size(243, 20)
        Me.txtCorrectFlash3.TabIndex = 55
        Me.txtCorrectFlash3.Visible = False
        '
        'cmdClearSigSec3Sig3
        '
        Me.cmdClearSigSec3Sig3.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdClearSigSec3Sig3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClearSigSec3Sig3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearSigSec3Sig3.Image = My.Resources.Resources.delete_cross
        Me.cmdClearSigSec3Sig3.Location = New System.Drawing.Point(222, 447)
        Me.cmdClearSigSec3Sig3.Name = "cmdClearSigSec3Sig3"
        Me.cmdClearSigSec3Sig3.Size = New System.Drawing.Size(25, 25)
        Me.cmdClearSigSec3Sig3.TabIndex = 53
        Me.cmdClearSigSec3Sig3.UseVisualStyleBackColor = False
        '
        'grpSame3
        '
        Me.grpSame3.Controls.Add(Me.optSame3NA)
        Me.grpSame3.Controls.Add(Me.optSame3No)
        Me.grpSame3.Controls.Add(Me.optSame3Yes)
        Me.grpSame3.Location = New System.Drawing.Point(6, 439)
        Me.grpSame3.Name = "grpSame3"
        Me.grpSame3.Size = New System.Drawing.Size(212, 33)
        Me.grpSame3.TabIndex = 14
        Me.grpSame3.TabStop = False
        '
        'optSame3NA
        '
        Me.optSame3NA.AutoSize = True
        Me.optSame3NA.Checked = True
        Me.optSame3NA.Location = New System.Drawing.Point(160, 10)
        Me.optSame3NA.Name = "optSame3NA"
        Me.optSame3NA.Size = New System.Drawing.Size(45, 17)
        Me.optSame3NA.TabIndex = 4
        Me.optSame3NA.TabStop = True
        Me.optSame3NA.Text = "N/A"
        Me.optSame3NA.UseVisualStyleBackColor = True
        '
        'optSame3No
        '
        Me.optSame3No.AutoSize = True
        Me.optSame3No.Location = New System.Drawing.Point(97, 10)
        Me.optSame3No.Name = "optSame3No"
        Me.optSame3No.Size = New System.Drawing.Size(39, 17)
        Me.optSame3No.TabIndex = 1
        Me.optSame3No.Text = "No"
        Me.optSame3No.UseVisualStyleBackColor = True
        '
        'optSame3Yes
        '
        Me.optSame3Yes.AutoSize = True
        Me.optSame3Yes.Location = New System.Drawing.Point(19, 10)
        Me.optSame3Yes.Name = "optSame3Yes"
        Me.optSame3Yes.Size = New System.Drawing.Size(43, 17)
        Me.optSame3Yes.TabIndex = 0
        Me.optSame3Yes.Text = "Yes"
        Me.optSame3Yes.UseVisualStyleBackColor = True
        '
        'txtWriteScan2
        '
        Me.txtWriteScan2.Location = New System.Drawing.Point(145, 310)
        Me.txtWriteScan2.MaxLength = 10
        Me.txtWriteScan2.Name = "txtWriteScan2"
        Me.txtWriteScan2.Size = New System.Drawing.Size(43, 20)
        Me.txtWriteScan2.TabIndex = 12
        Me.txtWriteScan2.Visible = False
        '
        'txtWriteScan3
        '
        Me.txtWriteScan3.Location = New System.Drawing.Point(194, 310)
        Me.txtWriteScan3.MaxLength = 10
        Me.txtWriteScan3.Name = "txtWriteScan3"
        Me.txtWriteScan3.Size = New System.Drawing.Size(24, 20)
        Me.txtWriteScan3.TabIndex = 12
        Me.txtWriteScan3.Visible = False
        '
        'txtWritePunnetWeight3
        '
        Me.txtWritePunnetWeight3.Location = New System.Drawing.Point(6, 269)
        Me.txtWritePunnetWeight3.MaxLength = 50
        Me.txtWritePunnetWeight3.Name = "txtWritePunnetWeight3"
        Me.txtWritePunnetWeight3.Size = New System.Drawing.Size(243, 20)
        Me.txtWritePunnetWeight3.TabIndex = 11
        '
        'txtWriteBarCode3
        '
        Me.txtWriteBarCode3.Location = New System.Drawing.Point(6, 243)
        Me.txtWriteBarCode3.MaxLength = 100
        Me.txtWriteBarCode3.Name = "txtWriteBarCode3"
        Me.txtWriteBarCode3.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteBarCode3.TabIndex = 10
        '
        'txtWriteClass3
        '
        Me.txtWriteClass3.Location = New System.Drawing.Point(6, 218)
        Me.txtWriteClass3.MaxLength = 100
        Me.txtWriteClass3.Name = "txtWriteClass3"
        Me.txtWriteClass3.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteClass3.TabIndex = 9
        '
        'txtWriteSupplierCode3
        '
        Me.txtWriteSupplierCode3.Location = New System.Drawing.Point(6, 193)
        Me.txtWriteSupplierCode3.MaxLength = 50
        Me.txtWriteSupplierCode3.Name = "txtWriteSupplierCode3"
        Me.txtWriteSupplierCode3.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteSupplierCode3.TabIndex = 8
        '
        'numPrice3
        '
        Me.numPrice3.DecimalPlaces = 2
        Me.numPrice3.Location = New System.Drawing.Point(6, 168)
        Me.numPrice3.Name = "numPrice3"
        Me.numPrice3.Size = New System.Drawing.Size(76, 20)
        Me.numPrice3.TabIndex = 7
        Me.numPrice3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtpBestBefore3
        '
        Me.dtpBestBefore3.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBestBefore3.Location = New System.Drawing.Point(6, 142)
        Me.dtpBestBefore3.Name = "dtpBestBefore3"
        Me.dtpBestBefore3.Size = New System.Drawing.Size(109, 20)
        Me.dtpBestBefore3.TabIndex = 6
        '
        'dtpDisplayUntil3
        '
        Me.dtpDisplayUntil3.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDisplayUntil3.Location = New System.Drawing.Point(6, 119)
        Me.dtpDisplayUntil3.Name = "dtpDisplayUntil3"
        Me.dtpDisplayUntil3.Size = New System.Drawing.Size(109, 20)
        Me.dtpDisplayUntil3.TabIndex = 5
        '
        'dtpDepotDEliveryDate3
        '
        Me.dtpDepotDEliveryDate3.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDepotDEliveryDate3.Location = New System.Drawing.Point(6, 96)
        Me.dtpDepotDEliveryDate3.Name = "dtpDepotDEliveryDate3"
        Me.dtpDepotDEliveryDate3.Size = New System.Drawing.Size(109, 20)
        Me.dtpDepotDEliveryDate3.TabIndex = 4
        '
        'txtWriteVariety3
        '
        Me.txtWriteVariety3.Location = New System.Drawing.Point(6, 72)
        Me.txtWriteVariety3.MaxLength = 100
        Me.txtWriteVariety3.Name = "txtWriteVariety3"
        Me.txtWriteVariety3.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteVariety3.TabIndex = 3
        '
        'txtWriteProduct3
        '
        Me.txtWriteProduct3.Location = New System.Drawing.Point(6, 47)
        Me.txtWriteProduct3.MaxLength = 100
        Me.txtWriteProduct3.Name = "txtWriteProduct3"
        Me.txtWriteProduct3.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteProduct3.TabIndex = 2
        '
        'txtWriteCustomer3
        '
        Me.txtWriteCustomer3.Location = New System.Drawing.Point(6, 21)
        Me.txtWriteCustomer3.MaxLength = 100
        Me.txtWriteCustomer3.Name = "txtWriteCustomer3"
        Me.txtWriteCustomer3.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteCustomer3.TabIndex = 0
        '
        'imgSection3Chk2Sig
        '
        Me.imgSection3Chk2Sig.Location = New System.Drawing.Point(403, 513)
        Me.imgSection3Chk2Sig.Name = "imgSection3Chk2Sig"
        Me.imgSection3Chk2Sig.Size = New System.Drawing.Size(241, 45)
        Me.imgSection3Chk2Sig.TabIndex = 30
        Me.imgSection3Chk2Sig.TabStop = False
        '
        'imgSection3Chk1Sig
        '
        Me.imgSection3Chk1Sig.Location = New System.Drawing.Point(142, 513)
        Me.imgSection3Chk1Sig.Name = "imgSection3Chk1Sig"
        Me.imgSection3Chk1Sig.Size = New System.Drawing.Size(241, 45)
        Me.imgSection3Chk1Sig.TabIndex = 29
        Me.imgSection3Chk1Sig.TabStop = False
        '
        'grpSection3Chk2
        '
        Me.grpSection3Chk2.Controls.Add(Me.Label16)
        Me.grpSection3Chk2.Controls.Add(Me.txtFilmReelNumber)
        Me.grpSection3Chk2.Controls.Add(Me.Panel3)
        Me.grpSection3Chk2.Controls.Add(Me.txtCorrectFlash2)
        Me.grpSection3Chk2.Controls.Add(Me.cmdClearSigSec3Sig2)
        Me.grpSection3Chk2.Controls.Add(Me.grpSame2)
        Me.grpSection3Chk2.Controls.Add(Me.txtWritePunnetWeight2)
        Me.grpSection3Chk2.Controls.Add(Me.txtWriteBarCode2)
        Me.grpSection3Chk2.Controls.Add(Me.txtWriteClass2)
        Me.grpSection3Chk2.Controls.Add(Me.txtWriteSupplierCode2)
        Me.grpSection3Chk2.Controls.Add(Me.numPrice2)
        Me.grpSection3Chk2.Controls.Add(Me.dtpBestBefore2)
        Me.grpSection3Chk2.Controls.Add(Me.dtpDisplayUntil2)
        Me.grpSection3Chk2.Controls.Add(Me.dtpDepotDeliveryDate2)
        Me.grpSection3Chk2.Controls.Add(Me.txtWriteVariety2)
        Me.grpSection3Chk2.Controls.Add(Me.txtWriteProduct2)
        Me.grpSection3Chk2.Controls.Add(Me.txtWriteCustomer2)
        Me.grpSection3Chk2.Location = New System.Drawing.Point(397, 39)
        Me.grpSection3Chk2.Name = "grpSection3Chk2"
        Me.grpSection3Chk2.Size = New System.Drawing.Size(255, 478)
        Me.grpSection3Chk2.TabIndex = 4
        Me.grpSection3Chk2.TabStop = False
        Me.grpSection3Chk2.Text = "Checked && Collected By (released to line)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 330)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(90, 13)
        Me.Label16.TabIndex = 56
        Me.Label16.Text = "Film Reel Number"
        '
        'txtFilmReelNumber
        '
        Me.txtFilmReelNumber.Location = New System.Drawing.Point(4, 351)
        Me.txtFilmReelNumber.MaxLength = 100
        Me.txtFilmReelNumber.Multiline = True
        Me.txtFilmReelNumber.Name = "txtFilmReelNumber"
        Me.txtFilmReelNumber.Size = New System.Drawing.Size(243, 47)
        Me.txtFilmReelNumber.TabIndex = 55
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optFlashCorrect2_NA)
        Me.Panel3.Controls.Add(Me.optFlashCorrect2_No)
        Me.Panel3.Controls.Add(Me.optFlashCorrect2_Yes)
        Me.Panel3.Location = New System.Drawing.Point(6, 414)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(241, 23)
        Me.Panel3.TabIndex = 53
        '
        'optFlashCorrect2_NA
        '
        Me.optFlashCorrect2_NA.AutoSize = True
        Me.optFlashCorrect2_NA.Checked = True
        Me.optFlashCorrect2_NA.Location = New System.Drawing.Point(157, 4)
        Me.optFlashCorrect2_NA.Name = "optFlashCorrect2_NA"
        Me.optFlashCorrect2_NA.Size = New System.Drawing.Size(45, 17)
        Me.optFlashCorrect2_NA.TabIndex = 3
        Me.optFlashCorrect2_NA.TabStop = True
        Me.optFlashCorrect2_NA.Text = "N/A"
        Me.optFlashCorrect2_NA.UseVisualStyleBackColor = True
        '
        'optFlashCorrect2_No
        '
        Me.optFlashCorrect2_No.AutoSize = True
        Me.optFlashCorrect2_No.Location = New System.Drawing.Point(97, 4)
        Me.optFlashCorrect2_No.Name = "optFlashCorrect2_No"
        Me.optFlashCorrect2_No.Size = New System.Drawing.Size(39, 17)
        Me.optFlashCorrect2_No.TabIndex = 1
        Me.optFlashCorrect2_No.Text = "No"
        Me.optFlashCorrect2_No.UseVisualStyleBackColor = True
        '
        'optFlashCorrect2_Yes
        '
        Me.optFlashCorrect2_Yes.AutoSize = True
        Me.optFlashCorrect2_Yes.Location = New System.Drawing.Point(19, 4)
        Me.optFlashCorrect2_Yes.Name = "optFlashCorrect2_Yes"
        Me.optFlashCorrect2_Yes.Size = New System.Drawing.Size(43, 17)
        Me.optFlashCorrect2_Yes.TabIndex = 0
        Me.optFlashCorrect2_Yes.Text = "Yes"
        Me.optFlashCorrect2_Yes.UseVisualStyleBackColor = True
        '
        'txtCorrectFlash2
        '
        Me.txtCorrectFlash2.Location = New System.Drawing.Point(6, 413)
        Me.txtCorrectFlash2.MaxLength = 100
        Me.txtCorrectFlash2.Name = "txtCorrectFlash2"
        Me.txtCorrectFlash2.Size = New System.Drawing.Size(243, 20)
        Me.txtCorrectFlash2.TabIndex = 54
        Me.txtCorrectFlash2.Visible = False
        '
        'cmdClearSigSec3Sig2
        '
        Me.cmdClearSigSec3Sig2.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdClearSigSec3Sig2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClearSigSec3Sig2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearSigSec3Sig2.Image = My.Resources.Resources.delete_cross
        Me.cmdClearSigSec3Sig2.Location = New System.Drawing.Point(224, 447)
        Me.cmdClearSigSec3Sig2.Name = "cmdClearSigSec3Sig2"
        Me.cmdClearSigSec3Sig2.Size = New System.Drawing.Size(25, 25)
        Me.cmdClearSigSec3Sig2.TabIndex = 52
        Me.cmdClearSigSec3Sig2.UseVisualStyleBackColor = False
        '
        'grpSame2
        '
        Me.grpSame2.Controls.Add(Me.optSame2NA)
        Me.grpSame2.Controls.Add(Me.optSame2No)
        Me.grpSame2.Controls.Add(Me.OptSame2Yes)
        Me.grpSame2.Location = New System.Drawing.Point(6, 439)
        Me.grpSame2.Name = "grpSame2"
        Me.grpSame2.Size = New System.Drawing.Size(212, 33)
        Me.grpSame2.TabIndex = 14
        Me.grpSame2.TabStop = False
        '
        'optSame2NA
        '
        Me.optSame2NA.AutoSize = True
        Me.optSame2NA.Checked = True
        Me.optSame2NA.Location = New System.Drawing.Point(157, 10)
        Me.optSame2NA.Name = "optSame2NA"
        Me.optSame2NA.Size = New System.Drawing.Size(45, 17)
        Me.optSame2NA.TabIndex = 4
        Me.optSame2NA.TabStop = True
        Me.optSame2NA.Text = "N/A"
        Me.optSame2NA.UseVisualStyleBackColor = True
        '
        'optSame2No
        '
        Me.optSame2No.AutoSize = True
        Me.optSame2No.Location = New System.Drawing.Point(97, 10)
        Me.optSame2No.Name = "optSame2No"
        Me.optSame2No.Size = New System.Drawing.Size(39, 17)
        Me.optSame2No.TabIndex = 1
        Me.optSame2No.Text = "No"
        Me.optSame2No.UseVisualStyleBackColor = True
        '
        'OptSame2Yes
        '
        Me.OptSame2Yes.AutoSize = True
        Me.OptSame2Yes.Location = New System.Drawing.Point(19, 10)
        Me.OptSame2Yes.Name = "OptSame2Yes"
        Me.OptSame2Yes.Size = New System.Drawing.Size(43, 17)
        Me.OptSame2Yes.TabIndex = 0
        Me.OptSame2Yes.Text = "Yes"
        Me.OptSame2Yes.UseVisualStyleBackColor = True
        '
        'txtWritePunnetWeight2
        '
        Me.txtWritePunnetWeight2.Location = New System.Drawing.Point(6, 268)
        Me.txtWritePunnetWeight2.MaxLength = 50
        Me.txtWritePunnetWeight2.Name = "txtWritePunnetWeight2"
        Me.txtWritePunnetWeight2.Size = New System.Drawing.Size(243, 20)
        Me.txtWritePunnetWeight2.TabIndex = 11
        '
        'txtWriteBarCode2
        '
        Me.txtWriteBarCode2.Location = New System.Drawing.Point(6, 244)
        Me.txtWriteBarCode2.MaxLength = 100
        Me.txtWriteBarCode2.Name = "txtWriteBarCode2"
        Me.txtWriteBarCode2.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteBarCode2.TabIndex = 10
        '
        'txtWriteClass2
        '
        Me.txtWriteClass2.Location = New System.Drawing.Point(6, 218)
        Me.txtWriteClass2.MaxLength = 100
        Me.txtWriteClass2.Name = "txtWriteClass2"
        Me.txtWriteClass2.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteClass2.TabIndex = 9
        '
        'txtWriteSupplierCode2
        '
        Me.txtWriteSupplierCode2.Location = New System.Drawing.Point(6, 193)
        Me.txtWriteSupplierCode2.MaxLength = 50
        Me.txtWriteSupplierCode2.Name = "txtWriteSupplierCode2"
        Me.txtWriteSupplierCode2.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteSupplierCode2.TabIndex = 8
        '
        'numPrice2
        '
        Me.numPrice2.DecimalPlaces = 2
        Me.numPrice2.Location = New System.Drawing.Point(6, 168)
        Me.numPrice2.Name = "numPrice2"
        Me.numPrice2.Size = New System.Drawing.Size(76, 20)
        Me.numPrice2.TabIndex = 7
        Me.numPrice2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtpBestBefore2
        '
        Me.dtpBestBefore2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBestBefore2.Location = New System.Drawing.Point(6, 142)
        Me.dtpBestBefore2.Name = "dtpBestBefore2"
        Me.dtpBestBefore2.Size = New System.Drawing.Size(109, 20)
        Me.dtpBestBefore2.TabIndex = 6
        '
        'dtpDisplayUntil2
        '
        Me.dtpDisplayUntil2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDisplayUntil2.Location = New System.Drawing.Point(6, 119)
        Me.dtpDisplayUntil2.Name = "dtpDisplayUntil2"
        Me.dtpDisplayUntil2.Size = New System.Drawing.Size(109, 20)
        Me.dtpDisplayUntil2.TabIndex = 5
        '
        'dtpDepotDeliveryDate2
        '
        Me.dtpDepotDeliveryDate2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDepotDeliveryDate2.Location = New System.Drawing.Point(6, 96)
        Me.dtpDepotDeliveryDate2.Name = "dtpDepotDeliveryDate2"
        Me.dtpDepotDeliveryDate2.Size = New System.Drawing.Size(109, 20)
        Me.dtpDepotDeliveryDate2.TabIndex = 4
        '
        'txtWriteVariety2
        '
        Me.txtWriteVariety2.Location = New System.Drawing.Point(6, 72)
        Me.txtWriteVariety2.MaxLength = 100
        Me.txtWriteVariety2.Name = "txtWriteVariety2"
        Me.txtWriteVariety2.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteVariety2.TabIndex = 3
        '
        'txtWriteProduct2
        '
        Me.txtWriteProduct2.Location = New System.Drawing.Point(6, 47)
        Me.txtWriteProduct2.MaxLength = 100
        Me.txtWriteProduct2.Name = "txtWriteProduct2"
        Me.txtWriteProduct2.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteProduct2.TabIndex = 2
        '
        'txtWriteCustomer2
        '
        Me.txtWriteCustomer2.Location = New System.Drawing.Point(6, 21)
        Me.txtWriteCustomer2.MaxLength = 100
        Me.txtWriteCustomer2.Name = "txtWriteCustomer2"
        Me.txtWriteCustomer2.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteCustomer2.TabIndex = 0
        '
        'lblPackedDate
        '
        Me.lblPackedDate.AutoSize = True
        Me.lblPackedDate.Location = New System.Drawing.Point(8, 424)
        Me.lblPackedDate.Name = "lblPackedDate"
        Me.lblPackedDate.Size = New System.Drawing.Size(70, 13)
        Me.lblPackedDate.TabIndex = 54
        Me.lblPackedDate.Text = "Packed Date"
        '
        'lblHarvestDate
        '
        Me.lblHarvestDate.AutoSize = True
        Me.lblHarvestDate.Location = New System.Drawing.Point(8, 397)
        Me.lblHarvestDate.Name = "lblHarvestDate"
        Me.lblHarvestDate.Size = New System.Drawing.Size(70, 13)
        Me.lblHarvestDate.TabIndex = 53
        Me.lblHarvestDate.Text = "Harvest Date"
        '
        'lblPleaseScan
        '
        Me.lblPleaseScan.AutoSize = True
        Me.lblPleaseScan.Location = New System.Drawing.Point(8, 365)
        Me.lblPleaseScan.Name = "lblPleaseScan"
        Me.lblPleaseScan.Size = New System.Drawing.Size(108, 13)
        Me.lblPleaseScan.TabIndex = 52
        Me.lblPleaseScan.Text = "If Yes, Scan Barcode"
        '
        'lblSection3
        '
        Me.lblSection3.AutoSize = True
        Me.lblSection3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSection3.Location = New System.Drawing.Point(0, 0)
        Me.lblSection3.Name = "lblSection3"
        Me.lblSection3.Size = New System.Drawing.Size(145, 13)
        Me.lblSection3.TabIndex = 29
        Me.lblSection3.Text = "{Section 1 Header Text}"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(8, 512)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(52, 13)
        Me.Label34.TabIndex = 11
        Me.Label34.Text = "Signature"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(8, 458)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(91, 13)
        Me.Label33.TabIndex = 28
        Me.Label33.Text = "All rolls the same?"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(8, 339)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(109, 13)
        Me.Label30.TabIndex = 13
        Me.Label30.Text = "Does Barcode Scan?"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 312)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(103, 13)
        Me.Label29.TabIndex = 11
        Me.Label29.Text = "Write Punnet weight"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 288)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(75, 13)
        Me.Label28.TabIndex = 10
        Me.Label28.Text = "Write Barcode"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(9, 260)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(32, 13)
        Me.Label27.TabIndex = 9
        Me.Label27.Text = "Class"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(9, 235)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(73, 13)
        Me.Label26.TabIndex = 8
        Me.Label26.Text = "Supplier Code"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(9, 209)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(31, 13)
        Me.Label25.TabIndex = 6
        Me.Label25.Text = "Price"
        '
        'lblBestBefore
        '
        Me.lblBestBefore.AutoSize = True
        Me.lblBestBefore.Location = New System.Drawing.Point(9, 187)
        Me.lblBestBefore.Name = "lblBestBefore"
        Me.lblBestBefore.Size = New System.Drawing.Size(62, 13)
        Me.lblBestBefore.TabIndex = 6
        Me.lblBestBefore.Text = "Best Before"
        '
        'lblDisplayUntil
        '
        Me.lblDisplayUntil.AutoSize = True
        Me.lblDisplayUntil.Location = New System.Drawing.Point(9, 164)
        Me.lblDisplayUntil.Name = "lblDisplayUntil"
        Me.lblDisplayUntil.Size = New System.Drawing.Size(65, 13)
        Me.lblDisplayUntil.TabIndex = 5
        Me.lblDisplayUntil.Text = "Display Until"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(9, 141)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(103, 13)
        Me.Label22.TabIndex = 3
        Me.Label22.Text = "Depot Delivery Date"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(9, 114)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(67, 13)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Write Variety"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(9, 89)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Write Product"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(9, 67)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(79, 13)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Write Customer"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 492)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(128, 13)
        Me.Label18.TabIndex = 13
        Me.Label18.Text = "Are Flash Labels Correct?"
        '
        'grpSection3Chk1
        '
        Me.grpSection3Chk1.Controls.Add(Me.dtpPackedDate)
        Me.grpSection3Chk1.Controls.Add(Me.dtpHarvestDate)
        Me.grpSection3Chk1.Controls.Add(Me.grpDoesLabelScan)
        Me.grpSection3Chk1.Controls.Add(Me.Panel4)
        Me.grpSection3Chk1.Controls.Add(Me.txtCorrectFlash1)
        Me.grpSection3Chk1.Controls.Add(Me.cmdSection3Sig1)
        Me.grpSection3Chk1.Controls.Add(Me.grpSame1)
        Me.grpSection3Chk1.Controls.Add(Me.txtWriteScan1)
        Me.grpSection3Chk1.Controls.Add(Me.txtWritePunnetWeight1)
        Me.grpSection3Chk1.Controls.Add(Me.txtWriteBarCode1)
        Me.grpSection3Chk1.Controls.Add(Me.txtWriteClass1)
        Me.grpSection3Chk1.Controls.Add(Me.txtWriteSupplierCode1)
        Me.grpSection3Chk1.Controls.Add(Me.numPrice1)
        Me.grpSection3Chk1.Controls.Add(Me.dtpBestBefore1)
        Me.grpSection3Chk1.Controls.Add(Me.dtpDisplayUntil1)
        Me.grpSection3Chk1.Controls.Add(Me.dtpDepotDeliveryDate1)
        Me.grpSection3Chk1.Controls.Add(Me.txtWriteVariety1)
        Me.grpSection3Chk1.Controls.Add(Me.txtWriteProduct1)
        Me.grpSection3Chk1.Controls.Add(Me.txtWriteCustomer1)
        Me.grpSection3Chk1.Location = New System.Drawing.Point(136, 39)
        Me.grpSection3Chk1.Name = "grpSection3Chk1"
        Me.grpSection3Chk1.Size = New System.Drawing.Size(255, 478)
        Me.grpSection3Chk1.TabIndex = 0
        Me.grpSection3Chk1.TabStop = False
        Me.grpSection3Chk1.Text = "Printed && Checked By"
        '
        'dtpPackedDate
        '
        Me.dtpPackedDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPackedDate.Location = New System.Drawing.Point(6, 379)
        Me.dtpPackedDate.Name = "dtpPackedDate"
        Me.dtpPackedDate.Size = New System.Drawing.Size(109, 20)
        Me.dtpPackedDate.TabIndex = 57
        '
        'dtpHarvestDate
        '
        Me.dtpHarvestDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHarvestDate.Location = New System.Drawing.Point(6, 352)
        Me.dtpHarvestDate.Name = "dtpHarvestDate"
        Me.dtpHarvestDate.Size = New System.Drawing.Size(109, 20)
        Me.dtpHarvestDate.TabIndex = 56
        '
        'grpDoesLabelScan
        '
        Me.grpDoesLabelScan.Controls.Add(Me.optDoesLabelScan_No)
        Me.grpDoesLabelScan.Controls.Add(Me.optDoesLabelScan_Yes)
        Me.grpDoesLabelScan.Location = New System.Drawing.Point(6, 294)
        Me.grpDoesLabelScan.Name = "grpDoesLabelScan"
        Me.grpDoesLabelScan.Size = New System.Drawing.Size(243, 23)
        Me.grpDoesLabelScan.TabIndex = 55
        '
        'optDoesLabelScan_No
        '
        Me.optDoesLabelScan_No.AutoSize = True
        Me.optDoesLabelScan_No.Checked = True
        Me.optDoesLabelScan_No.Location = New System.Drawing.Point(97, 3)
        Me.optDoesLabelScan_No.Name = "optDoesLabelScan_No"
        Me.optDoesLabelScan_No.Size = New System.Drawing.Size(39, 17)
        Me.optDoesLabelScan_No.TabIndex = 3
        Me.optDoesLabelScan_No.TabStop = True
        Me.optDoesLabelScan_No.Text = "No"
        Me.optDoesLabelScan_No.UseVisualStyleBackColor = True
        '
        'optDoesLabelScan_Yes
        '
        Me.optDoesLabelScan_Yes.AutoSize = True
        Me.optDoesLabelScan_Yes.Location = New System.Drawing.Point(22, 3)
        Me.optDoesLabelScan_Yes.Name = "optDoesLabelScan_Yes"
        Me.optDoesLabelScan_Yes.Size = New System.Drawing.Size(43, 17)
        Me.optDoesLabelScan_Yes.TabIndex = 2
        Me.optDoesLabelScan_Yes.Text = "Yes"
        Me.optDoesLabelScan_Yes.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optFlashCorrect1_NA)
        Me.Panel4.Controls.Add(Me.optFlashCorrect1_No)
        Me.Panel4.Controls.Add(Me.optFlashCorrect1_Yes)
        Me.Panel4.Location = New System.Drawing.Point(6, 414)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(241, 23)
        Me.Panel4.TabIndex = 54
        '
        'optFlashCorrect1_NA
        '
        Me.optFlashCorrect1_NA.AutoSize = True
        Me.optFlashCorrect1_NA.Checked = True
        Me.optFlashCorrect1_NA.Location = New System.Drawing.Point(154, 3)
        Me.optFlashCorrect1_NA.Name = "optFlashCorrect1_NA"
        Me.optFlashCorrect1_NA.Size = New System.Drawing.Size(45, 17)
        Me.optFlashCorrect1_NA.TabIndex = 2
        Me.optFlashCorrect1_NA.TabStop = True
        Me.optFlashCorrect1_NA.Text = "N/A"
        Me.optFlashCorrect1_NA.UseVisualStyleBackColor = True
        '
        'optFlashCorrect1_No
        '
        Me.optFlashCorrect1_No.AutoSize = True
        Me.optFlashCorrect1_No.Location = New System.Drawing.Point(97, 3)
        Me.optFlashCorrect1_No.Name = "optFlashCorrect1_No"
        Me.optFlashCorrect1_No.Size = New System.Drawing.Size(39, 17)
        Me.optFlashCorrect1_No.TabIndex = 1
        Me.optFlashCorrect1_No.Text = "No"
        Me.optFlashCorrect1_No.UseVisualStyleBackColor = True
        '
        'optFlashCorrect1_Yes
        '
        Me.optFlashCorrect1_Yes.AutoSize = True
        Me.optFlashCorrect1_Yes.Location = New System.Drawing.Point(19, 3)
        Me.optFlashCorrect1_Yes.Name = "optFlashCorrect1_Yes"
        Me.optFlashCorrect1_Yes.Size = New System.Drawing.Size(43, 17)
        Me.optFlashCorrect1_Yes.TabIndex = 0
        Me.optFlashCorrect1_Yes.Text = "Yes"
        Me.optFlashCorrect1_Yes.UseVisualStyleBackColor = True
        '
        'txtCorrectFlash1
        '
        Me.txtCorrectFlash1.Location = New System.Drawing.Point(6, 414)
        Me.txtCorrectFlash1.MaxLength = 100
        Me.txtCorrectFlash1.Name = "txtCorrectFlash1"
        Me.txtCorrectFlash1.Size = New System.Drawing.Size(243, 20)
        Me.txtCorrectFlash1.TabIndex = 53
        Me.txtCorrectFlash1.Visible = False
        '
        'cmdSection3Sig1
        '
        Me.cmdSection3Sig1.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdSection3Sig1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSection3Sig1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSection3Sig1.Image = My.Resources.Resources.delete_cross
        Me.cmdSection3Sig1.Location = New System.Drawing.Point(224, 447)
        Me.cmdSection3Sig1.Name = "cmdSection3Sig1"
        Me.cmdSection3Sig1.Size = New System.Drawing.Size(25, 25)
        Me.cmdSection3Sig1.TabIndex = 52
        Me.cmdSection3Sig1.UseVisualStyleBackColor = False
        '
        'grpSame1
        '
        Me.grpSame1.Controls.Add(Me.optSame1NA)
        Me.grpSame1.Controls.Add(Me.optSame1No)
        Me.grpSame1.Controls.Add(Me.optSame1Yes)
        Me.grpSame1.Location = New System.Drawing.Point(6, 439)
        Me.grpSame1.Name = "grpSame1"
        Me.grpSame1.Size = New System.Drawing.Size(210, 33)
        Me.grpSame1.TabIndex = 13
        Me.grpSame1.TabStop = False
        '
        'optSame1NA
        '
        Me.optSame1NA.AutoSize = True
        Me.optSame1NA.Checked = True
        Me.optSame1NA.Location = New System.Drawing.Point(154, 12)
        Me.optSame1NA.Name = "optSame1NA"
        Me.optSame1NA.Size = New System.Drawing.Size(45, 17)
        Me.optSame1NA.TabIndex = 3
        Me.optSame1NA.TabStop = True
        Me.optSame1NA.Text = "N/A"
        Me.optSame1NA.UseVisualStyleBackColor = True
        '
        'optSame1No
        '
        Me.optSame1No.AutoSize = True
        Me.optSame1No.Location = New System.Drawing.Point(97, 10)
        Me.optSame1No.Name = "optSame1No"
        Me.optSame1No.Size = New System.Drawing.Size(39, 17)
        Me.optSame1No.TabIndex = 1
        Me.optSame1No.Text = "No"
        Me.optSame1No.UseVisualStyleBackColor = True
        '
        'optSame1Yes
        '
        Me.optSame1Yes.AutoSize = True
        Me.optSame1Yes.Location = New System.Drawing.Point(19, 10)
        Me.optSame1Yes.Name = "optSame1Yes"
        Me.optSame1Yes.Size = New System.Drawing.Size(43, 17)
        Me.optSame1Yes.TabIndex = 0
        Me.optSame1Yes.Text = "Yes"
        Me.optSame1Yes.UseVisualStyleBackColor = True
        '
        'txtWriteScan1
        '
        Me.txtWriteScan1.Location = New System.Drawing.Point(6, 323)
        Me.txtWriteScan1.MaxLength = 20
        Me.txtWriteScan1.Name = "txtWriteScan1"
        Me.txtWriteScan1.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteScan1.TabIndex = 11
        '
        'txtWritePunnetWeight1
        '
        Me.txtWritePunnetWeight1.Location = New System.Drawing.Point(6, 268)
        Me.txtWritePunnetWeight1.MaxLength = 50
        Me.txtWritePunnetWeight1.Name = "txtWritePunnetWeight1"
        Me.txtWritePunnetWeight1.Size = New System.Drawing.Size(243, 20)
        Me.txtWritePunnetWeight1.TabIndex = 10
        '
        'txtWriteBarCode1
        '
        Me.txtWriteBarCode1.Location = New System.Drawing.Point(6, 243)
        Me.txtWriteBarCode1.MaxLength = 100
        Me.txtWriteBarCode1.Name = "txtWriteBarCode1"
        Me.txtWriteBarCode1.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteBarCode1.TabIndex = 9
        '
        'txtWriteClass1
        '
        Me.txtWriteClass1.Location = New System.Drawing.Point(6, 218)
        Me.txtWriteClass1.MaxLength = 100
        Me.txtWriteClass1.Name = "txtWriteClass1"
        Me.txtWriteClass1.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteClass1.TabIndex = 8
        '
        'txtWriteSupplierCode1
        '
        Me.txtWriteSupplierCode1.Location = New System.Drawing.Point(6, 193)
        Me.txtWriteSupplierCode1.MaxLength = 50
        Me.txtWriteSupplierCode1.Name = "txtWriteSupplierCode1"
        Me.txtWriteSupplierCode1.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteSupplierCode1.TabIndex = 7
        '
        'numPrice1
        '
        Me.numPrice1.DecimalPlaces = 2
        Me.numPrice1.Location = New System.Drawing.Point(6, 168)
        Me.numPrice1.Name = "numPrice1"
        Me.numPrice1.Size = New System.Drawing.Size(76, 20)
        Me.numPrice1.TabIndex = 6
        Me.numPrice1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtpBestBefore1
        '
        Me.dtpBestBefore1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBestBefore1.Location = New System.Drawing.Point(6, 142)
        Me.dtpBestBefore1.Name = "dtpBestBefore1"
        Me.dtpBestBefore1.Size = New System.Drawing.Size(109, 20)
        Me.dtpBestBefore1.TabIndex = 5
        '
        'dtpDisplayUntil1
        '
        Me.dtpDisplayUntil1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDisplayUntil1.Location = New System.Drawing.Point(6, 119)
        Me.dtpDisplayUntil1.Name = "dtpDisplayUntil1"
        Me.dtpDisplayUntil1.Size = New System.Drawing.Size(109, 20)
        Me.dtpDisplayUntil1.TabIndex = 4
        '
        'dtpDepotDeliveryDate1
        '
        Me.dtpDepotDeliveryDate1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDepotDeliveryDate1.Location = New System.Drawing.Point(6, 96)
        Me.dtpDepotDeliveryDate1.Name = "dtpDepotDeliveryDate1"
        Me.dtpDepotDeliveryDate1.Size = New System.Drawing.Size(109, 20)
        Me.dtpDepotDeliveryDate1.TabIndex = 3
        '
        'txtWriteVariety1
        '
        Me.txtWriteVariety1.Location = New System.Drawing.Point(6, 72)
        Me.txtWriteVariety1.MaxLength = 100
        Me.txtWriteVariety1.Name = "txtWriteVariety1"
        Me.txtWriteVariety1.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteVariety1.TabIndex = 2
        '
        'txtWriteProduct1
        '
        Me.txtWriteProduct1.Location = New System.Drawing.Point(6, 47)
        Me.txtWriteProduct1.MaxLength = 100
        Me.txtWriteProduct1.Name = "txtWriteProduct1"
        Me.txtWriteProduct1.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteProduct1.TabIndex = 1
        '
        'txtWriteCustomer1
        '
        Me.txtWriteCustomer1.Location = New System.Drawing.Point(6, 21)
        Me.txtWriteCustomer1.MaxLength = 100
        Me.txtWriteCustomer1.Name = "txtWriteCustomer1"
        Me.txtWriteCustomer1.Size = New System.Drawing.Size(243, 20)
        Me.txtWriteCustomer1.TabIndex = 0
        '
        'frmLabel_Room_Checks_Header_Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(951, 681)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLabel_Room_Checks_Header_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Label Room Checks Detail || QA | LabelRoom Checks Detail"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.numReturnQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numQtyToPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLastLabel.ResumeLayout(False)
        Me.grpLastLabel.PerformLayout()
        Me.grpLabelSameAsFirst.ResumeLayout(False)
        Me.grpLabelSameAsFirst.PerformLayout()
        CType(Me.imgSignatureBoxSection2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSection2Last, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFinalPreprintedFilmCheck.ResumeLayout(False)
        Me.grpFinalPreprintedFilmCheck.PerformLayout()
        Me.grp1stLabel.ResumeLayout(False)
        Me.grp1stLabel.PerformLayout()
        CType(Me.imgSignatureBoxSection21stLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSection2First, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabSection1.ResumeLayout(False)
        Me.grpUpdateBox.ResumeLayout(False)
        Me.grpUpdateBox.PerformLayout()
        CType(Me.numRolls, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTabSection1.ResumeLayout(False)
        Me.grpTabSection1.PerformLayout()
        Me.grpReturns.ResumeLayout(False)
        Me.grpReturns.PerformLayout()
        CType(Me.imgSignatureBoxSection1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSection2.ResumeLayout(False)
        Me.tabSection2.PerformLayout()
        Me.tabSection3.ResumeLayout(False)
        Me.pnlSection3.ResumeLayout(False)
        Me.pnlSection3.PerformLayout()
        CType(Me.imgSection3Chk3Sig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSection3Chk3.ResumeLayout(False)
        Me.grpSection3Chk3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.grpSame3.ResumeLayout(False)
        Me.grpSame3.PerformLayout()
        CType(Me.numPrice3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSection3Chk2Sig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSection3Chk1Sig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSection3Chk2.ResumeLayout(False)
        Me.grpSection3Chk2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.grpSame2.ResumeLayout(False)
        Me.grpSame2.PerformLayout()
        CType(Me.numPrice2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSection3Chk1.ResumeLayout(False)
        Me.grpSection3Chk1.PerformLayout()
        Me.grpDoesLabelScan.ResumeLayout(False)
        Me.grpDoesLabelScan.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.grpSame1.ResumeLayout(False)
        Me.grpSame1.PerformLayout()
        CType(Me.numPrice1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
