<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsignment_Entry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsignment_Entry))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboGang = New System.Windows.Forms.ComboBox()
        Me.txtPurchaseOrder = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.imgVehicle_Right = New System.Windows.Forms.PictureBox()
        Me.imgVehicle_Left = New System.Windows.Forms.PictureBox()
        Me.hlpOwnSupplier = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboVehicle = New EvtaVio.WELTERACombo()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkOwnSupplier = New System.Windows.Forms.CheckBox()
        Me.cboSupplier = New EvtaVio.WELTERACombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpExpectedDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpOrderDate = New System.Windows.Forms.DateTimePicker()
        Me.dgConsignmentLines = New System.Windows.Forms.DataGridView()
        Me.lblConsignment = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdNewReceipts = New System.Windows.Forms.Button()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdNewLine = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.imgVehicle_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgVehicle_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hlpOwnSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgConsignmentLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cboGang)
        Me.GroupBox1.Controls.Add(Me.txtPurchaseOrder)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.imgVehicle_Right)
        Me.GroupBox1.Controls.Add(Me.imgVehicle_Left)
        Me.GroupBox1.Controls.Add(Me.hlpOwnSupplier)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cboVehicle)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.chkOwnSupplier)
        Me.GroupBox1.Controls.Add(Me.cboSupplier)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtpExpectedDate)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.dtpOrderDate)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 141)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(701, 102)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Header Details"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(509, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Gang"
        '
        'cboGang
        '
        Me.cboGang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGang.FormattingEnabled = True
        Me.cboGang.Location = New System.Drawing.Point(512, 73)
        Me.cboGang.Name = "cboGang"
        Me.cboGang.Size = New System.Drawing.Size(183, 21)
        Me.cboGang.TabIndex = 16
        '
        'txtPurchaseOrder
        '
        Me.txtPurchaseOrder.Location = New System.Drawing.Point(106, 74)
        Me.txtPurchaseOrder.MaxLength = 50
        Me.txtPurchaseOrder.Name = "txtPurchaseOrder"
        Me.txtPurchaseOrder.Size = New System.Drawing.Size(139, 20)
        Me.txtPurchaseOrder.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Purchase Order"
        '
        'imgVehicle_Right
        '
        Me.imgVehicle_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgVehicle_Right.Location = New System.Drawing.Point(493, 74)
        Me.imgVehicle_Right.Name = "imgVehicle_Right"
        Me.imgVehicle_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgVehicle_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgVehicle_Right.TabIndex = 15
        Me.imgVehicle_Right.TabStop = False
        '
        'imgVehicle_Left
        '
        Me.imgVehicle_Left.Image = CType(resources.GetObject("imgVehicle_Left.Image"), System.Drawing.Image)
        Me.imgVehicle_Left.Location = New System.Drawing.Point(302, 74)
        Me.imgVehicle_Left.Name = "imgVehicle_Left"
        Me.imgVehicle_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgVehicle_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgVehicle_Left.TabIndex = 11
        Me.imgVehicle_Left.TabStop = False
        '
        'hlpOwnSupplier
        '
        Me.hlpOwnSupplier.Image = My.Resources.Resources.Question
        Me.hlpOwnSupplier.Location = New System.Drawing.Point(407, 17)
        Me.hlpOwnSupplier.Name = "hlpOwnSupplier"
        Me.hlpOwnSupplier.Size = New System.Drawing.Size(25, 25)
        Me.hlpOwnSupplier.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.hlpOwnSupplier.TabIndex = 14
        Me.hlpOwnSupplier.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(251, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Supplier"
        '
        'cboVehicle
        '
        Me.cboVehicle.DisplayColumns = Nothing
        Me.cboVehicle.DisplaySeperator = ""
        Me.cboVehicle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVehicle.ExactMatch = True
        Me.cboVehicle.FormattingEnabled = True
        Me.cboVehicle.Location = New System.Drawing.Point(312, 74)
        Me.cboVehicle.Name = "cboVehicle"
        Me.cboVehicle.Size = New System.Drawing.Size(181, 21)
        Me.cboVehicle.SupressKeys = False
        Me.cboVehicle.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(251, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Vehicle"
        '
        'chkOwnSupplier
        '
        Me.chkOwnSupplier.AutoSize = True
        Me.chkOwnSupplier.Checked = My.MySettings.Default.OwnSupplier
        Me.chkOwnSupplier.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOwnSupplier.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "OwnSupplier", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkOwnSupplier.Location = New System.Drawing.Point(312, 24)
        Me.chkOwnSupplier.Name = "chkOwnSupplier"
        Me.chkOwnSupplier.Size = New System.Drawing.Size(89, 17)
        Me.chkOwnSupplier.TabIndex = 3
        Me.chkOwnSupplier.Text = "Own Supplier"
        Me.chkOwnSupplier.UseVisualStyleBackColor = True
        '
        'cboSupplier
        '
        Me.cboSupplier.DisplayColumns = Nothing
        Me.cboSupplier.DisplaySeperator = ""
        Me.cboSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSupplier.ExactMatch = True
        Me.cboSupplier.FormattingEnabled = True
        Me.cboSupplier.Location = New System.Drawing.Point(312, 48)
        Me.cboSupplier.Name = "cboSupplier"
        Me.cboSupplier.Size = New System.Drawing.Size(181, 21)
        Me.cboSupplier.SupressKeys = False
        Me.cboSupplier.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Expected Date"
        '
        'dtpExpectedDate
        '
        Me.dtpExpectedDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpExpectedDate.Location = New System.Drawing.Point(106, 45)
        Me.dtpExpectedDate.Name = "dtpExpectedDate"
        Me.dtpExpectedDate.Size = New System.Drawing.Size(97, 20)
        Me.dtpExpectedDate.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Order Date"
        '
        'dtpOrderDate
        '
        Me.dtpOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpOrderDate.Location = New System.Drawing.Point(106, 19)
        Me.dtpOrderDate.Name = "dtpOrderDate"
        Me.dtpOrderDate.Size = New System.Drawing.Size(97, 20)
        Me.dtpOrderDate.TabIndex = 0
        '
        'dgConsignmentLines
        '
        Me.dgConsignmentLines.AllowUserToAddRows = False
        Me.dgConsignmentLines.AllowUserToDeleteRows = False
        Me.dgConsignmentLines.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Azure
        Me.dgConsignmentLines.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgConsignmentLines.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgConsignmentLines.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgConsignmentLines.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgConsignmentLines.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgConsignmentLines.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgConsignmentLines.Location = New System.Drawing.Point(12, 249)
        Me.dgConsignmentLines.MultiSelect = False
        Me.dgConsignmentLines.Name = "dgConsignmentLines"
        Me.dgConsignmentLines.ReadOnly = True
        Me.dgConsignmentLines.RowHeadersVisible = False
        Me.dgConsignmentLines.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgConsignmentLines.Size = New System.Drawing.Size(701, 246)
        Me.dgConsignmentLines.TabIndex = 6
        '
        'lblConsignment
        '
        Me.lblConsignment.AutoSize = True
        Me.lblConsignment.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblConsignment.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsignment.ForeColor = System.Drawing.Color.White
        Me.lblConsignment.Location = New System.Drawing.Point(7, 9)
        Me.lblConsignment.Name = "lblConsignment"
        Me.lblConsignment.Size = New System.Drawing.Size(166, 23)
        Me.lblConsignment.TabIndex = 13
        Me.lblConsignment.Text = "CONSIGNMENTS"
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 55)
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
        Me.cmdCancel.Location = New System.Drawing.Point(108, 55)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdNewReceipts
        '
        Me.cmdNewReceipts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNewReceipts.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdNewReceipts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNewReceipts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewReceipts.Image = My.Resources.Resources.Stack_Small
        Me.cmdNewReceipts.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdNewReceipts.Location = New System.Drawing.Point(614, 55)
        Me.cmdNewReceipts.Name = "cmdNewReceipts"
        Me.cmdNewReceipts.Size = New System.Drawing.Size(90, 50)
        Me.cmdNewReceipts.TabIndex = 14
        Me.cmdNewReceipts.Text = "RECEIVE"
        Me.cmdNewReceipts.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNewReceipts.UseVisualStyleBackColor = False
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.Color.Wheat
        Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEdit.Image = My.Resources.Resources.Edit
        Me.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdEdit.Location = New System.Drawing.Point(337, 55)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(90, 50)
        Me.cmdEdit.TabIndex = 5
        Me.cmdEdit.Text = "EDIT LINE"
        Me.cmdEdit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'cmdNewLine
        '
        Me.cmdNewLine.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdNewLine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNewLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewLine.Image = My.Resources.Resources.Add
        Me.cmdNewLine.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdNewLine.Location = New System.Drawing.Point(241, 55)
        Me.cmdNewLine.Name = "cmdNewLine"
        Me.cmdNewLine.Size = New System.Drawing.Size(90, 50)
        Me.cmdNewLine.TabIndex = 4
        Me.cmdNewLine.Text = "NEW LINE"
        Me.cmdNewLine.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNewLine.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdNewReceipts)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.cmdNewLine)
        Me.Panel1.Controls.Add(Me.cmdEdit)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(716, 126)
        Me.Panel1.TabIndex = 36
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblConsignment)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(716, 38)
        Me.Panel2.TabIndex = 0
        '
        'frmConsignment_Entry
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(716, 498)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dgConsignmentLines)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(680, 537)
        Me.Name = "frmConsignment_Entry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Consignment Details || Stock | Consignments | Consignments Entry"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.imgVehicle_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgVehicle_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.hlpOwnSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgConsignmentLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdNewLine As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpExpectedDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpOrderDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboSupplier As EvtaVio.WELTERACombo
    Friend WithEvents chkOwnSupplier As System.Windows.Forms.CheckBox
    Friend WithEvents cboVehicle As EvtaVio.WELTERACombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dgConsignmentLines As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents hlpOwnSupplier As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents imgVehicle_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgVehicle_Right As System.Windows.Forms.PictureBox
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents lblConsignment As System.Windows.Forms.Label
    Friend WithEvents txtPurchaseOrder As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdNewReceipts As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents cboGang As ComboBox
End Class
