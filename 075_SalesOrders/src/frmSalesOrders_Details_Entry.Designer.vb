<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesOrders_Details_Entry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesOrders_Details_Entry))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.numOrderQuantity = New System.Windows.Forms.NumericUpDown()
        Me.cboStatus = New EvtaVio.WELTERACombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.numPriceExVat = New System.Windows.Forms.NumericUpDown()
        Me.cboProduct = New EvtaVio.WELTERACombo()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.imgProduct_Left = New System.Windows.Forms.PictureBox()
        Me.imgProduct_Right = New System.Windows.Forms.PictureBox()
        Me.cboTrayType = New EvtaVio.WELTERACombo()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numSortOrder = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboPalletType = New EvtaVio.WELTERACombo()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblProductGroup = New System.Windows.Forms.Label()
        Me.imgProductGroup_Right = New System.Windows.Forms.PictureBox()
        Me.imgProductGroup_Left = New System.Windows.Forms.PictureBox()
        Me.cboProductGroup = New EvtaVio.WELTERACombo()
        CType(Me.numOrderQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPriceExVat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProduct_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProduct_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSortOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductGroup_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductGroup_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(530, 342)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(663, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(663, 126)
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblHeader.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.White
        Me.lblHeader.Location = New System.Drawing.Point(12, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(36, 23)
        Me.lblHeader.TabIndex = 17
        Me.lblHeader.Text = "<>"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(108, 53)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 1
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
        Me.cmdSave.Location = New System.Drawing.Point(12, 53)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'numOrderQuantity
        '
        Me.numOrderQuantity.DecimalPlaces = 2
        Me.numOrderQuantity.Location = New System.Drawing.Point(404, 229)
        Me.numOrderQuantity.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numOrderQuantity.Name = "numOrderQuantity"
        Me.numOrderQuantity.Size = New System.Drawing.Size(72, 20)
        Me.numOrderQuantity.TabIndex = 7
        Me.numOrderQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboStatus
        '
        Me.cboStatus.DisplayColumns = Nothing
        Me.cboStatus.DisplaySeperator = ""
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.ExactMatch = True
        Me.cboStatus.FormattingEnabled = True
        Me.cboStatus.Location = New System.Drawing.Point(36, 228)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(261, 21)
        Me.cboStatus.SupressKeys = False
        Me.cboStatus.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 213)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Status"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(401, 213)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Order Quantity"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(401, 255)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Price Ex Vat"
        '
        'numPriceExVat
        '
        Me.numPriceExVat.DecimalPlaces = 4
        Me.numPriceExVat.Location = New System.Drawing.Point(404, 271)
        Me.numPriceExVat.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numPriceExVat.Name = "numPriceExVat"
        Me.numPriceExVat.Size = New System.Drawing.Size(72, 20)
        Me.numPriceExVat.TabIndex = 8
        Me.numPriceExVat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboProduct
        '
        Me.cboProduct.DisplayColumns = Nothing
        Me.cboProduct.DisplaySeperator = ""
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.ExactMatch = True
        Me.cboProduct.FormattingEnabled = True
        Me.cboProduct.Location = New System.Drawing.Point(36, 189)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(261, 21)
        Me.cboProduct.SupressKeys = False
        Me.cboProduct.TabIndex = 3
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Location = New System.Drawing.Point(34, 173)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(44, 13)
        Me.lblProduct.TabIndex = 33
        Me.lblProduct.Text = "Product"
        '
        'imgProduct_Left
        '
        Me.imgProduct_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgProduct_Left.Location = New System.Drawing.Point(26, 189)
        Me.imgProduct_Left.Name = "imgProduct_Left"
        Me.imgProduct_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgProduct_Left.TabIndex = 34
        Me.imgProduct_Left.TabStop = False
        '
        'imgProduct_Right
        '
        Me.imgProduct_Right.Image = CType(resources.GetObject("imgProduct_Right.Image"), System.Drawing.Image)
        Me.imgProduct_Right.Location = New System.Drawing.Point(297, 189)
        Me.imgProduct_Right.Name = "imgProduct_Right"
        Me.imgProduct_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgProduct_Right.TabIndex = 35
        Me.imgProduct_Right.TabStop = False
        '
        'cboTrayType
        '
        Me.cboTrayType.DisplayColumns = Nothing
        Me.cboTrayType.DisplaySeperator = ""
        Me.cboTrayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrayType.ExactMatch = True
        Me.cboTrayType.FormattingEnabled = True
        Me.cboTrayType.Location = New System.Drawing.Point(36, 270)
        Me.cboTrayType.Name = "cboTrayType"
        Me.cboTrayType.Size = New System.Drawing.Size(334, 21)
        Me.cboTrayType.SupressKeys = False
        Me.cboTrayType.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(34, 254)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Tray Type"
        '
        'numSortOrder
        '
        Me.numSortOrder.Location = New System.Drawing.Point(404, 313)
        Me.numSortOrder.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numSortOrder.Name = "numSortOrder"
        Me.numSortOrder.Size = New System.Drawing.Size(72, 20)
        Me.numSortOrder.TabIndex = 9
        Me.numSortOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(401, 297)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "Sort Order"
        '
        'cboPalletType
        '
        Me.cboPalletType.DisplayColumns = Nothing
        Me.cboPalletType.DisplaySeperator = ""
        Me.cboPalletType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPalletType.ExactMatch = True
        Me.cboPalletType.FormattingEnabled = True
        Me.cboPalletType.Location = New System.Drawing.Point(36, 313)
        Me.cboPalletType.Name = "cboPalletType"
        Me.cboPalletType.Size = New System.Drawing.Size(334, 21)
        Me.cboPalletType.SupressKeys = False
        Me.cboPalletType.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(33, 297)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Pallet Type"
        '
        'lblProductGroup
        '
        Me.lblProductGroup.AutoSize = True
        Me.lblProductGroup.Location = New System.Drawing.Point(34, 133)
        Me.lblProductGroup.Name = "lblProductGroup"
        Me.lblProductGroup.Size = New System.Drawing.Size(76, 13)
        Me.lblProductGroup.TabIndex = 42
        Me.lblProductGroup.Text = "Product Group"
        '
        'imgProductGroup_Right
        '
        Me.imgProductGroup_Right.Image = CType(resources.GetObject("imgProductGroup_Right.Image"), System.Drawing.Image)
        Me.imgProductGroup_Right.Location = New System.Drawing.Point(297, 149)
        Me.imgProductGroup_Right.Name = "imgProductGroup_Right"
        Me.imgProductGroup_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgProductGroup_Right.TabIndex = 45
        Me.imgProductGroup_Right.TabStop = False
        '
        'imgProductGroup_Left
        '
        Me.imgProductGroup_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgProductGroup_Left.Location = New System.Drawing.Point(26, 149)
        Me.imgProductGroup_Left.Name = "imgProductGroup_Left"
        Me.imgProductGroup_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgProductGroup_Left.TabIndex = 44
        Me.imgProductGroup_Left.TabStop = False
        '
        'cboProductGroup
        '
        Me.cboProductGroup.DisplayColumns = Nothing
        Me.cboProductGroup.DisplaySeperator = ""
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.ExactMatch = True
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(36, 149)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(261, 21)
        Me.cboProductGroup.SupressKeys = False
        Me.cboProductGroup.TabIndex = 2
        '
        'frmSalesOrders_Details_Entry
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(530, 342)
        Me.Controls.Add(Me.imgProductGroup_Right)
        Me.Controls.Add(Me.imgProductGroup_Left)
        Me.Controls.Add(Me.cboProductGroup)
        Me.Controls.Add(Me.lblProductGroup)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboPalletType)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.numSortOrder)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboTrayType)
        Me.Controls.Add(Me.imgProduct_Right)
        Me.Controls.Add(Me.imgProduct_Left)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.cboProduct)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.numPriceExVat)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboStatus)
        Me.Controls.Add(Me.numOrderQuantity)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSalesOrders_Details_Entry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sales Order Details Entry  || Sales | Sales Orders | Sales Orders Details Entry"
        CType(Me.numOrderQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPriceExVat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProduct_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProduct_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSortOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductGroup_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductGroup_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents numOrderQuantity As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboStatus As EvtaVio.WELTERACombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents numPriceExVat As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboProduct As EvtaVio.WELTERACombo
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents imgProduct_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgProduct_Right As System.Windows.Forms.PictureBox
    Friend WithEvents cboTrayType As EvtaVio.WELTERACombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numSortOrder As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboPalletType As EvtaVio.WELTERACombo
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblProductGroup As System.Windows.Forms.Label
    Friend WithEvents imgProductGroup_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgProductGroup_Left As System.Windows.Forms.PictureBox
    Friend WithEvents cboProductGroup As EvtaVio.WELTERACombo
End Class
