<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDespatch_Details_Positive_Lines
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDespatch_Details_Positive_Lines))
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.cmdNew = New System.Windows.Forms.Button()
    Me.cmdEdit = New System.Windows.Forms.Button()
    Me.lblTrailer = New System.Windows.Forms.Label()
    Me.lblVehicle = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.lblDepotRequiredDate = New System.Windows.Forms.Label()
    Me.lblDepotName = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Panel2 = New System.Windows.Forms.Panel()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.lblDespatch = New System.Windows.Forms.Label()
    Me.cmdSearch = New System.Windows.Forms.Button()
    Me.txtSearch = New System.Windows.Forms.TextBox()
    Me.dgDespatcheLines = New System.Windows.Forms.DataGridView()
    Me.Panel1.SuspendLayout()
    Me.Panel2.SuspendLayout()
    CType(Me.dgDespatcheLines, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Panel1
    '
    Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Panel1.BackColor = System.Drawing.Color.DimGray
    Me.Panel1.Controls.Add(Me.cmdNew)
    Me.Panel1.Controls.Add(Me.cmdEdit)
    Me.Panel1.Controls.Add(Me.lblTrailer)
    Me.Panel1.Controls.Add(Me.lblVehicle)
    Me.Panel1.Controls.Add(Me.Label4)
    Me.Panel1.Controls.Add(Me.Label5)
    Me.Panel1.Controls.Add(Me.lblDepotRequiredDate)
    Me.Panel1.Controls.Add(Me.lblDepotName)
    Me.Panel1.Controls.Add(Me.Label3)
    Me.Panel1.Controls.Add(Me.Label1)
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(905, 126)
    Me.Panel1.TabIndex = 0
    '
    'cmdNew
    '
    Me.cmdNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdNew.BackColor = System.Drawing.Color.PaleGreen
    Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdNew.Image = My.Resources.Resources.Add
    Me.cmdNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
    Me.cmdNew.Location = New System.Drawing.Point(780, 54)
    Me.cmdNew.Name = "cmdNew"
    Me.cmdNew.Size = New System.Drawing.Size(90, 50)
    Me.cmdNew.TabIndex = 62
    Me.cmdNew.Text = "NEW"
    Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    Me.cmdNew.UseVisualStyleBackColor = False
    '
    'cmdEdit
    '
    Me.cmdEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdEdit.BackColor = System.Drawing.Color.Wheat
    Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdEdit.Image = My.Resources.Resources.Search
    Me.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
    Me.cmdEdit.Location = New System.Drawing.Point(681, 54)
    Me.cmdEdit.Name = "cmdEdit"
    Me.cmdEdit.Size = New System.Drawing.Size(90, 50)
    Me.cmdEdit.TabIndex = 54
    Me.cmdEdit.Text = "VIEW"
    Me.cmdEdit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    Me.cmdEdit.UseVisualStyleBackColor = False
    '
    'lblTrailer
    '
    Me.lblTrailer.AutoSize = True
    Me.lblTrailer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTrailer.ForeColor = System.Drawing.Color.White
    Me.lblTrailer.Location = New System.Drawing.Point(534, 88)
    Me.lblTrailer.Name = "lblTrailer"
    Me.lblTrailer.Size = New System.Drawing.Size(59, 20)
    Me.lblTrailer.TabIndex = 61
    Me.lblTrailer.Text = "Trailer"
    '
    'lblVehicle
    '
    Me.lblVehicle.AutoSize = True
    Me.lblVehicle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblVehicle.ForeColor = System.Drawing.Color.White
    Me.lblVehicle.Location = New System.Drawing.Point(534, 54)
    Me.lblVehicle.Name = "lblVehicle"
    Me.lblVehicle.Size = New System.Drawing.Size(68, 20)
    Me.lblVehicle.TabIndex = 60
    Me.lblVehicle.Text = "Vehicle"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.BackColor = System.Drawing.Color.DimGray
    Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.ForeColor = System.Drawing.Color.White
    Me.Label4.Location = New System.Drawing.Point(432, 88)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(85, 20)
    Me.Label4.TabIndex = 59
    Me.Label4.Text = "TRAILER"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.BackColor = System.Drawing.Color.DimGray
    Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label5.ForeColor = System.Drawing.Color.White
    Me.Label5.Location = New System.Drawing.Point(432, 54)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(86, 20)
    Me.Label5.TabIndex = 58
    Me.Label5.Text = "VEHICLE"
    '
    'lblDepotRequiredDate
    '
    Me.lblDepotRequiredDate.AutoSize = True
    Me.lblDepotRequiredDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDepotRequiredDate.ForeColor = System.Drawing.Color.White
    Me.lblDepotRequiredDate.Location = New System.Drawing.Point(156, 88)
    Me.lblDepotRequiredDate.Name = "lblDepotRequiredDate"
    Me.lblDepotRequiredDate.Size = New System.Drawing.Size(102, 20)
    Me.lblDepotRequiredDate.TabIndex = 57
    Me.lblDepotRequiredDate.Text = "Depot Date"
    '
    'lblDepotName
    '
    Me.lblDepotName.AutoSize = True
    Me.lblDepotName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDepotName.ForeColor = System.Drawing.Color.White
    Me.lblDepotName.Location = New System.Drawing.Point(156, 54)
    Me.lblDepotName.Name = "lblDepotName"
    Me.lblDepotName.Size = New System.Drawing.Size(109, 20)
    Me.lblDepotName.TabIndex = 56
    Me.lblDepotName.Text = "Depot Name"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.BackColor = System.Drawing.Color.DimGray
    Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.ForeColor = System.Drawing.Color.White
    Me.Label3.Location = New System.Drawing.Point(12, 88)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(126, 20)
    Me.Label3.TabIndex = 55
    Me.Label3.Text = "Required Date"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.BackColor = System.Drawing.Color.DimGray
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.Color.White
    Me.Label1.Location = New System.Drawing.Point(12, 54)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(58, 20)
    Me.Label1.TabIndex = 54
    Me.Label1.Text = "Depot"
    '
    'Panel2
    '
    Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Panel2.Controls.Add(Me.Label2)
    Me.Panel2.Controls.Add(Me.lblDespatch)
    Me.Panel2.Controls.Add(Me.cmdSearch)
    Me.Panel2.Controls.Add(Me.txtSearch)
    Me.Panel2.Location = New System.Drawing.Point(0, 0)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Size = New System.Drawing.Size(902, 38)
    Me.Panel2.TabIndex = 1
    '
    'Label2
    '
    Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label2.AutoSize = True
    Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.ForeColor = System.Drawing.Color.White
    Me.Label2.Location = New System.Drawing.Point(495, 12)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(47, 13)
    Me.Label2.TabIndex = 48
    Me.Label2.Text = "Search"
    '
    'lblDespatch
    '
    Me.lblDespatch.AutoSize = True
    Me.lblDespatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.lblDespatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDespatch.ForeColor = System.Drawing.Color.White
    Me.lblDespatch.Location = New System.Drawing.Point(12, 9)
    Me.lblDespatch.Name = "lblDespatch"
    Me.lblDespatch.Size = New System.Drawing.Size(184, 24)
    Me.lblDespatch.TabIndex = 59
    Me.lblDespatch.Text = "DESPATCH LINES"
    '
    'cmdSearch
    '
    Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
    Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdSearch.Image = My.Resources.Resources.Search
    Me.cmdSearch.Location = New System.Drawing.Point(854, 8)
    Me.cmdSearch.Name = "cmdSearch"
    Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
    Me.cmdSearch.TabIndex = 47
    Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.cmdSearch.UseVisualStyleBackColor = False
    '
    'txtSearch
    '
    Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSearch.Location = New System.Drawing.Point(548, 9)
    Me.txtSearch.Name = "txtSearch"
    Me.txtSearch.Size = New System.Drawing.Size(305, 20)
    Me.txtSearch.TabIndex = 46
    '
    'dgDespatcheLines
    '
    Me.dgDespatcheLines.AllowUserToAddRows = False
    Me.dgDespatcheLines.AllowUserToDeleteRows = False
    Me.dgDespatcheLines.AllowUserToResizeRows = False
    Me.dgDespatcheLines.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.dgDespatcheLines.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
    Me.dgDespatcheLines.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
    Me.dgDespatcheLines.BackgroundColor = System.Drawing.Color.WhiteSmoke
    Me.dgDespatcheLines.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgDespatcheLines.Location = New System.Drawing.Point(2, 132)
    Me.dgDespatcheLines.MultiSelect = False
    Me.dgDespatcheLines.Name = "dgDespatcheLines"
    Me.dgDespatcheLines.ReadOnly = True
    Me.dgDespatcheLines.RowHeadersVisible = False
    Me.dgDespatcheLines.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.dgDespatcheLines.Size = New System.Drawing.Size(876, 353)
    Me.dgDespatcheLines.TabIndex = 53
    '
    'frmDespatch_Details_Positive_Lines
    '
    Me.AcceptButton = Me.cmdSearch
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(882, 488)
    Me.Controls.Add(Me.dgDespatcheLines)
    Me.Controls.Add(Me.Panel2)
    Me.Controls.Add(Me.Panel1)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "frmDespatch_Details_Positive_Lines"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Despatch Postive Release Lines  || Sales | Despatch |  Despatch Details Postive Li" & _
        "nes"
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    Me.Panel2.ResumeLayout(False)
    Me.Panel2.PerformLayout()
    CType(Me.dgDespatcheLines, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblDespatch As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cmdSearch As Button
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents dgDespatcheLines As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblDepotName As Label
    Friend WithEvents lblDepotRequiredDate As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lblTrailer As Label
    Friend WithEvents lblVehicle As Label
    Friend WithEvents cmdEdit As Button
    Friend WithEvents cmdNew As Button
End Class
