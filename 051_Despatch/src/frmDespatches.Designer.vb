<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDespatches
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDespatches))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkStatus = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpToRequiredDate = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpFromRequiredDate = New System.Windows.Forms.DateTimePicker()
        Me.dgDespatches = New System.Windows.Forms.DataGridView()
        Me.lblDespatch = New System.Windows.Forms.Label()
        Me.cmdPostiveRelease = New System.Windows.Forms.Button()
        Me.cmdXml = New System.Windows.Forms.Button()
        Me.cmdDespatch = New System.Windows.Forms.Button()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cmdNewLine = New System.Windows.Forms.Button()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdUndespatch = New System.Windows.Forms.Button()
        CType(Me.dgDespatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1014, 488)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(1032, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(1032, 126)
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(630, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(683, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 43
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.DimGray
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(719, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "Status"
        '
        'chkStatus
        '
        Me.chkStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkStatus.CheckOnClick = True
        Me.chkStatus.FormattingEnabled = True
        Me.chkStatus.Location = New System.Drawing.Point(722, 56)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(144, 64)
        Me.chkStatus.TabIndex = 50
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(903, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 13)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "To Required Date"
        '
        'dtpToRequiredDate
        '
        Me.dtpToRequiredDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpToRequiredDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpToRequiredDate.Location = New System.Drawing.Point(896, 100)
        Me.dtpToRequiredDate.Name = "dtpToRequiredDate"
        Me.dtpToRequiredDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpToRequiredDate.TabIndex = 48
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(891, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "From Required Date"
        '
        'dtpFromRequiredDate
        '
        Me.dtpFromRequiredDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFromRequiredDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFromRequiredDate.Location = New System.Drawing.Point(895, 56)
        Me.dtpFromRequiredDate.Name = "dtpFromRequiredDate"
        Me.dtpFromRequiredDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpFromRequiredDate.TabIndex = 46
        '
        'dgDespatches
        '
        Me.dgDespatches.AllowUserToAddRows = False
        Me.dgDespatches.AllowUserToDeleteRows = False
        Me.dgDespatches.AllowUserToResizeRows = False
        Me.dgDespatches.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDespatches.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgDespatches.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgDespatches.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgDespatches.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDespatches.Location = New System.Drawing.Point(4, 132)
        Me.dgDespatches.MultiSelect = False
        Me.dgDespatches.Name = "dgDespatches"
        Me.dgDespatches.ReadOnly = True
        Me.dgDespatches.RowHeadersVisible = False
        Me.dgDespatches.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDespatches.Size = New System.Drawing.Size(1008, 353)
        Me.dgDespatches.TabIndex = 52
        '
        'lblDespatch
        '
        Me.lblDespatch.AutoSize = True
        Me.lblDespatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblDespatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatch.ForeColor = System.Drawing.Color.White
        Me.lblDespatch.Location = New System.Drawing.Point(12, 7)
        Me.lblDespatch.Name = "lblDespatch"
        Me.lblDespatch.Size = New System.Drawing.Size(147, 24)
        Me.lblDespatch.TabIndex = 58
        Me.lblDespatch.Text = "DESPATCHES"
        '
        'cmdPostiveRelease
        '
        Me.cmdPostiveRelease.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdPostiveRelease.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPostiveRelease.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPostiveRelease.Image = My.Resources.Resources.add_category
        Me.cmdPostiveRelease.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPostiveRelease.Location = New System.Drawing.Point(477, 52)
        Me.cmdPostiveRelease.Name = "cmdPostiveRelease"
        Me.cmdPostiveRelease.Size = New System.Drawing.Size(143, 50)
        Me.cmdPostiveRelease.TabIndex = 59
        Me.cmdPostiveRelease.Text = "POSITIVE RELEASE"
        Me.cmdPostiveRelease.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPostiveRelease.UseVisualStyleBackColor = False
        '
        'cmdXml
        '
        Me.cmdXml.BackColor = System.Drawing.Color.Aqua
        Me.cmdXml.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdXml.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdXml.Image = My.Resources.Resources.Refresh
        Me.cmdXml.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdXml.Location = New System.Drawing.Point(626, 52)
        Me.cmdXml.Name = "cmdXml"
        Me.cmdXml.Size = New System.Drawing.Size(90, 50)
        Me.cmdXml.TabIndex = 57
        Me.cmdXml.Text = "REPRINT"
        Me.cmdXml.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdXml.UseVisualStyleBackColor = False
        '
        'cmdDespatch
        '
        Me.cmdDespatch.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdDespatch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDespatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDespatch.Image = My.Resources.Resources.GreenTick
        Me.cmdDespatch.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdDespatch.Location = New System.Drawing.Point(381, 52)
        Me.cmdDespatch.Name = "cmdDespatch"
        Me.cmdDespatch.Size = New System.Drawing.Size(90, 50)
        Me.cmdDespatch.TabIndex = 53
        Me.cmdDespatch.Text = "DESPATCH"
        Me.cmdDespatch.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDespatch.UseVisualStyleBackColor = False
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(989, 11)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 44
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'cmdNewLine
        '
        Me.cmdNewLine.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdNewLine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNewLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewLine.Image = My.Resources.Resources.Add
        Me.cmdNewLine.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdNewLine.Location = New System.Drawing.Point(3, 52)
        Me.cmdNewLine.Name = "cmdNewLine"
        Me.cmdNewLine.Size = New System.Drawing.Size(125, 50)
        Me.cmdNewLine.TabIndex = 42
        Me.cmdNewLine.Text = "NEW DESPATCH"
        Me.cmdNewLine.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNewLine.UseVisualStyleBackColor = False
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.Color.Wheat
        Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEdit.Image = My.Resources.Resources.Edit
        Me.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdEdit.Location = New System.Drawing.Point(134, 52)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(90, 50)
        Me.cmdEdit.TabIndex = 41
        Me.cmdEdit.Text = "EDIT"
        Me.cmdEdit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'cmdUndespatch
        '
        Me.cmdUndespatch.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdUndespatch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdUndespatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUndespatch.Image = My.Resources.Resources.delete_cross
        Me.cmdUndespatch.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdUndespatch.Location = New System.Drawing.Point(272, 52)
        Me.cmdUndespatch.Name = "cmdUndespatch"
        Me.cmdUndespatch.Size = New System.Drawing.Size(103, 50)
        Me.cmdUndespatch.TabIndex = 60
        Me.cmdUndespatch.Text = "UNDESPATCH"
        Me.cmdUndespatch.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUndespatch.UseVisualStyleBackColor = False
        '
        'frmDespatches
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1014, 488)
        Me.Controls.Add(Me.cmdUndespatch)
        Me.Controls.Add(Me.cmdPostiveRelease)
        Me.Controls.Add(Me.lblDespatch)
        Me.Controls.Add(Me.cmdXml)
        Me.Controls.Add(Me.cmdDespatch)
        Me.Controls.Add(Me.dgDespatches)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkStatus)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpToRequiredDate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpFromRequiredDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.cmdNewLine)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(898, 527)
        Me.Name = "frmDespatches"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Despatches || Sales | Despatch |  Despatches"
        CType(Me.dgDespatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As PowerPacks.ShapeContainer
    Friend WithEvents cmdNewLine As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkStatus As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpToRequiredDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpFromRequiredDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgDespatches As System.Windows.Forms.DataGridView
    Friend WithEvents RectangleShape2 As PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As PowerPacks.RectangleShape
    Friend WithEvents cmdDespatch As System.Windows.Forms.Button
    Friend WithEvents cmdXml As System.Windows.Forms.Button
    Friend WithEvents lblDespatch As System.Windows.Forms.Label
    Friend WithEvents cmdPostiveRelease As Button
    Friend WithEvents cmdUndespatch As Button
End Class
