<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBillOfMaterialProduct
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
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBillOfMaterialProduct))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgMaterials = New System.Windows.Forms.DataGridView()
        Me.cmdNewPackaging = New System.Windows.Forms.Button()
        Me.dgPackaging = New System.Windows.Forms.DataGridView()
        Me.cmdEditPackaging = New System.Windows.Forms.Button()
        Me.cmdDelete_Packaging = New System.Windows.Forms.Button()
        CType(Me.dgMaterials, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgPackaging, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1035, 495)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(1057, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(1057, 126)
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblProduct.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.ForeColor = System.Drawing.Color.White
        Me.lblProduct.Location = New System.Drawing.Point(14, 9)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(127, 23)
        Me.lblProduct.TabIndex = 5
        Me.lblProduct.Text = "{Product}"
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(1003, 12)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 1
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(691, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 0
        '
        'cmdNew
        '
        Me.cmdNew.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.Image = My.Resources.Resources.Add
        Me.cmdNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdNew.Location = New System.Drawing.Point(18, 51)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(151, 50)
        Me.cmdNew.TabIndex = 4
        Me.cmdNew.Text = "NEW RAW MATERIAL"
        Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNew.UseVisualStyleBackColor = False
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.Color.Wheat
        Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEdit.Image = My.Resources.Resources.Edit
        Me.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdEdit.Location = New System.Drawing.Point(348, 51)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(150, 50)
        Me.cmdEdit.TabIndex = 5
        Me.cmdEdit.Text = "EDIT RAW MATERIAL"
        Me.cmdEdit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.LightPink
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Image = My.Resources.Resources.Delete
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdDelete.Location = New System.Drawing.Point(649, 51)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(167, 50)
        Me.cmdDelete.TabIndex = 4
        Me.cmdDelete.Text = "DELETE RAW MATERIAL"
        Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(638, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Search"
        '
        'dgMaterials
        '
        Me.dgMaterials.AllowUserToAddRows = False
        Me.dgMaterials.AllowUserToDeleteRows = False
        Me.dgMaterials.AllowUserToResizeRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Azure
        Me.dgMaterials.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.dgMaterials.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgMaterials.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgMaterials.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgMaterials.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgMaterials.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMaterials.Location = New System.Drawing.Point(12, 132)
        Me.dgMaterials.MultiSelect = False
        Me.dgMaterials.Name = "dgMaterials"
        Me.dgMaterials.ReadOnly = True
        Me.dgMaterials.RowHeadersVisible = False
        Me.dgMaterials.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgMaterials.Size = New System.Drawing.Size(1011, 184)
        Me.dgMaterials.TabIndex = 0
        '
        'cmdNewPackaging
        '
        Me.cmdNewPackaging.BackColor = System.Drawing.Color.OliveDrab
        Me.cmdNewPackaging.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNewPackaging.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewPackaging.Image = My.Resources.Resources.Add
        Me.cmdNewPackaging.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdNewPackaging.Location = New System.Drawing.Point(175, 51)
        Me.cmdNewPackaging.Name = "cmdNewPackaging"
        Me.cmdNewPackaging.Size = New System.Drawing.Size(151, 50)
        Me.cmdNewPackaging.TabIndex = 10
        Me.cmdNewPackaging.Text = "NEW PACKAGING"
        Me.cmdNewPackaging.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNewPackaging.UseVisualStyleBackColor = False
        '
        'dgPackaging
        '
        Me.dgPackaging.AllowUserToAddRows = False
        Me.dgPackaging.AllowUserToDeleteRows = False
        Me.dgPackaging.AllowUserToResizeRows = False
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.Azure
        Me.dgPackaging.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.dgPackaging.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgPackaging.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgPackaging.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgPackaging.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgPackaging.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPackaging.Location = New System.Drawing.Point(12, 323)
        Me.dgPackaging.MultiSelect = False
        Me.dgPackaging.Name = "dgPackaging"
        Me.dgPackaging.ReadOnly = True
        Me.dgPackaging.RowHeadersVisible = False
        Me.dgPackaging.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgPackaging.Size = New System.Drawing.Size(1011, 169)
        Me.dgPackaging.TabIndex = 11
        '
        'cmdEditPackaging
        '
        Me.cmdEditPackaging.BackColor = System.Drawing.Color.Wheat
        Me.cmdEditPackaging.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEditPackaging.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditPackaging.Image = My.Resources.Resources.Edit
        Me.cmdEditPackaging.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdEditPackaging.Location = New System.Drawing.Point(504, 51)
        Me.cmdEditPackaging.Name = "cmdEditPackaging"
        Me.cmdEditPackaging.Size = New System.Drawing.Size(139, 50)
        Me.cmdEditPackaging.TabIndex = 12
        Me.cmdEditPackaging.Text = "EDIT PACKAGING"
        Me.cmdEditPackaging.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdEditPackaging.UseVisualStyleBackColor = False
        '
        'cmdDelete_Packaging
        '
        Me.cmdDelete_Packaging.BackColor = System.Drawing.Color.LightPink
        Me.cmdDelete_Packaging.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete_Packaging.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete_Packaging.Image = My.Resources.Resources.Delete
        Me.cmdDelete_Packaging.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdDelete_Packaging.Location = New System.Drawing.Point(822, 51)
        Me.cmdDelete_Packaging.Name = "cmdDelete_Packaging"
        Me.cmdDelete_Packaging.Size = New System.Drawing.Size(167, 50)
        Me.cmdDelete_Packaging.TabIndex = 13
        Me.cmdDelete_Packaging.Text = "DELETE PACKAGING"
        Me.cmdDelete_Packaging.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDelete_Packaging.UseVisualStyleBackColor = False
        '
        'frmBillOfMaterialProduct
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1035, 495)
        Me.Controls.Add(Me.cmdDelete_Packaging)
        Me.Controls.Add(Me.cmdEditPackaging)
        Me.Controls.Add(Me.dgPackaging)
        Me.Controls.Add(Me.cmdNewPackaging)
        Me.Controls.Add(Me.dgMaterials)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(844, 498)
        Me.Name = "frmBillOfMaterialProduct"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bill Of Material - Product || Production | Bill Of Materials Maintenance | Bill O" &
    "f Materials Product"
        CType(Me.dgMaterials, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgPackaging, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As PowerPacks.RectangleShape
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents lblProduct As Label
    Friend WithEvents cmdSearch As Button
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents cmdEdit As Button
    Friend WithEvents cmdDelete As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents dgMaterials As DataGridView
    Friend WithEvents cmdNewPackaging As Button
    Friend WithEvents dgPackaging As DataGridView
    Friend WithEvents cmdEditPackaging As Button
    Friend WithEvents cmdDelete_Packaging As Button
End Class
