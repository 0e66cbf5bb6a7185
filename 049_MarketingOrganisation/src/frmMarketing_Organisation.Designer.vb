<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarketing_Organisation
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMarketing_Organisation))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdHauliers = New System.Windows.Forms.Button()
        Me.cmdDepots = New System.Windows.Forms.Button()
        Me.cmdCustomers = New System.Windows.Forms.Button()
        Me.cmdPallets = New System.Windows.Forms.Button()
        Me.cmdTrays = New System.Windows.Forms.Button()
        Me.cmdProducts = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblPeople = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.dgMarketingOrgs = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgMarketingOrgs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdHauliers)
        Me.Panel1.Controls.Add(Me.cmdDepots)
        Me.Panel1.Controls.Add(Me.cmdCustomers)
        Me.Panel1.Controls.Add(Me.cmdPallets)
        Me.Panel1.Controls.Add(Me.cmdTrays)
        Me.Panel1.Controls.Add(Me.cmdProducts)
        Me.Panel1.Controls.Add(Me.cmdDelete)
        Me.Panel1.Controls.Add(Me.cmdEdit)
        Me.Panel1.Controls.Add(Me.cmdNew)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(773, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdHauliers
        '
        Me.cmdHauliers.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdHauliers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHauliers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHauliers.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdHauliers.Location = New System.Drawing.Point(648, 80)
        Me.cmdHauliers.Name = "cmdHauliers"
        Me.cmdHauliers.Size = New System.Drawing.Size(102, 36)
        Me.cmdHauliers.TabIndex = 63
        Me.cmdHauliers.Text = "HAULIERS"
        Me.cmdHauliers.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdHauliers.UseVisualStyleBackColor = False
        '
        'cmdDepots
        '
        Me.cmdDepots.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdDepots.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDepots.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDepots.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdDepots.Location = New System.Drawing.Point(540, 80)
        Me.cmdDepots.Name = "cmdDepots"
        Me.cmdDepots.Size = New System.Drawing.Size(102, 36)
        Me.cmdDepots.TabIndex = 63
        Me.cmdDepots.Text = "DEPOTS"
        Me.cmdDepots.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDepots.UseVisualStyleBackColor = False
        '
        'cmdCustomers
        '
        Me.cmdCustomers.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdCustomers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCustomers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCustomers.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCustomers.Location = New System.Drawing.Point(432, 80)
        Me.cmdCustomers.Name = "cmdCustomers"
        Me.cmdCustomers.Size = New System.Drawing.Size(102, 36)
        Me.cmdCustomers.TabIndex = 63
        Me.cmdCustomers.Text = "CUSTOMERS"
        Me.cmdCustomers.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCustomers.UseVisualStyleBackColor = False
        '
        'cmdPallets
        '
        Me.cmdPallets.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdPallets.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPallets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPallets.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPallets.Location = New System.Drawing.Point(648, 38)
        Me.cmdPallets.Name = "cmdPallets"
        Me.cmdPallets.Size = New System.Drawing.Size(102, 36)
        Me.cmdPallets.TabIndex = 63
        Me.cmdPallets.Text = "PALLETS"
        Me.cmdPallets.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPallets.UseVisualStyleBackColor = False
        '
        'cmdTrays
        '
        Me.cmdTrays.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdTrays.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTrays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTrays.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdTrays.Location = New System.Drawing.Point(540, 38)
        Me.cmdTrays.Name = "cmdTrays"
        Me.cmdTrays.Size = New System.Drawing.Size(102, 36)
        Me.cmdTrays.TabIndex = 63
        Me.cmdTrays.Text = "TRAYS"
        Me.cmdTrays.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdTrays.UseVisualStyleBackColor = False
        '
        'cmdProducts
        '
        Me.cmdProducts.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdProducts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProducts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProducts.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdProducts.Location = New System.Drawing.Point(432, 38)
        Me.cmdProducts.Name = "cmdProducts"
        Me.cmdProducts.Size = New System.Drawing.Size(102, 36)
        Me.cmdProducts.TabIndex = 62
        Me.cmdProducts.Text = "PRODUCTS"
        Me.cmdProducts.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdProducts.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.LightPink
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Image = Global.Marketing_Organisation.My.Resources.Resources.Delete
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdDelete.Location = New System.Drawing.Point(172, 55)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 50)
        Me.cmdDelete.TabIndex = 61
        Me.cmdDelete.Text = "DELETE"
        Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.Color.Wheat
        Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEdit.Image = Global.Marketing_Organisation.My.Resources.Resources.Edit
        Me.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdEdit.Location = New System.Drawing.Point(91, 55)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(75, 50)
        Me.cmdEdit.TabIndex = 60
        Me.cmdEdit.Text = "EDIT"
        Me.cmdEdit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'cmdNew
        '
        Me.cmdNew.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.Image = Global.Marketing_Organisation.My.Resources.Resources.Add
        Me.cmdNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdNew.Location = New System.Drawing.Point(10, 55)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(75, 50)
        Me.cmdNew.TabIndex = 59
        Me.cmdNew.Text = "NEW"
        Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNew.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblPeople)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtSearch)
        Me.Panel2.Controls.Add(Me.cmdSearch)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(773, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblPeople
        '
        Me.lblPeople.AutoSize = True
        Me.lblPeople.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPeople.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeople.ForeColor = System.Drawing.Color.White
        Me.lblPeople.Location = New System.Drawing.Point(12, 9)
        Me.lblPeople.Name = "lblPeople"
        Me.lblPeople.Size = New System.Drawing.Size(309, 23)
        Me.lblPeople.TabIndex = 32
        Me.lblPeople.Text = "MARKETING ORGANISATIONS"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(371, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(424, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 31
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = Global.Marketing_Organisation.My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(730, 11)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 32
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'dgMarketingOrgs
        '
        Me.dgMarketingOrgs.AllowUserToAddRows = False
        Me.dgMarketingOrgs.AllowUserToDeleteRows = False
        Me.dgMarketingOrgs.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Azure
        Me.dgMarketingOrgs.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgMarketingOrgs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgMarketingOrgs.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgMarketingOrgs.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgMarketingOrgs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMarketingOrgs.Location = New System.Drawing.Point(4, 130)
        Me.dgMarketingOrgs.MultiSelect = False
        Me.dgMarketingOrgs.Name = "dgMarketingOrgs"
        Me.dgMarketingOrgs.ReadOnly = True
        Me.dgMarketingOrgs.RowHeadersVisible = False
        Me.dgMarketingOrgs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgMarketingOrgs.Size = New System.Drawing.Size(750, 251)
        Me.dgMarketingOrgs.TabIndex = 28
        '
        'frmMarketing_Organisation
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(759, 381)
        Me.Controls.Add(Me.dgMarketingOrgs)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(775, 420)
        Me.Name = "frmMarketing_Organisation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Marketing Organisations || Sales | Marketing Organisation | Marketing Organisati" &
    "on"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgMarketingOrgs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents lblPeople As System.Windows.Forms.Label
    Friend WithEvents dgMarketingOrgs As System.Windows.Forms.DataGridView
    Friend WithEvents cmdHauliers As System.Windows.Forms.Button
    Friend WithEvents cmdDepots As System.Windows.Forms.Button
    Friend WithEvents cmdCustomers As System.Windows.Forms.Button
    Friend WithEvents cmdPallets As System.Windows.Forms.Button
    Friend WithEvents cmdTrays As System.Windows.Forms.Button
    Friend WithEvents cmdProducts As System.Windows.Forms.Button

End Class
