<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmProduction_Order_Packaging_BOM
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProduction_Order_Packaging_BOM))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblProductionOrder = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblApplicationHeader = New System.Windows.Forms.Label()
        Me.dgPackaging = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgPackaging, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.lblProduct)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lblProductionOrder)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmdNew)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(824, 126)
        Me.Panel1.TabIndex = 0
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.BackColor = System.Drawing.Color.DimGray
        Me.lblProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.ForeColor = System.Drawing.Color.White
        Me.lblProduct.Location = New System.Drawing.Point(288, 91)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(17, 13)
        Me.lblProduct.TabIndex = 9
        Me.lblProduct.Text = "{}"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(165, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Product"
        '
        'lblProductionOrder
        '
        Me.lblProductionOrder.AutoSize = True
        Me.lblProductionOrder.BackColor = System.Drawing.Color.DimGray
        Me.lblProductionOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductionOrder.ForeColor = System.Drawing.Color.White
        Me.lblProductionOrder.Location = New System.Drawing.Point(288, 67)
        Me.lblProductionOrder.Name = "lblProductionOrder"
        Me.lblProductionOrder.Size = New System.Drawing.Size(17, 13)
        Me.lblProductionOrder.TabIndex = 7
        Me.lblProductionOrder.Text = "{}"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(165, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Production Order"
        '
        'cmdNew
        '
        Me.cmdNew.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.Image = My.Resources.Resources.Add
        Me.cmdNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdNew.Location = New System.Drawing.Point(12, 54)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(90, 50)
        Me.cmdNew.TabIndex = 5
        Me.cmdNew.Text = "&NEW"
        Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNew.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblApplicationHeader)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(824, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblApplicationHeader
        '
        Me.lblApplicationHeader.AutoSize = True
        Me.lblApplicationHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblApplicationHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApplicationHeader.ForeColor = System.Drawing.Color.White
        Me.lblApplicationHeader.Location = New System.Drawing.Point(3, 6)
        Me.lblApplicationHeader.Name = "lblApplicationHeader"
        Me.lblApplicationHeader.Size = New System.Drawing.Size(445, 25)
        Me.lblApplicationHeader.TabIndex = 3
        Me.lblApplicationHeader.Text = "PRODUCTION ORDER PACKAGING BOM"
        '
        'dgPackaging
        '
        Me.dgPackaging.AllowUserToAddRows = False
        Me.dgPackaging.AllowUserToDeleteRows = False
        Me.dgPackaging.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Azure
        Me.dgPackaging.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgPackaging.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgPackaging.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgPackaging.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPackaging.Location = New System.Drawing.Point(1, 130)
        Me.dgPackaging.MultiSelect = False
        Me.dgPackaging.Name = "dgPackaging"
        Me.dgPackaging.ReadOnly = True
        Me.dgPackaging.RowHeadersVisible = False
        Me.dgPackaging.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgPackaging.Size = New System.Drawing.Size(800, 317)
        Me.dgPackaging.TabIndex = 8
        '
        'frmProduction_Order_Packaging_BOM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(803, 450)
        Me.Controls.Add(Me.dgPackaging)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(819, 489)
        Me.Name = "frmProduction_Order_Packaging_BOM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Production || Production_Order | frmProduction_Order_Packaging_BOM"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgPackaging, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents cmdNew As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblApplicationHeader As Label
    Friend WithEvents lblProductionOrder As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lblProduct As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents dgPackaging As DataGridView
End Class
