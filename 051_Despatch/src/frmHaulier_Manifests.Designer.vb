<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHaulier_Manifests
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHaulier_Manifests))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdAudit = New System.Windows.Forms.Button()
        Me.chkPrintToPrinter = New System.Windows.Forms.CheckBox()
        Me.cmdReport = New System.Windows.Forms.Button()
        Me.cmdSignOff = New System.Windows.Forms.Button()
        Me.cboDepot = New System.Windows.Forms.ComboBox()
        Me.cboCustomer = New System.Windows.Forms.ComboBox()
        Me.lblDepot = New System.Windows.Forms.Label()
        Me.cboHaulier = New System.Windows.Forms.ComboBox()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.lblHaulier = New System.Windows.Forms.Label()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.lblDateFrom = New System.Windows.Forms.Label()
        Me.chkDespatched = New System.Windows.Forms.CheckBox()
        Me.cmdViewInspectionCheck = New System.Windows.Forms.Button()
        Me.cmdLoad = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblHaulierManifests = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.dgManifests = New System.Windows.Forms.DataGridView()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgManifests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdAudit)
        Me.Panel1.Controls.Add(Me.chkPrintToPrinter)
        Me.Panel1.Controls.Add(Me.cmdReport)
        Me.Panel1.Controls.Add(Me.cmdSignOff)
        Me.Panel1.Controls.Add(Me.cboDepot)
        Me.Panel1.Controls.Add(Me.cboCustomer)
        Me.Panel1.Controls.Add(Me.lblDepot)
        Me.Panel1.Controls.Add(Me.cboHaulier)
        Me.Panel1.Controls.Add(Me.lblCustomer)
        Me.Panel1.Controls.Add(Me.lblHaulier)
        Me.Panel1.Controls.Add(Me.lblDateTo)
        Me.Panel1.Controls.Add(Me.lblDateFrom)
        Me.Panel1.Controls.Add(Me.chkDespatched)
        Me.Panel1.Controls.Add(Me.cmdViewInspectionCheck)
        Me.Panel1.Controls.Add(Me.cmdLoad)
        Me.Panel1.Controls.Add(Me.cmdDelete)
        Me.Panel1.Controls.Add(Me.cmdEdit)
        Me.Panel1.Controls.Add(Me.cmdNew)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1176, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdAudit
        '
        Me.cmdAudit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAudit.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdAudit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAudit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAudit.Image = My.Resources.Resources.Edit
        Me.cmdAudit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdAudit.Location = New System.Drawing.Point(1081, 57)
        Me.cmdAudit.Name = "cmdAudit"
        Me.cmdAudit.Size = New System.Drawing.Size(85, 50)
        Me.cmdAudit.TabIndex = 87
        Me.cmdAudit.Text = "AUDIT"
        Me.cmdAudit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAudit.UseVisualStyleBackColor = False
        '
        'chkPrintToPrinter
        '
        Me.chkPrintToPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPrintToPrinter.AutoSize = True
        Me.chkPrintToPrinter.ForeColor = System.Drawing.Color.White
        Me.chkPrintToPrinter.Location = New System.Drawing.Point(982, 109)
        Me.chkPrintToPrinter.Name = "chkPrintToPrinter"
        Me.chkPrintToPrinter.Size = New System.Drawing.Size(96, 17)
        Me.chkPrintToPrinter.TabIndex = 86
        Me.chkPrintToPrinter.Text = "Print To Printer"
        Me.chkPrintToPrinter.UseVisualStyleBackColor = True
        '
        'cmdReport
        '
        Me.cmdReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReport.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReport.Image = My.Resources.Resources.print
        Me.cmdReport.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdReport.Location = New System.Drawing.Point(982, 57)
        Me.cmdReport.Name = "cmdReport"
        Me.cmdReport.Size = New System.Drawing.Size(93, 50)
        Me.cmdReport.TabIndex = 85
        Me.cmdReport.Text = "REPORT"
        Me.cmdReport.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdReport.UseVisualStyleBackColor = False
        '
        'cmdSignOff
        '
        Me.cmdSignOff.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSignOff.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSignOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSignOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSignOff.Image = My.Resources.Resources.Edit
        Me.cmdSignOff.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSignOff.Location = New System.Drawing.Point(883, 57)
        Me.cmdSignOff.Name = "cmdSignOff"
        Me.cmdSignOff.Size = New System.Drawing.Size(93, 50)
        Me.cmdSignOff.TabIndex = 84
        Me.cmdSignOff.Text = "SIGN OFF"
        Me.cmdSignOff.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSignOff.UseVisualStyleBackColor = False
        '
        'cboDepot
        '
        Me.cboDepot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepot.FormattingEnabled = True
        Me.cboDepot.Location = New System.Drawing.Point(457, 98)
        Me.cboDepot.Name = "cboDepot"
        Me.cboDepot.Size = New System.Drawing.Size(172, 21)
        Me.cboDepot.TabIndex = 83
        '
        'cboCustomer
        '
        Me.cboCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(457, 74)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(172, 21)
        Me.cboCustomer.TabIndex = 82
        '
        'lblDepot
        '
        Me.lblDepot.AutoSize = True
        Me.lblDepot.ForeColor = System.Drawing.Color.White
        Me.lblDepot.Location = New System.Drawing.Point(401, 101)
        Me.lblDepot.Name = "lblDepot"
        Me.lblDepot.Size = New System.Drawing.Size(36, 13)
        Me.lblDepot.TabIndex = 81
        Me.lblDepot.Text = "Depot"
        '
        'cboHaulier
        '
        Me.cboHaulier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHaulier.FormattingEnabled = True
        Me.cboHaulier.Location = New System.Drawing.Point(457, 49)
        Me.cboHaulier.Name = "cboHaulier"
        Me.cboHaulier.Size = New System.Drawing.Size(172, 21)
        Me.cboHaulier.TabIndex = 80
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.ForeColor = System.Drawing.Color.White
        Me.lblCustomer.Location = New System.Drawing.Point(401, 80)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(51, 13)
        Me.lblCustomer.TabIndex = 79
        Me.lblCustomer.Text = "Customer"
        '
        'lblHaulier
        '
        Me.lblHaulier.AutoSize = True
        Me.lblHaulier.ForeColor = System.Drawing.Color.White
        Me.lblHaulier.Location = New System.Drawing.Point(401, 57)
        Me.lblHaulier.Name = "lblHaulier"
        Me.lblHaulier.Size = New System.Drawing.Size(40, 13)
        Me.lblHaulier.TabIndex = 78
        Me.lblHaulier.Text = "Haulier"
        '
        'lblDateTo
        '
        Me.lblDateTo.AutoSize = True
        Me.lblDateTo.BackColor = System.Drawing.Color.DimGray
        Me.lblDateTo.ForeColor = System.Drawing.Color.White
        Me.lblDateTo.Location = New System.Drawing.Point(253, 80)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(46, 13)
        Me.lblDateTo.TabIndex = 75
        Me.lblDateTo.Text = "Date To"
        '
        'lblDateFrom
        '
        Me.lblDateFrom.AutoSize = True
        Me.lblDateFrom.BackColor = System.Drawing.Color.DimGray
        Me.lblDateFrom.ForeColor = System.Drawing.Color.White
        Me.lblDateFrom.Location = New System.Drawing.Point(253, 57)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(56, 13)
        Me.lblDateFrom.TabIndex = 74
        Me.lblDateFrom.Text = "Date From"
        '
        'chkDespatched
        '
        Me.chkDespatched.AutoSize = True
        Me.chkDespatched.BackColor = System.Drawing.Color.DimGray
        Me.chkDespatched.ForeColor = System.Drawing.Color.White
        Me.chkDespatched.Location = New System.Drawing.Point(256, 100)
        Me.chkDespatched.Name = "chkDespatched"
        Me.chkDespatched.Size = New System.Drawing.Size(114, 17)
        Me.chkDespatched.TabIndex = 73
        Me.chkDespatched.Text = "Show Despatched"
        Me.chkDespatched.UseVisualStyleBackColor = False
        '
        'cmdViewInspectionCheck
        '
        Me.cmdViewInspectionCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdViewInspectionCheck.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdViewInspectionCheck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdViewInspectionCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewInspectionCheck.Image = My.Resources.Resources.print
        Me.cmdViewInspectionCheck.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdViewInspectionCheck.Location = New System.Drawing.Point(761, 57)
        Me.cmdViewInspectionCheck.Name = "cmdViewInspectionCheck"
        Me.cmdViewInspectionCheck.Size = New System.Drawing.Size(116, 50)
        Me.cmdViewInspectionCheck.TabIndex = 62
        Me.cmdViewInspectionCheck.Text = "VEHICLE CHECK"
        Me.cmdViewInspectionCheck.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdViewInspectionCheck.UseVisualStyleBackColor = False
        '
        'cmdLoad
        '
        Me.cmdLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLoad.BackColor = System.Drawing.Color.Aqua
        Me.cmdLoad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoad.Image = My.Resources.Resources.Edit
        Me.cmdLoad.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdLoad.Location = New System.Drawing.Point(635, 57)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(120, 50)
        Me.cmdLoad.TabIndex = 59
        Me.cmdLoad.Text = "LOAD MANIFEST"
        Me.cmdLoad.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdLoad.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.LightPink
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Image = My.Resources.Resources.Delete
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdDelete.Location = New System.Drawing.Point(172, 57)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 50)
        Me.cmdDelete.TabIndex = 61
        Me.cmdDelete.Text = "DELETE"
        Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.Color.Wheat
        Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEdit.Image = My.Resources.Resources.Edit
        Me.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdEdit.Location = New System.Drawing.Point(91, 57)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(75, 50)
        Me.cmdEdit.TabIndex = 60
        Me.cmdEdit.Text = "EDIT"
        Me.cmdEdit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'cmdNew
        '
        Me.cmdNew.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.Image = My.Resources.Resources.Add
        Me.cmdNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdNew.Location = New System.Drawing.Point(10, 57)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(75, 50)
        Me.cmdNew.TabIndex = 59
        Me.cmdNew.Text = "NEW"
        Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNew.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.lblHaulierManifests)
        Me.Panel2.Controls.Add(Me.txtSearch)
        Me.Panel2.Controls.Add(Me.cmdSearch)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1193, 38)
        Me.Panel2.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(789, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Search"
        '
        'lblHaulierManifests
        '
        Me.lblHaulierManifests.AutoSize = True
        Me.lblHaulierManifests.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHaulierManifests.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHaulierManifests.ForeColor = System.Drawing.Color.White
        Me.lblHaulierManifests.Location = New System.Drawing.Point(3, 9)
        Me.lblHaulierManifests.Name = "lblHaulierManifests"
        Me.lblHaulierManifests.Size = New System.Drawing.Size(231, 23)
        Me.lblHaulierManifests.TabIndex = 32
        Me.lblHaulierManifests.Text = "HAULIER MANIFESTS"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(842, 9)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 31
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(1148, 9)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 32
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'dgManifests
        '
        Me.dgManifests.AllowUserToAddRows = False
        Me.dgManifests.AllowUserToDeleteRows = False
        Me.dgManifests.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Azure
        Me.dgManifests.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgManifests.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgManifests.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgManifests.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgManifests.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgManifests.Location = New System.Drawing.Point(0, 126)
        Me.dgManifests.MultiSelect = False
        Me.dgManifests.Name = "dgManifests"
        Me.dgManifests.ReadOnly = True
        Me.dgManifests.RowHeadersVisible = False
        Me.dgManifests.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgManifests.Size = New System.Drawing.Size(1176, 271)
        Me.dgManifests.TabIndex = 28
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(315, 54)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(79, 20)
        Me.dtpDateFrom.TabIndex = 84
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(315, 76)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(80, 20)
        Me.dtpDateTo.TabIndex = 85
        '
        'frmHaulier_Manifests
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1176, 397)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.dgManifests)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(760, 436)
        Me.Name = "frmHaulier_Manifests"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Haulier Manifests || Despatch | Haulier Manifests"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgManifests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblHaulierManifests As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents dgManifests As System.Windows.Forms.DataGridView
    Friend WithEvents cmdLoad As System.Windows.Forms.Button
    Friend WithEvents cmdViewInspectionCheck As System.Windows.Forms.Button
    Friend WithEvents cboDepot As System.Windows.Forms.ComboBox
    Friend WithEvents cboCustomer As System.Windows.Forms.ComboBox
    Friend WithEvents lblDepot As System.Windows.Forms.Label
    Friend WithEvents cboHaulier As System.Windows.Forms.ComboBox
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents lblHaulier As System.Windows.Forms.Label
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents lblDateFrom As System.Windows.Forms.Label
    Friend WithEvents chkDespatched As System.Windows.Forms.CheckBox
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdSignOff As System.Windows.Forms.Button
    Friend WithEvents chkPrintToPrinter As System.Windows.Forms.CheckBox
    Friend WithEvents cmdReport As System.Windows.Forms.Button
    Friend WithEvents cmdAudit As Button
End Class
