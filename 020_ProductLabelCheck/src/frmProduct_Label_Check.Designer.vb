<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProduct_Label_Check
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProduct_Label_Check))
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdQuestionsMaintenance = New System.Windows.Forms.Button()
        Me.grpDate = New System.Windows.Forms.GroupBox()
        Me.dtpCreatedTo = New System.Windows.Forms.DateTimePicker()
        Me.lblCreatedTo = New System.Windows.Forms.Label()
        Me.dtpCreatedFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblCreatedFrom = New System.Windows.Forms.Label()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.dgvProduct_Label_Checks = New System.Windows.Forms.DataGridView()
        Me.pnlHeader.SuspendLayout()
        Me.grpDate.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        CType(Me.dgvProduct_Label_Checks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.DimGray
        Me.pnlHeader.Controls.Add(Me.cmdPrint)
        Me.pnlHeader.Controls.Add(Me.cmdQuestionsMaintenance)
        Me.pnlHeader.Controls.Add(Me.grpDate)
        Me.pnlHeader.Controls.Add(Me.cmdEdit)
        Me.pnlHeader.Controls.Add(Me.cmdNew)
        Me.pnlHeader.Controls.Add(Me.pnlTop)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(784, 119)
        Me.pnlHeader.TabIndex = 6
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = Global.Product_Label_Check.My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(220, 54)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(98, 50)
        Me.cmdPrint.TabIndex = 114
        Me.cmdPrint.Text = "PRINT"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdQuestionsMaintenance
        '
        Me.cmdQuestionsMaintenance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdQuestionsMaintenance.BackColor = System.Drawing.Color.Wheat
        Me.cmdQuestionsMaintenance.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdQuestionsMaintenance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQuestionsMaintenance.Image = Global.Product_Label_Check.My.Resources.Resources.system_settings1
        Me.cmdQuestionsMaintenance.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdQuestionsMaintenance.Location = New System.Drawing.Point(589, 54)
        Me.cmdQuestionsMaintenance.Name = "cmdQuestionsMaintenance"
        Me.cmdQuestionsMaintenance.Size = New System.Drawing.Size(183, 50)
        Me.cmdQuestionsMaintenance.TabIndex = 113
        Me.cmdQuestionsMaintenance.Text = "QUESTIONS MAINTENANCE"
        Me.cmdQuestionsMaintenance.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdQuestionsMaintenance.UseVisualStyleBackColor = False
        '
        'grpDate
        '
        Me.grpDate.Controls.Add(Me.dtpCreatedTo)
        Me.grpDate.Controls.Add(Me.lblCreatedTo)
        Me.grpDate.Controls.Add(Me.dtpCreatedFrom)
        Me.grpDate.Controls.Add(Me.lblCreatedFrom)
        Me.grpDate.ForeColor = System.Drawing.Color.White
        Me.grpDate.Location = New System.Drawing.Point(340, 39)
        Me.grpDate.Name = "grpDate"
        Me.grpDate.Size = New System.Drawing.Size(176, 77)
        Me.grpDate.TabIndex = 112
        Me.grpDate.TabStop = False
        Me.grpDate.Text = "Date"
        '
        'dtpCreatedTo
        '
        Me.dtpCreatedTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCreatedTo.Location = New System.Drawing.Point(86, 44)
        Me.dtpCreatedTo.Name = "dtpCreatedTo"
        Me.dtpCreatedTo.Size = New System.Drawing.Size(84, 20)
        Me.dtpCreatedTo.TabIndex = 16
        '
        'lblCreatedTo
        '
        Me.lblCreatedTo.AutoSize = True
        Me.lblCreatedTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreatedTo.ForeColor = System.Drawing.Color.White
        Me.lblCreatedTo.Location = New System.Drawing.Point(6, 47)
        Me.lblCreatedTo.Name = "lblCreatedTo"
        Me.lblCreatedTo.Size = New System.Drawing.Size(60, 13)
        Me.lblCreatedTo.TabIndex = 15
        Me.lblCreatedTo.Text = "Created To"
        '
        'dtpCreatedFrom
        '
        Me.dtpCreatedFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCreatedFrom.Location = New System.Drawing.Point(86, 18)
        Me.dtpCreatedFrom.Name = "dtpCreatedFrom"
        Me.dtpCreatedFrom.Size = New System.Drawing.Size(84, 20)
        Me.dtpCreatedFrom.TabIndex = 14
        '
        'lblCreatedFrom
        '
        Me.lblCreatedFrom.AutoSize = True
        Me.lblCreatedFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreatedFrom.ForeColor = System.Drawing.Color.White
        Me.lblCreatedFrom.Location = New System.Drawing.Point(6, 24)
        Me.lblCreatedFrom.Name = "lblCreatedFrom"
        Me.lblCreatedFrom.Size = New System.Drawing.Size(70, 13)
        Me.lblCreatedFrom.TabIndex = 13
        Me.lblCreatedFrom.Text = "Created From"
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.Color.Wheat
        Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEdit.Image = Global.Product_Label_Check.My.Resources.Resources.Edit
        Me.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdEdit.Location = New System.Drawing.Point(116, 53)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(98, 50)
        Me.cmdEdit.TabIndex = 111
        Me.cmdEdit.Text = "EDIT"
        Me.cmdEdit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'cmdNew
        '
        Me.cmdNew.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.Image = Global.Product_Label_Check.My.Resources.Resources.Add
        Me.cmdNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdNew.Location = New System.Drawing.Point(12, 53)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(98, 50)
        Me.cmdNew.TabIndex = 110
        Me.cmdNew.Text = "NEW"
        Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNew.UseVisualStyleBackColor = False
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.lblSearch)
        Me.pnlTop.Controls.Add(Me.txtSearch)
        Me.pnlTop.Controls.Add(Me.cmdSearch)
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(784, 38)
        Me.pnlTop.TabIndex = 2
        '
        'lblSearch
        '
        Me.lblSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSearch.AutoSize = True
        Me.lblSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.Color.White
        Me.lblSearch.Location = New System.Drawing.Point(396, 10)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(47, 13)
        Me.lblSearch.TabIndex = 33
        Me.lblSearch.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(449, 7)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 31
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = Global.Product_Label_Check.My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(758, 7)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 32
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(8, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(270, 23)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "PRODUCT LABEL CHECKS"
        '
        'dgvProduct_Label_Checks
        '
        Me.dgvProduct_Label_Checks.AllowUserToAddRows = False
        Me.dgvProduct_Label_Checks.AllowUserToDeleteRows = False
        Me.dgvProduct_Label_Checks.AllowUserToResizeColumns = False
        Me.dgvProduct_Label_Checks.AllowUserToResizeRows = False
        Me.dgvProduct_Label_Checks.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvProduct_Label_Checks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProduct_Label_Checks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProduct_Label_Checks.Location = New System.Drawing.Point(0, 119)
        Me.dgvProduct_Label_Checks.Name = "dgvProduct_Label_Checks"
        Me.dgvProduct_Label_Checks.ReadOnly = True
        Me.dgvProduct_Label_Checks.RowHeadersVisible = False
        Me.dgvProduct_Label_Checks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvProduct_Label_Checks.Size = New System.Drawing.Size(784, 292)
        Me.dgvProduct_Label_Checks.TabIndex = 7
        '
        'frmProduct_Label_Check
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 411)
        Me.Controls.Add(Me.dgvProduct_Label_Checks)
        Me.Controls.Add(Me.pnlHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmProduct_Label_Check"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Product Label Check || QA | Product Label Check"
        Me.pnlHeader.ResumeLayout(False)
        Me.grpDate.ResumeLayout(False)
        Me.grpDate.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        CType(Me.dgvProduct_Label_Checks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents dgvProduct_Label_Checks As System.Windows.Forms.DataGridView
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdQuestionsMaintenance As System.Windows.Forms.Button
    Friend WithEvents grpDate As System.Windows.Forms.GroupBox
    Friend WithEvents dtpCreatedTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblCreatedTo As System.Windows.Forms.Label
    Friend WithEvents dtpCreatedFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblCreatedFrom As System.Windows.Forms.Label
    Friend WithEvents cmdPrint As System.Windows.Forms.Button

End Class
