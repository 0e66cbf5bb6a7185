<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBillOfMaterialDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBillOfMaterialDetails))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblGrams = New System.Windows.Forms.Label()
        Me.numProduceUnits = New System.Windows.Forms.NumericUpDown()
        Me.lblProduceUnits = New System.Windows.Forms.Label()
        Me.lblBillOfMaterialMethod = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblProducePercentage = New System.Windows.Forms.Label()
        Me.numProducePercentage = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboProductGroup = New EvtaVio.WELTERACombo()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboMaterial = New EvtaVio.WELTERACombo()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblByPackWarning = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numProduceUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numProducePercentage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(495, 376)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(514, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(514, 126)
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblProduct.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.ForeColor = System.Drawing.Color.White
        Me.lblProduct.Location = New System.Drawing.Point(3, 9)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(127, 23)
        Me.lblProduct.TabIndex = 6
        Me.lblProduct.Text = "{Product}"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblGrams)
        Me.GroupBox1.Controls.Add(Me.numProduceUnits)
        Me.GroupBox1.Controls.Add(Me.lblProduceUnits)
        Me.GroupBox1.Controls.Add(Me.lblBillOfMaterialMethod)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblProducePercentage)
        Me.GroupBox1.Controls.Add(Me.numProducePercentage)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cboProductGroup)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboMaterial)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 138)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(480, 226)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Bill of Materials"
        '
        'lblGrams
        '
        Me.lblGrams.AutoSize = True
        Me.lblGrams.Location = New System.Drawing.Point(400, 139)
        Me.lblGrams.Name = "lblGrams"
        Me.lblGrams.Size = New System.Drawing.Size(35, 13)
        Me.lblGrams.TabIndex = 14
        Me.lblGrams.Text = "grams"
        '
        'numProduceUnits
        '
        Me.numProduceUnits.DecimalPlaces = 4
        Me.numProduceUnits.Location = New System.Drawing.Point(317, 137)
        Me.numProduceUnits.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numProduceUnits.Name = "numProduceUnits"
        Me.numProduceUnits.Size = New System.Drawing.Size(77, 20)
        Me.numProduceUnits.TabIndex = 13
        Me.numProduceUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numProduceUnits.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblProduceUnits
        '
        Me.lblProduceUnits.AutoSize = True
        Me.lblProduceUnits.Location = New System.Drawing.Point(237, 139)
        Me.lblProduceUnits.Name = "lblProduceUnits"
        Me.lblProduceUnits.Size = New System.Drawing.Size(74, 13)
        Me.lblProduceUnits.TabIndex = 12
        Me.lblProduceUnits.Text = "Produce Units"
        '
        'lblBillOfMaterialMethod
        '
        Me.lblBillOfMaterialMethod.AutoSize = True
        Me.lblBillOfMaterialMethod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillOfMaterialMethod.Location = New System.Drawing.Point(131, 28)
        Me.lblBillOfMaterialMethod.Name = "lblBillOfMaterialMethod"
        Me.lblBillOfMaterialMethod.Size = New System.Drawing.Size(86, 13)
        Me.lblBillOfMaterialMethod.TabIndex = 11
        Me.lblBillOfMaterialMethod.Text = "{BOMMethod}"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Bill of Material Method"
        '
        'lblProducePercentage
        '
        Me.lblProducePercentage.AutoSize = True
        Me.lblProducePercentage.Location = New System.Drawing.Point(17, 139)
        Me.lblProducePercentage.Name = "lblProducePercentage"
        Me.lblProducePercentage.Size = New System.Drawing.Size(105, 13)
        Me.lblProducePercentage.TabIndex = 9
        Me.lblProducePercentage.Text = "Produce Percentage"
        '
        'numProducePercentage
        '
        Me.numProducePercentage.Location = New System.Drawing.Point(134, 137)
        Me.numProducePercentage.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numProducePercentage.Name = "numProducePercentage"
        Me.numProducePercentage.Size = New System.Drawing.Size(77, 20)
        Me.numProducePercentage.TabIndex = 8
        Me.numProducePercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numProducePercentage.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Product Group"
        '
        'cboProductGroup
        '
        Me.cboProductGroup.DisplayColumns = Nothing
        Me.cboProductGroup.DisplaySeperator = ""
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.ExactMatch = True
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(134, 52)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(301, 21)
        Me.cboProductGroup.SupressKeys = False
        Me.cboProductGroup.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Material / Ingredient"
        '
        'cboMaterial
        '
        Me.cboMaterial.DisplayColumns = Nothing
        Me.cboMaterial.DisplaySeperator = ""
        Me.cboMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMaterial.ExactMatch = True
        Me.cboMaterial.FormattingEnabled = True
        Me.cboMaterial.Location = New System.Drawing.Point(134, 97)
        Me.cboMaterial.Name = "cboMaterial"
        Me.cboMaterial.Size = New System.Drawing.Size(301, 21)
        Me.cboMaterial.SupressKeys = False
        Me.cboMaterial.TabIndex = 0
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
        Me.cmdSave.TabIndex = 1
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
        Me.cmdCancel.Location = New System.Drawing.Point(108, 53)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblByPackWarning
        '
        Me.lblByPackWarning.AutoSize = True
        Me.lblByPackWarning.BackColor = System.Drawing.Color.DimGray
        Me.lblByPackWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblByPackWarning.ForeColor = System.Drawing.Color.White
        Me.lblByPackWarning.Location = New System.Drawing.Point(260, 85)
        Me.lblByPackWarning.Name = "lblByPackWarning"
        Me.lblByPackWarning.Size = New System.Drawing.Size(207, 13)
        Me.lblByPackWarning.TabIndex = 7
        Me.lblByPackWarning.Text = "Set the weight to be used per pack"
        Me.lblByPackWarning.Visible = False
        '
        'frmBillOfMaterialDetails
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(495, 376)
        Me.Controls.Add(Me.lblByPackWarning)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBillOfMaterialDetails"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bill of Material Details for Raw Material || Production | Bill Of Materials Ma" &
    "intenance | Bill Of Material Details"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numProduceUnits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numProducePercentage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboMaterial As EvtaVio.WELTERACombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboProductGroup As EvtaVio.WELTERACombo
    Friend WithEvents lblProducePercentage As System.Windows.Forms.Label
    Friend WithEvents numProducePercentage As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBillOfMaterialMethod As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numProduceUnits As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblProduceUnits As System.Windows.Forms.Label
    Friend WithEvents lblGrams As System.Windows.Forms.Label
    Friend WithEvents lblByPackWarning As System.Windows.Forms.Label
End Class
