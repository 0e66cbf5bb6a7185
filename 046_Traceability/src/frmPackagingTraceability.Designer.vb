<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPackagingTraceability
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPackagingTraceability))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancle = New System.Windows.Forms.Button()
        Me.cmdTrace = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPackagingNumber = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkValid = New System.Windows.Forms.CheckBox()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.lblCreatedBy = New System.Windows.Forms.Label()
        Me.lblCreatedDate = New System.Windows.Forms.Label()
        Me.lblManufacturerBatchNumber = New System.Windows.Forms.Label()
        Me.lblQuantity = New System.Windows.Forms.Label()
        Me.lblOriginalQuantity = New System.Windows.Forms.Label()
        Me.lblValidTo = New System.Windows.Forms.Label()
        Me.lblValidFrom = New System.Windows.Forms.Label()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.lblBatchNumber = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.dgvBatchHistory = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.dgvQAChecks = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgvBatchHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgvQAChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label123)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1034, 38)
        Me.Panel2.TabIndex = 3
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label123.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label123.ForeColor = System.Drawing.Color.White
        Me.Label123.Location = New System.Drawing.Point(12, 9)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(296, 23)
        Me.Label123.TabIndex = 27
        Me.Label123.Text = "Packaging Traceability"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdCancle)
        Me.Panel1.Controls.Add(Me.cmdTrace)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtPackagingNumber)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1034, 126)
        Me.Panel1.TabIndex = 2
        '
        'cmdCancle
        '
        Me.cmdCancle.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancle.ForeColor = System.Drawing.Color.Black
        Me.cmdCancle.Image = My.Resources.Resources.delete_cross
        Me.cmdCancle.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancle.Location = New System.Drawing.Point(312, 55)
        Me.cmdCancle.Name = "cmdCancle"
        Me.cmdCancle.Size = New System.Drawing.Size(87, 50)
        Me.cmdCancle.TabIndex = 57
        Me.cmdCancle.Text = "CANCEL"
        Me.cmdCancle.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancle.UseVisualStyleBackColor = False
        '
        'cmdTrace
        '
        Me.cmdTrace.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdTrace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTrace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTrace.ForeColor = System.Drawing.Color.Black
        Me.cmdTrace.Image = My.Resources.Resources.Search
        Me.cmdTrace.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdTrace.Location = New System.Drawing.Point(216, 55)
        Me.cmdTrace.Name = "cmdTrace"
        Me.cmdTrace.Size = New System.Drawing.Size(90, 50)
        Me.cmdTrace.TabIndex = 56
        Me.cmdTrace.Text = "TRACE"
        Me.cmdTrace.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdTrace.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(13, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Batch Number"
        '
        'txtPackagingNumber
        '
        Me.txtPackagingNumber.Location = New System.Drawing.Point(106, 55)
        Me.txtPackagingNumber.Name = "txtPackagingNumber"
        Me.txtPackagingNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtPackagingNumber.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkValid)
        Me.Panel3.Controls.Add(Me.lblSupplier)
        Me.Panel3.Controls.Add(Me.lblCreatedBy)
        Me.Panel3.Controls.Add(Me.lblCreatedDate)
        Me.Panel3.Controls.Add(Me.lblManufacturerBatchNumber)
        Me.Panel3.Controls.Add(Me.lblQuantity)
        Me.Panel3.Controls.Add(Me.lblOriginalQuantity)
        Me.Panel3.Controls.Add(Me.lblValidTo)
        Me.Panel3.Controls.Add(Me.lblValidFrom)
        Me.Panel3.Controls.Add(Me.lblProduct)
        Me.Panel3.Controls.Add(Me.lblBatchNumber)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.TabControl1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 126)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1034, 395)
        Me.Panel3.TabIndex = 3
        '
        'chkValid
        '
        Me.chkValid.AutoSize = True
        Me.chkValid.Enabled = False
        Me.chkValid.Location = New System.Drawing.Point(186, 57)
        Me.chkValid.Name = "chkValid"
        Me.chkValid.Size = New System.Drawing.Size(15, 14)
        Me.chkValid.TabIndex = 23
        Me.chkValid.UseVisualStyleBackColor = True
        Me.chkValid.Visible = False
        '
        'lblSupplier
        '
        Me.lblSupplier.AutoSize = True
        Me.lblSupplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplier.Location = New System.Drawing.Point(183, 345)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(53, 13)
        Me.lblSupplier.TabIndex = 22
        Me.lblSupplier.Text = "{Supplier}"
        Me.lblSupplier.Visible = False
        '
        'lblCreatedBy
        '
        Me.lblCreatedBy.AutoSize = True
        Me.lblCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreatedBy.Location = New System.Drawing.Point(183, 313)
        Me.lblCreatedBy.Name = "lblCreatedBy"
        Me.lblCreatedBy.Size = New System.Drawing.Size(64, 13)
        Me.lblCreatedBy.TabIndex = 20
        Me.lblCreatedBy.Text = "{CreatedBy}"
        Me.lblCreatedBy.Visible = False
        '
        'lblCreatedDate
        '
        Me.lblCreatedDate.AutoSize = True
        Me.lblCreatedDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreatedDate.Location = New System.Drawing.Point(183, 281)
        Me.lblCreatedDate.Name = "lblCreatedDate"
        Me.lblCreatedDate.Size = New System.Drawing.Size(75, 13)
        Me.lblCreatedDate.TabIndex = 19
        Me.lblCreatedDate.Text = "{CreatedDate}"
        Me.lblCreatedDate.Visible = False
        '
        'lblManufacturerBatchNumber
        '
        Me.lblManufacturerBatchNumber.AutoSize = True
        Me.lblManufacturerBatchNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblManufacturerBatchNumber.Location = New System.Drawing.Point(183, 249)
        Me.lblManufacturerBatchNumber.Name = "lblManufacturerBatchNumber"
        Me.lblManufacturerBatchNumber.Size = New System.Drawing.Size(143, 13)
        Me.lblManufacturerBatchNumber.TabIndex = 18
        Me.lblManufacturerBatchNumber.Text = "{ManufacturerBatchNumber}"
        Me.lblManufacturerBatchNumber.Visible = False
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuantity.Location = New System.Drawing.Point(183, 217)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(54, 13)
        Me.lblQuantity.TabIndex = 17
        Me.lblQuantity.Text = "{Quantity}"
        Me.lblQuantity.Visible = False
        '
        'lblOriginalQuantity
        '
        Me.lblOriginalQuantity.AutoSize = True
        Me.lblOriginalQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOriginalQuantity.Location = New System.Drawing.Point(183, 185)
        Me.lblOriginalQuantity.Name = "lblOriginalQuantity"
        Me.lblOriginalQuantity.Size = New System.Drawing.Size(89, 13)
        Me.lblOriginalQuantity.TabIndex = 16
        Me.lblOriginalQuantity.Text = "{OriginalQuantity}"
        Me.lblOriginalQuantity.Visible = False
        '
        'lblValidTo
        '
        Me.lblValidTo.AutoSize = True
        Me.lblValidTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValidTo.Location = New System.Drawing.Point(183, 153)
        Me.lblValidTo.Name = "lblValidTo"
        Me.lblValidTo.Size = New System.Drawing.Size(51, 13)
        Me.lblValidTo.TabIndex = 15
        Me.lblValidTo.Text = "{ValidTo}"
        Me.lblValidTo.Visible = False
        '
        'lblValidFrom
        '
        Me.lblValidFrom.AutoSize = True
        Me.lblValidFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValidFrom.Location = New System.Drawing.Point(183, 121)
        Me.lblValidFrom.Name = "lblValidFrom"
        Me.lblValidFrom.Size = New System.Drawing.Size(61, 13)
        Me.lblValidFrom.TabIndex = 14
        Me.lblValidFrom.Text = "{ValidFrom}"
        Me.lblValidFrom.Visible = False
        '
        'lblProduct
        '
        Me.lblProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.Location = New System.Drawing.Point(183, 89)
        Me.lblProduct.MaximumSize = New System.Drawing.Size(135, 75)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(135, 32)
        Me.lblProduct.TabIndex = 13
        Me.lblProduct.Text = "{Product}"
        Me.lblProduct.Visible = False
        '
        'lblBatchNumber
        '
        Me.lblBatchNumber.AutoSize = True
        Me.lblBatchNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchNumber.Location = New System.Drawing.Point(183, 25)
        Me.lblBatchNumber.Name = "lblBatchNumber"
        Me.lblBatchNumber.Size = New System.Drawing.Size(80, 13)
        Me.lblBatchNumber.TabIndex = 12
        Me.lblBatchNumber.Text = "{BatchNumber}"
        Me.lblBatchNumber.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 345)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 13)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Supplier"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 57)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Valid"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 313)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Created By"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 281)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Created Date"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 249)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(166, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Manufacturer Batch Number"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 217)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Quantity"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 185)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Original Quantity"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 153)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Valid To"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 121)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Valid From"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Product"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Batch Number"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(323, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(708, 389)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dgvBatchHistory)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(700, 363)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Batch History"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'dgvBatchHistory
        '
        Me.dgvBatchHistory.AllowUserToAddRows = False
        Me.dgvBatchHistory.AllowUserToDeleteRows = False
        Me.dgvBatchHistory.AllowUserToResizeRows = False
        Me.dgvBatchHistory.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvBatchHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBatchHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvBatchHistory.Location = New System.Drawing.Point(3, 3)
        Me.dgvBatchHistory.Name = "dgvBatchHistory"
        Me.dgvBatchHistory.ReadOnly = True
        Me.dgvBatchHistory.RowHeadersVisible = False
        Me.dgvBatchHistory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBatchHistory.Size = New System.Drawing.Size(694, 357)
        Me.dgvBatchHistory.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.dgvQAChecks)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(700, 363)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "QA Checks"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'dgvQAChecks
        '
        Me.dgvQAChecks.AllowUserToAddRows = False
        Me.dgvQAChecks.AllowUserToDeleteRows = False
        Me.dgvQAChecks.AllowUserToResizeColumns = False
        Me.dgvQAChecks.AllowUserToResizeRows = False
        Me.dgvQAChecks.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvQAChecks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvQAChecks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvQAChecks.Location = New System.Drawing.Point(3, 3)
        Me.dgvQAChecks.Name = "dgvQAChecks"
        Me.dgvQAChecks.ReadOnly = True
        Me.dgvQAChecks.RowHeadersVisible = False
        Me.dgvQAChecks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvQAChecks.Size = New System.Drawing.Size(694, 357)
        Me.dgvQAChecks.TabIndex = 0
        '
        'frmPackagingTraceability
        '
        Me.AcceptButton = Me.cmdTrace
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1034, 521)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(650, 560)
        Me.Name = "frmPackagingTraceability"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PackagingTraceability || QA | Traceability | PackagingTraceability"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgvBatchHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dgvQAChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label123 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtPackagingNumber As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdTrace As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents chkValid As CheckBox
    Friend WithEvents lblSupplier As Label
    Friend WithEvents lblCreatedBy As Label
    Friend WithEvents lblCreatedDate As Label
    Friend WithEvents lblManufacturerBatchNumber As Label
    Friend WithEvents lblQuantity As Label
    Friend WithEvents lblOriginalQuantity As Label
    Friend WithEvents lblValidTo As Label
    Friend WithEvents lblValidFrom As Label
    Friend WithEvents lblProduct As Label
    Friend WithEvents lblBatchNumber As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents dgvBatchHistory As DataGridView
    Friend WithEvents dgvQAChecks As DataGridView
    Friend WithEvents cmdCancle As Button
End Class
