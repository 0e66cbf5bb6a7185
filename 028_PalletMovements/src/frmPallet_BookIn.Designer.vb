<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPallet_BookIn
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPallet_BookIn))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblPallet = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPallet = New System.Windows.Forms.TextBox()
        Me.lblConsignmentLabel = New System.Windows.Forms.Label()
        Me.lblProductLabel = New System.Windows.Forms.Label()
        Me.lblConsignment = New System.Windows.Forms.Label()
        Me.lblProductCode = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.lblEstimatedQtyLabel = New System.Windows.Forms.Label()
        Me.lblEstimatedQty = New System.Windows.Forms.Label()
        Me.lblCreatedDateLabel = New System.Windows.Forms.Label()
        Me.lblCreateddate = New System.Windows.Forms.Label()
        Me.lblActualQtyLabel = New System.Windows.Forms.Label()
        Me.numActualQuantity = New System.Windows.Forms.NumericUpDown()
        Me.chkSecondClass = New System.Windows.Forms.CheckBox()
        CType(Me.numActualQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(355, 374)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(380, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(380, 126)
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(10, 53)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(106, 53)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblPallet
        '
        Me.lblPallet.AutoSize = True
        Me.lblPallet.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPallet.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPallet.ForeColor = System.Drawing.Color.White
        Me.lblPallet.Location = New System.Drawing.Point(6, 9)
        Me.lblPallet.Name = "lblPallet"
        Me.lblPallet.Size = New System.Drawing.Size(114, 23)
        Me.lblPallet.TabIndex = 58
        Me.lblPallet.Text = "{Pallet}"
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSearch.Location = New System.Drawing.Point(253, 53)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(90, 50)
        Me.cmdSearch.TabIndex = 1
        Me.cmdSearch.Text = "SEARCH"
        Me.cmdSearch.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 143)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Pallet "
        '
        'txtPallet
        '
        Me.txtPallet.Location = New System.Drawing.Point(159, 140)
        Me.txtPallet.Name = "txtPallet"
        Me.txtPallet.Size = New System.Drawing.Size(100, 20)
        Me.txtPallet.TabIndex = 0
        '
        'lblConsignmentLabel
        '
        Me.lblConsignmentLabel.AutoSize = True
        Me.lblConsignmentLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsignmentLabel.Location = New System.Drawing.Point(32, 184)
        Me.lblConsignmentLabel.Name = "lblConsignmentLabel"
        Me.lblConsignmentLabel.Size = New System.Drawing.Size(79, 13)
        Me.lblConsignmentLabel.TabIndex = 58
        Me.lblConsignmentLabel.Text = "Consignment"
        '
        'lblProductLabel
        '
        Me.lblProductLabel.AutoSize = True
        Me.lblProductLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductLabel.Location = New System.Drawing.Point(32, 211)
        Me.lblProductLabel.Name = "lblProductLabel"
        Me.lblProductLabel.Size = New System.Drawing.Size(51, 13)
        Me.lblProductLabel.TabIndex = 59
        Me.lblProductLabel.Text = "Product"
        '
        'lblConsignment
        '
        Me.lblConsignment.AutoSize = True
        Me.lblConsignment.Location = New System.Drawing.Point(156, 184)
        Me.lblConsignment.Name = "lblConsignment"
        Me.lblConsignment.Size = New System.Drawing.Size(39, 13)
        Me.lblConsignment.TabIndex = 60
        Me.lblConsignment.Text = "Label2"
        '
        'lblProductCode
        '
        Me.lblProductCode.AutoSize = True
        Me.lblProductCode.Location = New System.Drawing.Point(156, 211)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(39, 13)
        Me.lblProductCode.TabIndex = 61
        Me.lblProductCode.Text = "Label2"
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Location = New System.Drawing.Point(156, 228)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(39, 13)
        Me.lblProductName.TabIndex = 62
        Me.lblProductName.Text = "Label2"
        '
        'lblEstimatedQtyLabel
        '
        Me.lblEstimatedQtyLabel.AutoSize = True
        Me.lblEstimatedQtyLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstimatedQtyLabel.Location = New System.Drawing.Point(32, 258)
        Me.lblEstimatedQtyLabel.Name = "lblEstimatedQtyLabel"
        Me.lblEstimatedQtyLabel.Size = New System.Drawing.Size(113, 13)
        Me.lblEstimatedQtyLabel.TabIndex = 63
        Me.lblEstimatedQtyLabel.Text = "Estimated Quantity"
        '
        'lblEstimatedQty
        '
        Me.lblEstimatedQty.AutoSize = True
        Me.lblEstimatedQty.Location = New System.Drawing.Point(156, 258)
        Me.lblEstimatedQty.Name = "lblEstimatedQty"
        Me.lblEstimatedQty.Size = New System.Drawing.Size(39, 13)
        Me.lblEstimatedQty.TabIndex = 64
        Me.lblEstimatedQty.Text = "Label2"
        '
        'lblCreatedDateLabel
        '
        Me.lblCreatedDateLabel.AutoSize = True
        Me.lblCreatedDateLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreatedDateLabel.Location = New System.Drawing.Point(32, 285)
        Me.lblCreatedDateLabel.Name = "lblCreatedDateLabel"
        Me.lblCreatedDateLabel.Size = New System.Drawing.Size(82, 13)
        Me.lblCreatedDateLabel.TabIndex = 65
        Me.lblCreatedDateLabel.Text = "Created Date"
        '
        'lblCreateddate
        '
        Me.lblCreateddate.AutoSize = True
        Me.lblCreateddate.Location = New System.Drawing.Point(156, 285)
        Me.lblCreateddate.Name = "lblCreateddate"
        Me.lblCreateddate.Size = New System.Drawing.Size(39, 13)
        Me.lblCreateddate.TabIndex = 66
        Me.lblCreateddate.Text = "Label2"
        '
        'lblActualQtyLabel
        '
        Me.lblActualQtyLabel.AutoSize = True
        Me.lblActualQtyLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActualQtyLabel.Location = New System.Drawing.Point(32, 315)
        Me.lblActualQtyLabel.Name = "lblActualQtyLabel"
        Me.lblActualQtyLabel.Size = New System.Drawing.Size(94, 13)
        Me.lblActualQtyLabel.TabIndex = 67
        Me.lblActualQtyLabel.Text = "Actual Quantity"
        '
        'numActualQuantity
        '
        Me.numActualQuantity.Location = New System.Drawing.Point(159, 313)
        Me.numActualQuantity.Maximum = New Decimal(New Integer() {99000, 0, 0, 0})
        Me.numActualQuantity.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numActualQuantity.Name = "numActualQuantity"
        Me.numActualQuantity.Size = New System.Drawing.Size(67, 20)
        Me.numActualQuantity.TabIndex = 68
        Me.numActualQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numActualQuantity.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkSecondClass
        '
        Me.chkSecondClass.AutoSize = True
        Me.chkSecondClass.Location = New System.Drawing.Point(159, 345)
        Me.chkSecondClass.Name = "chkSecondClass"
        Me.chkSecondClass.Size = New System.Drawing.Size(91, 17)
        Me.chkSecondClass.TabIndex = 69
        Me.chkSecondClass.Text = "Second Class"
        Me.chkSecondClass.UseVisualStyleBackColor = True
        '
        'frmPallet_BookIn
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(355, 374)
        Me.Controls.Add(Me.chkSecondClass)
        Me.Controls.Add(Me.numActualQuantity)
        Me.Controls.Add(Me.lblProductCode)
        Me.Controls.Add(Me.lblActualQtyLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblCreateddate)
        Me.Controls.Add(Me.txtPallet)
        Me.Controls.Add(Me.lblCreatedDateLabel)
        Me.Controls.Add(Me.lblConsignmentLabel)
        Me.Controls.Add(Me.lblEstimatedQty)
        Me.Controls.Add(Me.lblProductLabel)
        Me.Controls.Add(Me.lblEstimatedQtyLabel)
        Me.Controls.Add(Me.lblConsignment)
        Me.Controls.Add(Me.lblProductName)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.lblPallet)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPallet_BookIn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Book In Pallet || Stock | Pallet Movements | Pallet Book In"
        CType(Me.numActualQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents lblPallet As Label
    Friend WithEvents cmdSearch As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents txtPallet As TextBox
    Friend WithEvents lblConsignmentLabel As Label
    Friend WithEvents lblProductLabel As Label
    Friend WithEvents lblConsignment As Label
    Friend WithEvents lblProductCode As Label
    Friend WithEvents lblProductName As Label
    Friend WithEvents lblEstimatedQtyLabel As Label
    Friend WithEvents lblEstimatedQty As Label
    Friend WithEvents lblCreatedDateLabel As Label
    Friend WithEvents lblCreateddate As Label
    Friend WithEvents lblActualQtyLabel As Label
    Friend WithEvents numActualQuantity As NumericUpDown
    Friend WithEvents chkSecondClass As CheckBox
End Class
