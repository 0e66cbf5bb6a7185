<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQACheckDetail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQACheckDetail))
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlDynamicControls = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblQAEstResult = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblRequiredInfo = New System.Windows.Forms.Label()
        Me.lblPallet = New System.Windows.Forms.Label()
        Me.numReAssessDays = New System.Windows.Forms.NumericUpDown()
        Me.lblQADays = New System.Windows.Forms.Label()
        Me.numResetCalcPercentCount1 = New System.Windows.Forms.NumericUpDown()
        Me.lblSetAllCalcs = New System.Windows.Forms.Label()
        Me.cmdSetCalcPercentCounts = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.numQualityScore = New System.Windows.Forms.NumericUpDown()
        Me.grpEatingQuality = New System.Windows.Forms.GroupBox()
        Me.chkAcidic = New System.Windows.Forms.CheckBox()
        Me.chkTainted = New System.Windows.Forms.CheckBox()
        Me.chkWatery = New System.Windows.Forms.CheckBox()
        Me.chkBland = New System.Windows.Forms.CheckBox()
        Me.chkSweet = New System.Windows.Forms.CheckBox()
        Me.grpForeignMatter = New System.Windows.Forms.GroupBox()
        Me.chkInsects = New System.Windows.Forms.CheckBox()
        Me.ChkOther = New System.Windows.Forms.CheckBox()
        Me.chkLeaf = New System.Windows.Forms.CheckBox()
        Me.chkStraw = New System.Windows.Forms.CheckBox()
        Me.chkSoil = New System.Windows.Forms.CheckBox()
        Me.numResetCalcPercentCount2 = New System.Windows.Forms.NumericUpDown()
        Me.numResetCalcPercentCount4 = New System.Windows.Forms.NumericUpDown()
        Me.numResetCalcPercentCount3 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTotalCount = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkPrintToPrinter = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.cmdQAScoreOverride = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblReassesPeriod = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.grpVariety = New System.Windows.Forms.GroupBox()
        Me.txtVariety = New System.Windows.Forms.TextBox()
        Me.cmdMultipleVarieties = New System.Windows.Forms.Button()
        Me.cboVariety = New System.Windows.Forms.ComboBox()
        Me.btnAttachment = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdReviewData = New System.Windows.Forms.Button()
        Me.pnlDynamicControls.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numReAssessDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numResetCalcPercentCount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numQualityScore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEatingQuality.SuspendLayout()
        Me.grpForeignMatter.SuspendLayout()
        CType(Me.numResetCalcPercentCount2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numResetCalcPercentCount4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numResetCalcPercentCount3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.grpVariety.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(296, 23)
        Me.lblTitle.TabIndex = 52
        Me.lblTitle.Text = "QA PRODUCT CHECK ({0})"
        '
        'pnlDynamicControls
        '
        Me.pnlDynamicControls.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlDynamicControls.AutoScroll = True
        Me.pnlDynamicControls.AutoScrollMargin = New System.Drawing.Size(0, 20)
        Me.pnlDynamicControls.Controls.Add(Me.Label1)
        Me.pnlDynamicControls.Location = New System.Drawing.Point(164, 130)
        Me.pnlDynamicControls.Name = "pnlDynamicControls"
        Me.pnlDynamicControls.Size = New System.Drawing.Size(820, 434)
        Me.pnlDynamicControls.TabIndex = 55
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(254, 149)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(242, 13)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "{THIS FORM IS INTENTIONALLY LEFT BLANK}"
        Me.Label1.Visible = False
        '
        'lblQAEstResult
        '
        Me.lblQAEstResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQAEstResult.Location = New System.Drawing.Point(6, 16)
        Me.lblQAEstResult.Name = "lblQAEstResult"
        Me.lblQAEstResult.Size = New System.Drawing.Size(118, 31)
        Me.lblQAEstResult.TabIndex = 57
        Me.lblQAEstResult.Text = "{Result}"
        Me.lblQAEstResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.DimGray
        Me.GroupBox1.Controls.Add(Me.lblQAEstResult)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(203, 51)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(130, 50)
        Me.GroupBox1.TabIndex = 58
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Current QA Result"
        '
        'lblRequiredInfo
        '
        Me.lblRequiredInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequiredInfo.AutoSize = True
        Me.lblRequiredInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRequiredInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRequiredInfo.Location = New System.Drawing.Point(653, 10)
        Me.lblRequiredInfo.Name = "lblRequiredInfo"
        Me.lblRequiredInfo.Size = New System.Drawing.Size(328, 20)
        Me.lblRequiredInfo.TabIndex = 58
        Me.lblRequiredInfo.Text = "Please enter ALL of the required details"
        Me.lblRequiredInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPallet
        '
        Me.lblPallet.AutoSize = True
        Me.lblPallet.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPallet.ForeColor = System.Drawing.Color.White
        Me.lblPallet.Location = New System.Drawing.Point(317, 16)
        Me.lblPallet.Name = "lblPallet"
        Me.lblPallet.Size = New System.Drawing.Size(60, 16)
        Me.lblPallet.TabIndex = 59
        Me.lblPallet.Text = "{Pallet}"
        '
        'numReAssessDays
        '
        Me.numReAssessDays.BackColor = System.Drawing.Color.DimGray
        Me.numReAssessDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numReAssessDays.ForeColor = System.Drawing.Color.White
        Me.numReAssessDays.Location = New System.Drawing.Point(2, 15)
        Me.numReAssessDays.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.numReAssessDays.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.numReAssessDays.Name = "numReAssessDays"
        Me.numReAssessDays.Size = New System.Drawing.Size(62, 20)
        Me.numReAssessDays.TabIndex = 60
        Me.numReAssessDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblQADays
        '
        Me.lblQADays.AutoSize = True
        Me.lblQADays.BackColor = System.Drawing.Color.DimGray
        Me.lblQADays.ForeColor = System.Drawing.Color.White
        Me.lblQADays.Location = New System.Drawing.Point(7, 0)
        Me.lblQADays.Name = "lblQADays"
        Me.lblQADays.Size = New System.Drawing.Size(57, 13)
        Me.lblQADays.TabIndex = 61
        Me.lblQADays.Text = "Re-Assess" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'numResetCalcPercentCount1
        '
        Me.numResetCalcPercentCount1.BackColor = System.Drawing.Color.DimGray
        Me.numResetCalcPercentCount1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numResetCalcPercentCount1.ForeColor = System.Drawing.Color.White
        Me.numResetCalcPercentCount1.Location = New System.Drawing.Point(2, 15)
        Me.numResetCalcPercentCount1.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numResetCalcPercentCount1.Name = "numResetCalcPercentCount1"
        Me.numResetCalcPercentCount1.Size = New System.Drawing.Size(62, 20)
        Me.numResetCalcPercentCount1.TabIndex = 62
        Me.numResetCalcPercentCount1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSetAllCalcs
        '
        Me.lblSetAllCalcs.AutoSize = True
        Me.lblSetAllCalcs.BackColor = System.Drawing.Color.DimGray
        Me.lblSetAllCalcs.ForeColor = System.Drawing.Color.White
        Me.lblSetAllCalcs.Location = New System.Drawing.Point(0, 0)
        Me.lblSetAllCalcs.Name = "lblSetAllCalcs"
        Me.lblSetAllCalcs.Size = New System.Drawing.Size(110, 26)
        Me.lblSetAllCalcs.TabIndex = 63
        Me.lblSetAllCalcs.Text = "Set All Calculated " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Percentage Counts to"
        Me.lblSetAllCalcs.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdSetCalcPercentCounts
        '
        Me.cmdSetCalcPercentCounts.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSetCalcPercentCounts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSetCalcPercentCounts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetCalcPercentCounts.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSetCalcPercentCounts.Location = New System.Drawing.Point(30, 47)
        Me.cmdSetCalcPercentCounts.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdSetCalcPercentCounts.Name = "cmdSetCalcPercentCounts"
        Me.cmdSetCalcPercentCounts.Size = New System.Drawing.Size(53, 22)
        Me.cmdSetCalcPercentCounts.TabIndex = 64
        Me.cmdSetCalcPercentCounts.Text = "Reset"
        Me.cmdSetCalcPercentCounts.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 71
        Me.Label3.Text = "Quality Score"
        '
        'numQualityScore
        '
        Me.numQualityScore.BackColor = System.Drawing.Color.DimGray
        Me.numQualityScore.Enabled = False
        Me.numQualityScore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numQualityScore.ForeColor = System.Drawing.Color.White
        Me.numQualityScore.Location = New System.Drawing.Point(8, 16)
        Me.numQualityScore.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numQualityScore.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numQualityScore.Name = "numQualityScore"
        Me.numQualityScore.Size = New System.Drawing.Size(62, 20)
        Me.numQualityScore.TabIndex = 70
        Me.numQualityScore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numQualityScore.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'grpEatingQuality
        '
        Me.grpEatingQuality.BackColor = System.Drawing.Color.LightGray
        Me.grpEatingQuality.Controls.Add(Me.chkAcidic)
        Me.grpEatingQuality.Controls.Add(Me.chkTainted)
        Me.grpEatingQuality.Controls.Add(Me.chkWatery)
        Me.grpEatingQuality.Controls.Add(Me.chkBland)
        Me.grpEatingQuality.Controls.Add(Me.chkSweet)
        Me.grpEatingQuality.ForeColor = System.Drawing.Color.Black
        Me.grpEatingQuality.Location = New System.Drawing.Point(4, 371)
        Me.grpEatingQuality.Name = "grpEatingQuality"
        Me.grpEatingQuality.Size = New System.Drawing.Size(154, 132)
        Me.grpEatingQuality.TabIndex = 73
        Me.grpEatingQuality.TabStop = False
        Me.grpEatingQuality.Text = "Eating Quality"
        '
        'chkAcidic
        '
        Me.chkAcidic.AutoSize = True
        Me.chkAcidic.Location = New System.Drawing.Point(12, 111)
        Me.chkAcidic.Name = "chkAcidic"
        Me.chkAcidic.Size = New System.Drawing.Size(55, 17)
        Me.chkAcidic.TabIndex = 57
        Me.chkAcidic.Text = "Acidic"
        Me.chkAcidic.UseVisualStyleBackColor = True
        '
        'chkTainted
        '
        Me.chkTainted.AutoSize = True
        Me.chkTainted.Location = New System.Drawing.Point(12, 88)
        Me.chkTainted.Name = "chkTainted"
        Me.chkTainted.Size = New System.Drawing.Size(62, 17)
        Me.chkTainted.TabIndex = 57
        Me.chkTainted.Text = "Tainted"
        Me.chkTainted.UseVisualStyleBackColor = True
        '
        'chkWatery
        '
        Me.chkWatery.AutoSize = True
        Me.chkWatery.Location = New System.Drawing.Point(12, 65)
        Me.chkWatery.Name = "chkWatery"
        Me.chkWatery.Size = New System.Drawing.Size(60, 17)
        Me.chkWatery.TabIndex = 57
        Me.chkWatery.Text = "Watery"
        Me.chkWatery.UseVisualStyleBackColor = True
        '
        'chkBland
        '
        Me.chkBland.AutoSize = True
        Me.chkBland.Location = New System.Drawing.Point(12, 42)
        Me.chkBland.Name = "chkBland"
        Me.chkBland.Size = New System.Drawing.Size(53, 17)
        Me.chkBland.TabIndex = 57
        Me.chkBland.Text = "Bland"
        Me.chkBland.UseVisualStyleBackColor = True
        '
        'chkSweet
        '
        Me.chkSweet.AutoSize = True
        Me.chkSweet.Location = New System.Drawing.Point(12, 19)
        Me.chkSweet.Name = "chkSweet"
        Me.chkSweet.Size = New System.Drawing.Size(56, 17)
        Me.chkSweet.TabIndex = 57
        Me.chkSweet.Text = "Sweet"
        Me.chkSweet.UseVisualStyleBackColor = True
        '
        'grpForeignMatter
        '
        Me.grpForeignMatter.BackColor = System.Drawing.Color.LightGray
        Me.grpForeignMatter.Controls.Add(Me.chkInsects)
        Me.grpForeignMatter.Controls.Add(Me.ChkOther)
        Me.grpForeignMatter.Controls.Add(Me.chkLeaf)
        Me.grpForeignMatter.Controls.Add(Me.chkStraw)
        Me.grpForeignMatter.Controls.Add(Me.chkSoil)
        Me.grpForeignMatter.ForeColor = System.Drawing.Color.Black
        Me.grpForeignMatter.Location = New System.Drawing.Point(4, 235)
        Me.grpForeignMatter.Name = "grpForeignMatter"
        Me.grpForeignMatter.Size = New System.Drawing.Size(154, 130)
        Me.grpForeignMatter.TabIndex = 72
        Me.grpForeignMatter.TabStop = False
        Me.grpForeignMatter.Text = "Foreign Matter"
        '
        'chkInsects
        '
        Me.chkInsects.AutoSize = True
        Me.chkInsects.Location = New System.Drawing.Point(12, 111)
        Me.chkInsects.Name = "chkInsects"
        Me.chkInsects.Size = New System.Drawing.Size(60, 17)
        Me.chkInsects.TabIndex = 57
        Me.chkInsects.Text = "Insects"
        Me.chkInsects.UseVisualStyleBackColor = True
        '
        'ChkOther
        '
        Me.ChkOther.AutoSize = True
        Me.ChkOther.Location = New System.Drawing.Point(12, 88)
        Me.ChkOther.Name = "ChkOther"
        Me.ChkOther.Size = New System.Drawing.Size(52, 17)
        Me.ChkOther.TabIndex = 57
        Me.ChkOther.Text = "Other"
        Me.ChkOther.UseVisualStyleBackColor = True
        '
        'chkLeaf
        '
        Me.chkLeaf.AutoSize = True
        Me.chkLeaf.Location = New System.Drawing.Point(12, 65)
        Me.chkLeaf.Name = "chkLeaf"
        Me.chkLeaf.Size = New System.Drawing.Size(47, 17)
        Me.chkLeaf.TabIndex = 57
        Me.chkLeaf.Text = "Leaf"
        Me.chkLeaf.UseVisualStyleBackColor = True
        '
        'chkStraw
        '
        Me.chkStraw.AutoSize = True
        Me.chkStraw.Location = New System.Drawing.Point(12, 42)
        Me.chkStraw.Name = "chkStraw"
        Me.chkStraw.Size = New System.Drawing.Size(53, 17)
        Me.chkStraw.TabIndex = 57
        Me.chkStraw.Text = "Straw"
        Me.chkStraw.UseVisualStyleBackColor = True
        '
        'chkSoil
        '
        Me.chkSoil.AutoSize = True
        Me.chkSoil.Location = New System.Drawing.Point(12, 19)
        Me.chkSoil.Name = "chkSoil"
        Me.chkSoil.Size = New System.Drawing.Size(43, 17)
        Me.chkSoil.TabIndex = 57
        Me.chkSoil.Text = "Soil"
        Me.chkSoil.UseVisualStyleBackColor = True
        '
        'numResetCalcPercentCount2
        '
        Me.numResetCalcPercentCount2.BackColor = System.Drawing.Color.DimGray
        Me.numResetCalcPercentCount2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numResetCalcPercentCount2.ForeColor = System.Drawing.Color.White
        Me.numResetCalcPercentCount2.Location = New System.Drawing.Point(2, 15)
        Me.numResetCalcPercentCount2.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numResetCalcPercentCount2.Name = "numResetCalcPercentCount2"
        Me.numResetCalcPercentCount2.Size = New System.Drawing.Size(62, 20)
        Me.numResetCalcPercentCount2.TabIndex = 62
        Me.numResetCalcPercentCount2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numResetCalcPercentCount4
        '
        Me.numResetCalcPercentCount4.BackColor = System.Drawing.Color.DimGray
        Me.numResetCalcPercentCount4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numResetCalcPercentCount4.ForeColor = System.Drawing.Color.White
        Me.numResetCalcPercentCount4.Location = New System.Drawing.Point(2, 15)
        Me.numResetCalcPercentCount4.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numResetCalcPercentCount4.Name = "numResetCalcPercentCount4"
        Me.numResetCalcPercentCount4.Size = New System.Drawing.Size(62, 20)
        Me.numResetCalcPercentCount4.TabIndex = 62
        Me.numResetCalcPercentCount4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numResetCalcPercentCount3
        '
        Me.numResetCalcPercentCount3.BackColor = System.Drawing.Color.DimGray
        Me.numResetCalcPercentCount3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numResetCalcPercentCount3.ForeColor = System.Drawing.Color.White
        Me.numResetCalcPercentCount3.Location = New System.Drawing.Point(2, 15)
        Me.numResetCalcPercentCount3.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numResetCalcPercentCount3.Name = "numResetCalcPercentCount3"
        Me.numResetCalcPercentCount3.Size = New System.Drawing.Size(62, 20)
        Me.numResetCalcPercentCount3.TabIndex = 62
        Me.numResetCalcPercentCount3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.DimGray
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(11, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "Count 1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.DimGray
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(11, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 75
        Me.Label4.Text = "Count 3"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.DimGray
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(11, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 76
        Me.Label5.Text = "Count 4"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.DimGray
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(11, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 13)
        Me.Label6.TabIndex = 77
        Me.Label6.Text = "Count 2"
        '
        'lblTotalCount
        '
        Me.lblTotalCount.AutoSize = True
        Me.lblTotalCount.BackColor = System.Drawing.Color.DimGray
        Me.lblTotalCount.ForeColor = System.Drawing.Color.White
        Me.lblTotalCount.Location = New System.Drawing.Point(17, 33)
        Me.lblTotalCount.Name = "lblTotalCount"
        Me.lblTotalCount.Size = New System.Drawing.Size(79, 13)
        Me.lblTotalCount.TabIndex = 78
        Me.lblTotalCount.Text = "Total Count {0}"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblTitle)
        Me.Panel1.Controls.Add(Me.lblPallet)
        Me.Panel1.Controls.Add(Me.lblRequiredInfo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(984, 38)
        Me.Panel1.TabIndex = 79
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DimGray
        Me.Panel2.Controls.Add(Me.btnAttachment)
        Me.Panel2.Controls.Add(Me.chkPrintToPrinter)
        Me.Panel2.Controls.Add(Me.cmdPrint)
        Me.Panel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.cmdSave)
        Me.Panel2.Controls.Add(Me.cmdCancel)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(984, 126)
        Me.Panel2.TabIndex = 0
        '
        'chkPrintToPrinter
        '
        Me.chkPrintToPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPrintToPrinter.AutoSize = True
        Me.chkPrintToPrinter.ForeColor = System.Drawing.Color.White
        Me.chkPrintToPrinter.Location = New System.Drawing.Point(885, 105)
        Me.chkPrintToPrinter.Name = "chkPrintToPrinter"
        Me.chkPrintToPrinter.Size = New System.Drawing.Size(96, 17)
        Me.chkPrintToPrinter.TabIndex = 82
        Me.chkPrintToPrinter.Text = "Print To Printer"
        Me.chkPrintToPrinter.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel4)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblReassesPeriod)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel5)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel6)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel7)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel8)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel9)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(339, 37)
        Me.FlowLayoutPanel1.MinimumSize = New System.Drawing.Size(100, 80)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(426, 89)
        Me.FlowLayoutPanel1.TabIndex = 80
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel3.Controls.Add(Me.Panel10)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.numQualityScore)
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(3, 3, 3, 20)
        Me.Panel3.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(79, 95)
        Me.Panel3.TabIndex = 81
        '
        'Panel10
        '
        Me.Panel10.AutoSize = True
        Me.Panel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel10.Controls.Add(Me.cmdQAScoreOverride)
        Me.Panel10.Location = New System.Drawing.Point(1, 47)
        Me.Panel10.Margin = New System.Windows.Forms.Padding(3, 3, 3, 20)
        Me.Panel10.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(75, 28)
        Me.Panel10.TabIndex = 82
        '
        'cmdQAScoreOverride
        '
        Me.cmdQAScoreOverride.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdQAScoreOverride.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdQAScoreOverride.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQAScoreOverride.Location = New System.Drawing.Point(2, 3)
        Me.cmdQAScoreOverride.Name = "cmdQAScoreOverride"
        Me.cmdQAScoreOverride.Size = New System.Drawing.Size(70, 22)
        Me.cmdQAScoreOverride.TabIndex = 0
        Me.cmdQAScoreOverride.Text = "Override"
        Me.cmdQAScoreOverride.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel4.Controls.Add(Me.lblQADays)
        Me.Panel4.Controls.Add(Me.numReAssessDays)
        Me.Panel4.Location = New System.Drawing.Point(88, 3)
        Me.Panel4.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(67, 38)
        Me.Panel4.TabIndex = 82
        '
        'lblReassesPeriod
        '
        Me.lblReassesPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblReassesPeriod.AutoSize = True
        Me.lblReassesPeriod.BackColor = System.Drawing.Color.DimGray
        Me.lblReassesPeriod.ForeColor = System.Drawing.Color.White
        Me.lblReassesPeriod.Location = New System.Drawing.Point(88, 44)
        Me.lblReassesPeriod.Name = "lblReassesPeriod"
        Me.lblReassesPeriod.Size = New System.Drawing.Size(67, 13)
        Me.lblReassesPeriod.TabIndex = 62
        Me.lblReassesPeriod.Text = "{Days/Hour}"
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.numResetCalcPercentCount1)
        Me.Panel5.Location = New System.Drawing.Point(161, 3)
        Me.Panel5.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(67, 38)
        Me.Panel5.TabIndex = 83
        '
        'Panel6
        '
        Me.Panel6.AutoSize = True
        Me.Panel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel6.Controls.Add(Me.Label6)
        Me.Panel6.Controls.Add(Me.numResetCalcPercentCount2)
        Me.Panel6.Location = New System.Drawing.Point(161, 47)
        Me.Panel6.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(67, 38)
        Me.Panel6.TabIndex = 84
        '
        'Panel7
        '
        Me.Panel7.AutoSize = True
        Me.Panel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel7.Controls.Add(Me.Label4)
        Me.Panel7.Controls.Add(Me.numResetCalcPercentCount3)
        Me.Panel7.Location = New System.Drawing.Point(234, 3)
        Me.Panel7.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(67, 38)
        Me.Panel7.TabIndex = 85
        '
        'Panel8
        '
        Me.Panel8.AutoSize = True
        Me.Panel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel8.Controls.Add(Me.Label5)
        Me.Panel8.Controls.Add(Me.numResetCalcPercentCount4)
        Me.Panel8.Location = New System.Drawing.Point(234, 47)
        Me.Panel8.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(67, 38)
        Me.Panel8.TabIndex = 86
        '
        'Panel9
        '
        Me.Panel9.AutoSize = True
        Me.Panel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel9.Controls.Add(Me.lblSetAllCalcs)
        Me.Panel9.Controls.Add(Me.lblTotalCount)
        Me.Panel9.Controls.Add(Me.cmdSetCalcPercentCounts)
        Me.Panel9.Location = New System.Drawing.Point(307, 3)
        Me.Panel9.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(113, 69)
        Me.Panel9.TabIndex = 87
        '
        'grpVariety
        '
        Me.grpVariety.BackColor = System.Drawing.Color.LightGray
        Me.grpVariety.Controls.Add(Me.txtVariety)
        Me.grpVariety.Controls.Add(Me.cmdMultipleVarieties)
        Me.grpVariety.Controls.Add(Me.cboVariety)
        Me.grpVariety.ForeColor = System.Drawing.Color.Black
        Me.grpVariety.Location = New System.Drawing.Point(4, 132)
        Me.grpVariety.Name = "grpVariety"
        Me.grpVariety.Size = New System.Drawing.Size(154, 97)
        Me.grpVariety.TabIndex = 74
        Me.grpVariety.TabStop = False
        Me.grpVariety.Text = "Variety"
        '
        'txtVariety
        '
        Me.txtVariety.Location = New System.Drawing.Point(6, 17)
        Me.txtVariety.Name = "txtVariety"
        Me.txtVariety.Size = New System.Drawing.Size(142, 20)
        Me.txtVariety.TabIndex = 2
        Me.txtVariety.Visible = False
        '
        'cmdMultipleVarieties
        '
        Me.cmdMultipleVarieties.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdMultipleVarieties.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMultipleVarieties.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMultipleVarieties.Location = New System.Drawing.Point(6, 69)
        Me.cmdMultipleVarieties.Name = "cmdMultipleVarieties"
        Me.cmdMultipleVarieties.Size = New System.Drawing.Size(142, 23)
        Me.cmdMultipleVarieties.TabIndex = 1
        Me.cmdMultipleVarieties.Text = "Set Multiple Varieties"
        Me.cmdMultipleVarieties.UseVisualStyleBackColor = False
        '
        'cboVariety
        '
        Me.cboVariety.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVariety.FormattingEnabled = True
        Me.cboVariety.Location = New System.Drawing.Point(6, 17)
        Me.cboVariety.Name = "cboVariety"
        Me.cboVariety.Size = New System.Drawing.Size(142, 21)
        Me.cboVariety.TabIndex = 0
        '
        'btnAttachment
        '
        Me.btnAttachment.BackColor = System.Drawing.Color.PowderBlue
        Me.btnAttachment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAttachment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAttachment.Image = Global.QA_Product_Checks.My.Resources.Resources.blockdevice_2
        Me.btnAttachment.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnAttachment.Location = New System.Drawing.Point(771, 44)
        Me.btnAttachment.Name = "btnAttachment"
        Me.btnAttachment.Size = New System.Drawing.Size(109, 54)
        Me.btnAttachment.TabIndex = 83
        Me.btnAttachment.Text = "ATTACHMENT"
        Me.btnAttachment.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnAttachment.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.BurlyWood
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = Global.QA_Product_Checks.My.Resources.Resources.pdf
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(886, 41)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(90, 58)
        Me.cmdPrint.TabIndex = 81
        Me.cmdPrint.Text = "REPORT && SAVE"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = Global.QA_Product_Checks.My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(7, 55)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 53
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
        Me.cmdCancel.Image = Global.QA_Product_Checks.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(103, 55)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 54
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdReviewData
        '
        Me.cmdReviewData.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdReviewData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReviewData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviewData.Image = Global.QA_Product_Checks.My.Resources.Resources.Search
        Me.cmdReviewData.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdReviewData.Location = New System.Drawing.Point(4, 509)
        Me.cmdReviewData.Name = "cmdReviewData"
        Me.cmdReviewData.Size = New System.Drawing.Size(154, 50)
        Me.cmdReviewData.TabIndex = 53
        Me.cmdReviewData.Text = "VIEW REVIEW DATA"
        Me.cmdReviewData.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdReviewData.UseVisualStyleBackColor = False
        Me.cmdReviewData.Visible = False
        '
        'frmQACheckDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 564)
        Me.Controls.Add(Me.grpVariety)
        Me.Controls.Add(Me.grpEatingQuality)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.cmdReviewData)
        Me.Controls.Add(Me.grpForeignMatter)
        Me.Controls.Add(Me.pnlDynamicControls)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("WindowState", Global.QA_Product_Checks.My.MySettings.Default, "WindowState", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1000, 526)
        Me.Name = "frmQACheckDetail"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " QA Product Check Details || QA | QA Product Checks | QA Check Detail"
        Me.WindowState = Global.QA_Product_Checks.My.MySettings.Default.WindowState
        Me.pnlDynamicControls.ResumeLayout(False)
        Me.pnlDynamicControls.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.numReAssessDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numResetCalcPercentCount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numQualityScore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEatingQuality.ResumeLayout(False)
        Me.grpEatingQuality.PerformLayout()
        Me.grpForeignMatter.ResumeLayout(False)
        Me.grpForeignMatter.PerformLayout()
        CType(Me.numResetCalcPercentCount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numResetCalcPercentCount4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numResetCalcPercentCount3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.grpVariety.ResumeLayout(False)
        Me.grpVariety.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents pnlDynamicControls As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblQAEstResult As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRequiredInfo As System.Windows.Forms.Label
    Friend WithEvents lblPallet As System.Windows.Forms.Label
    Friend WithEvents numReAssessDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblQADays As System.Windows.Forms.Label
    Friend WithEvents numResetCalcPercentCount1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSetAllCalcs As System.Windows.Forms.Label
    Friend WithEvents cmdSetCalcPercentCounts As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numQualityScore As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpEatingQuality As System.Windows.Forms.GroupBox
    Friend WithEvents grpForeignMatter As System.Windows.Forms.GroupBox
    Friend WithEvents chkLeaf As System.Windows.Forms.CheckBox
    Friend WithEvents chkStraw As System.Windows.Forms.CheckBox
    Friend WithEvents chkAcidic As System.Windows.Forms.CheckBox
    Friend WithEvents chkTainted As System.Windows.Forms.CheckBox
    Friend WithEvents chkWatery As System.Windows.Forms.CheckBox
    Friend WithEvents chkBland As System.Windows.Forms.CheckBox
    Friend WithEvents chkSweet As System.Windows.Forms.CheckBox
    Friend WithEvents ChkOther As System.Windows.Forms.CheckBox
    Friend WithEvents chkInsects As System.Windows.Forms.CheckBox
    Protected WithEvents chkSoil As System.Windows.Forms.CheckBox
    Friend WithEvents numResetCalcPercentCount2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents numResetCalcPercentCount4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents numResetCalcPercentCount3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTotalCount As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblReassesPeriod As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Panel10 As Panel
    Friend WithEvents cmdQAScoreOverride As Button
    Friend WithEvents cmdReviewData As Button
    Friend WithEvents grpVariety As GroupBox
    Friend WithEvents cboVariety As ComboBox
    Friend WithEvents cmdMultipleVarieties As Button
    Friend WithEvents txtVariety As TextBox
    Friend WithEvents chkPrintToPrinter As CheckBox
    Friend WithEvents cmdPrint As Button
    Friend WithEvents btnAttachment As Button
End Class
