<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesOrders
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesOrders))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.cboCustomer = New EvtaVio.WELTERACombo()
        Me.lblCustomerCombo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpFromRequiredDate = New System.Windows.Forms.DateTimePicker()
        Me.dgCustomerOrders = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkStatus = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpToRequiredDate = New System.Windows.Forms.DateTimePicker()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cmdSelectSalesOrder = New System.Windows.Forms.Button()
        Me.lblSalesOrders = New System.Windows.Forms.Label()
        CType(Me.dgCustomerOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(708, 487)
        Me.ShapeContainer1.TabIndex = 0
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
        Me.RectangleShape2.Size = New System.Drawing.Size(730, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(730, 126)
        '
        'cboCustomer
        '
        Me.cboCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCustomer.DisplayColumns = Nothing
        Me.cboCustomer.DisplaySeperator = ""
        Me.cboCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer.ExactMatch = True
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(164, 83)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(246, 21)
        Me.cboCustomer.SupressKeys = False
        Me.cboCustomer.TabIndex = 8
        '
        'lblCustomerCombo
        '
        Me.lblCustomerCombo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCustomerCombo.AutoSize = True
        Me.lblCustomerCombo.BackColor = System.Drawing.Color.DimGray
        Me.lblCustomerCombo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomerCombo.ForeColor = System.Drawing.Color.White
        Me.lblCustomerCombo.Location = New System.Drawing.Point(165, 67)
        Me.lblCustomerCombo.Name = "lblCustomerCombo"
        Me.lblCustomerCombo.Size = New System.Drawing.Size(59, 13)
        Me.lblCustomerCombo.TabIndex = 7
        Me.lblCustomerCombo.Text = "Customer"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(578, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "From Required Date"
        '
        'dtpFromRequiredDate
        '
        Me.dtpFromRequiredDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFromRequiredDate.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpFromRequiredDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFromRequiredDate.Location = New System.Drawing.Point(587, 59)
        Me.dtpFromRequiredDate.Name = "dtpFromRequiredDate"
        Me.dtpFromRequiredDate.Size = New System.Drawing.Size(109, 20)
        Me.dtpFromRequiredDate.TabIndex = 0
        '
        'dgCustomerOrders
        '
        Me.dgCustomerOrders.AllowUserToAddRows = False
        Me.dgCustomerOrders.AllowUserToDeleteRows = False
        Me.dgCustomerOrders.AllowUserToResizeRows = False
        Me.dgCustomerOrders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgCustomerOrders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgCustomerOrders.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgCustomerOrders.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgCustomerOrders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCustomerOrders.Location = New System.Drawing.Point(3, 135)
        Me.dgCustomerOrders.MultiSelect = False
        Me.dgCustomerOrders.Name = "dgCustomerOrders"
        Me.dgCustomerOrders.ReadOnly = True
        Me.dgCustomerOrders.RowHeadersVisible = False
        Me.dgCustomerOrders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgCustomerOrders.Size = New System.Drawing.Size(702, 352)
        Me.dgCustomerOrders.TabIndex = 41
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.DimGray
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(422, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 53
        Me.Label5.Text = "Status"
        '
        'chkStatus
        '
        Me.chkStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkStatus.CheckOnClick = True
        Me.chkStatus.FormattingEnabled = True
        Me.chkStatus.Location = New System.Drawing.Point(425, 57)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(144, 64)
        Me.chkStatus.TabIndex = 52
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(326, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(379, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 54
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(588, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 13)
        Me.Label3.TabIndex = 57
        Me.Label3.Text = "To Required Date"
        '
        'dtpToRequiredDate
        '
        Me.dtpToRequiredDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpToRequiredDate.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpToRequiredDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpToRequiredDate.Location = New System.Drawing.Point(587, 101)
        Me.dtpToRequiredDate.Name = "dtpToRequiredDate"
        Me.dtpToRequiredDate.Size = New System.Drawing.Size(109, 20)
        Me.dtpToRequiredDate.TabIndex = 58
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = Global.Despatch.My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(685, 11)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 55
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'cmdSelectSalesOrder
        '
        Me.cmdSelectSalesOrder.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdSelectSalesOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelectSalesOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectSalesOrder.Image = Global.Despatch.My.Resources.Resources.Add
        Me.cmdSelectSalesOrder.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSelectSalesOrder.Location = New System.Drawing.Point(5, 54)
        Me.cmdSelectSalesOrder.Name = "cmdSelectSalesOrder"
        Me.cmdSelectSalesOrder.Size = New System.Drawing.Size(117, 50)
        Me.cmdSelectSalesOrder.TabIndex = 40
        Me.cmdSelectSalesOrder.Text = "SELECT ORDER"
        Me.cmdSelectSalesOrder.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSelectSalesOrder.UseVisualStyleBackColor = False
        '
        'lblSalesOrders
        '
        Me.lblSalesOrders.AutoSize = True
        Me.lblSalesOrders.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSalesOrders.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesOrders.ForeColor = System.Drawing.Color.White
        Me.lblSalesOrders.Location = New System.Drawing.Point(12, 7)
        Me.lblSalesOrders.Name = "lblSalesOrders"
        Me.lblSalesOrders.Size = New System.Drawing.Size(166, 24)
        Me.lblSalesOrders.TabIndex = 59
        Me.lblSalesOrders.Text = "SALES ORDERS"
        '
        'frmSalesOrders
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(708, 487)
        Me.Controls.Add(Me.lblSalesOrders)
        Me.Controls.Add(Me.dtpToRequiredDate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkStatus)
        Me.Controls.Add(Me.cboCustomer)
        Me.Controls.Add(Me.lblCustomerCombo)
        Me.Controls.Add(Me.dtpFromRequiredDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgCustomerOrders)
        Me.Controls.Add(Me.cmdSelectSalesOrder)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(724, 526)
        Me.Name = "frmSalesOrders"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sales Orders  || Sales | Despatch |  Sales Orders"
        CType(Me.dgCustomerOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblCustomerCombo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpFromRequiredDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboCustomer As EvtaVio.WELTERACombo
    Friend WithEvents cmdSelectSalesOrder As System.Windows.Forms.Button
    Friend WithEvents dgCustomerOrders As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkStatus As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpToRequiredDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblSalesOrders As System.Windows.Forms.Label
End Class
