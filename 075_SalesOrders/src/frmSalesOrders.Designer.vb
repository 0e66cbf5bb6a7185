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
        Me.lblSalesOrder = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cboCustomer = New EvtaVio.WELTERACombo()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpFromRequiredDate = New System.Windows.Forms.DateTimePicker()
        Me.dgSalesOrders = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpToRequiredDate = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkStatus = New System.Windows.Forms.CheckedListBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cmdOrderLines = New System.Windows.Forms.Button()
        Me.btnBulkNew = New System.Windows.Forms.Button()
        Me.cmdNewLine = New System.Windows.Forms.Button()
        Me.cmdTrace = New System.Windows.Forms.Button()
        Me.btnBulkEdit = New System.Windows.Forms.Button()
        CType(Me.dgSalesOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1056, 488)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(1074, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(1074, 126)
        '
        'lblSalesOrder
        '
        Me.lblSalesOrder.AutoSize = True
        Me.lblSalesOrder.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSalesOrder.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesOrder.ForeColor = System.Drawing.Color.White
        Me.lblSalesOrder.Location = New System.Drawing.Point(12, 9)
        Me.lblSalesOrder.Name = "lblSalesOrder"
        Me.lblSalesOrder.Size = New System.Drawing.Size(166, 23)
        Me.lblSalesOrder.TabIndex = 20
        Me.lblSalesOrder.Text = "SALES ORDERS"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(669, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(722, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 17
        '
        'cboCustomer
        '
        Me.cboCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCustomer.DisplayColumns = Nothing
        Me.cboCustomer.DisplaySeperator = ""
        Me.cboCustomer.ExactMatch = True
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(521, 59)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(229, 21)
        Me.cboCustomer.SupressKeys = False
        Me.cboCustomer.TabIndex = 29
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.DimGray
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(518, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Customer"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(927, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "From Required Date"
        '
        'dtpFromRequiredDate
        '
        Me.dtpFromRequiredDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFromRequiredDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFromRequiredDate.Location = New System.Drawing.Point(931, 60)
        Me.dtpFromRequiredDate.Name = "dtpFromRequiredDate"
        Me.dtpFromRequiredDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpFromRequiredDate.TabIndex = 26
        '
        'dgSalesOrders
        '
        Me.dgSalesOrders.AllowUserToAddRows = False
        Me.dgSalesOrders.AllowUserToDeleteRows = False
        Me.dgSalesOrders.AllowUserToResizeRows = False
        Me.dgSalesOrders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSalesOrders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgSalesOrders.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgSalesOrders.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgSalesOrders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSalesOrders.Location = New System.Drawing.Point(3, 130)
        Me.dgSalesOrders.MultiSelect = False
        Me.dgSalesOrders.Name = "dgSalesOrders"
        Me.dgSalesOrders.ReadOnly = True
        Me.dgSalesOrders.RowHeadersVisible = False
        Me.dgSalesOrders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgSalesOrders.Size = New System.Drawing.Size(1050, 353)
        Me.dgSalesOrders.TabIndex = 31
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(939, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "To Required Date"
        '
        'dtpToRequiredDate
        '
        Me.dtpToRequiredDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpToRequiredDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpToRequiredDate.Location = New System.Drawing.Point(932, 104)
        Me.dtpToRequiredDate.Name = "dtpToRequiredDate"
        Me.dtpToRequiredDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpToRequiredDate.TabIndex = 32
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.DimGray
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(755, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Status"
        '
        'chkStatus
        '
        Me.chkStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkStatus.CheckOnClick = True
        Me.chkStatus.FormattingEnabled = True
        Me.chkStatus.Location = New System.Drawing.Point(758, 60)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(144, 64)
        Me.chkStatus.TabIndex = 34
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(1028, 11)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 18
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'cmdOrderLines
        '
        Me.cmdOrderLines.BackColor = System.Drawing.Color.Wheat
        Me.cmdOrderLines.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOrderLines.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOrderLines.Image = My.Resources.Resources.Edit
        Me.cmdOrderLines.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdOrderLines.Location = New System.Drawing.Point(104, 51)
        Me.cmdOrderLines.Name = "cmdOrderLines"
        Me.cmdOrderLines.Size = New System.Drawing.Size(90, 50)
        Me.cmdOrderLines.TabIndex = 37
        Me.cmdOrderLines.Text = "EDIT"
        Me.cmdOrderLines.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdOrderLines.UseVisualStyleBackColor = False
        '
        'btnBulkNew
        '
        Me.btnBulkNew.BackColor = System.Drawing.Color.Wheat
        Me.btnBulkNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBulkNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBulkNew.Image = My.Resources.Resources.Stack_Small
        Me.btnBulkNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnBulkNew.Location = New System.Drawing.Point(200, 51)
        Me.btnBulkNew.Name = "btnBulkNew"
        Me.btnBulkNew.Size = New System.Drawing.Size(90, 50)
        Me.btnBulkNew.TabIndex = 36
        Me.btnBulkNew.Text = "NEW BULK"
        Me.btnBulkNew.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnBulkNew.UseVisualStyleBackColor = False
        '
        'cmdNewLine
        '
        Me.cmdNewLine.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdNewLine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNewLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewLine.Image = My.Resources.Resources.Add
        Me.cmdNewLine.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdNewLine.Location = New System.Drawing.Point(3, 51)
        Me.cmdNewLine.Name = "cmdNewLine"
        Me.cmdNewLine.Size = New System.Drawing.Size(95, 50)
        Me.cmdNewLine.TabIndex = 40
        Me.cmdNewLine.Text = "NEW ORDER"
        Me.cmdNewLine.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNewLine.UseVisualStyleBackColor = False
        '
        'cmdTrace
        '
        Me.cmdTrace.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdTrace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTrace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTrace.Image = My.Resources.Resources.Search
        Me.cmdTrace.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdTrace.Location = New System.Drawing.Point(420, 51)
        Me.cmdTrace.Name = "cmdTrace"
        Me.cmdTrace.Size = New System.Drawing.Size(95, 50)
        Me.cmdTrace.TabIndex = 41
        Me.cmdTrace.Text = "TRACE"
        Me.cmdTrace.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdTrace.UseVisualStyleBackColor = False
        '
        'btnBulkEdit
        '
        Me.btnBulkEdit.BackColor = System.Drawing.Color.Wheat
        Me.btnBulkEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBulkEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBulkEdit.Image = My.Resources.Resources.Edit
        Me.btnBulkEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnBulkEdit.Location = New System.Drawing.Point(296, 51)
        Me.btnBulkEdit.Name = "btnBulkEdit"
        Me.btnBulkEdit.Size = New System.Drawing.Size(90, 50)
        Me.btnBulkEdit.TabIndex = 42
        Me.btnBulkEdit.Text = "EDIT BULK"
        Me.btnBulkEdit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnBulkEdit.UseVisualStyleBackColor = False
        '
        'frmSalesOrders
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1056, 488)
        Me.Controls.Add(Me.btnBulkEdit)
        Me.Controls.Add(Me.cmdTrace)
        Me.Controls.Add(Me.cmdNewLine)
        Me.Controls.Add(Me.cmdOrderLines)
        Me.Controls.Add(Me.btnBulkNew)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkStatus)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpToRequiredDate)
        Me.Controls.Add(Me.dgSalesOrders)
        Me.Controls.Add(Me.cboCustomer)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpFromRequiredDate)
        Me.Controls.Add(Me.lblSalesOrder)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(898, 527)
        Me.Name = "frmSalesOrders"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sales Orders || Sales | Sales Orders | Sales Orders"
        CType(Me.dgSalesOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblSalesOrder As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents cboCustomer As EvtaVio.WELTERACombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpFromRequiredDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgSalesOrders As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpToRequiredDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkStatus As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnBulkNew As System.Windows.Forms.Button
    Friend WithEvents cmdOrderLines As System.Windows.Forms.Button
    Friend WithEvents cmdNewLine As System.Windows.Forms.Button
    Friend WithEvents cmdTrace As System.Windows.Forms.Button
    Friend WithEvents btnBulkEdit As System.Windows.Forms.Button
End Class
