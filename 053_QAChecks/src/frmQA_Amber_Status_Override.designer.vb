<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQA_Amber_Status_Override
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQA_Amber_Status_Override))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.chkUpdateAll = New System.Windows.Forms.CheckBox()
        Me.lblProductGroups = New System.Windows.Forms.Label()
        Me.cboProductGroups = New System.Windows.Forms.ComboBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.dgPallets = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.imgReason_Right = New System.Windows.Forms.PictureBox()
        Me.imgReason_Left = New System.Windows.Forms.PictureBox()
        Me.lblReason = New System.Windows.Forms.Label()
        Me.txtReason = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgPallets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.imgReason_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgReason_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.chkUpdateAll)
        Me.Panel1.Controls.Add(Me.lblProductGroups)
        Me.Panel1.Controls.Add(Me.cboProductGroups)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(19, 55)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 56
        Me.cmdSave.Text = "UPDATE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'chkUpdateAll
        '
        Me.chkUpdateAll.AutoSize = True
        Me.chkUpdateAll.ForeColor = System.Drawing.Color.White
        Me.chkUpdateAll.Location = New System.Drawing.Point(538, 84)
        Me.chkUpdateAll.Name = "chkUpdateAll"
        Me.chkUpdateAll.Size = New System.Drawing.Size(128, 17)
        Me.chkUpdateAll.TabIndex = 60
        Me.chkUpdateAll.Text = "Select / Un-Select All"
        Me.chkUpdateAll.UseVisualStyleBackColor = True
        '
        'lblProductGroups
        '
        Me.lblProductGroups.AutoSize = True
        Me.lblProductGroups.ForeColor = System.Drawing.Color.White
        Me.lblProductGroups.Location = New System.Drawing.Point(249, 65)
        Me.lblProductGroups.Name = "lblProductGroups"
        Me.lblProductGroups.Size = New System.Drawing.Size(81, 13)
        Me.lblProductGroups.TabIndex = 59
        Me.lblProductGroups.Text = "Product Groups"
        '
        'cboProductGroups
        '
        Me.cboProductGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroups.FormattingEnabled = True
        Me.cboProductGroups.Location = New System.Drawing.Point(248, 84)
        Me.cboProductGroups.Name = "cboProductGroups"
        Me.cboProductGroups.Size = New System.Drawing.Size(267, 21)
        Me.cboProductGroups.TabIndex = 58
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(115, 55)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 57
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Controls.Add(Me.cmdSearch)
        Me.Panel2.Controls.Add(Me.txtSearch)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(800, 38)
        Me.Panel2.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(402, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "Search"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(387, 23)
        Me.lblTitle.TabIndex = 41
        Me.lblTitle.Text = "Amber QA Checks Bulk Override"
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(761, 8)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 84
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(455, 9)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 83
        '
        'dgPallets
        '
        Me.dgPallets.AllowUserToAddRows = False
        Me.dgPallets.AllowUserToDeleteRows = False
        Me.dgPallets.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Azure
        Me.dgPallets.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgPallets.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgPallets.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgPallets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPallets.Location = New System.Drawing.Point(0, 126)
        Me.dgPallets.MultiSelect = False
        Me.dgPallets.Name = "dgPallets"
        Me.dgPallets.RowHeadersVisible = False
        Me.dgPallets.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgPallets.Size = New System.Drawing.Size(800, 269)
        Me.dgPallets.TabIndex = 53
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.imgReason_Right)
        Me.Panel3.Controls.Add(Me.imgReason_Left)
        Me.Panel3.Controls.Add(Me.lblReason)
        Me.Panel3.Controls.Add(Me.txtReason)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 400)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(800, 50)
        Me.Panel3.TabIndex = 54
        '
        'imgReason_Right
        '
        Me.imgReason_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgReason_Right.Location = New System.Drawing.Point(761, 10)
        Me.imgReason_Right.Name = "imgReason_Right"
        Me.imgReason_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgReason_Right.TabIndex = 55
        Me.imgReason_Right.TabStop = False
        '
        'imgReason_Left
        '
        Me.imgReason_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgReason_Left.Location = New System.Drawing.Point(115, 10)
        Me.imgReason_Left.Name = "imgReason_Left"
        Me.imgReason_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgReason_Left.TabIndex = 17
        Me.imgReason_Left.TabStop = False
        '
        'lblReason
        '
        Me.lblReason.AutoSize = True
        Me.lblReason.Location = New System.Drawing.Point(12, 13)
        Me.lblReason.Name = "lblReason"
        Me.lblReason.Size = New System.Drawing.Size(102, 13)
        Me.lblReason.TabIndex = 1
        Me.lblReason.Text = "Reason for Override"
        '
        'txtReason
        '
        Me.txtReason.Location = New System.Drawing.Point(123, 10)
        Me.txtReason.MaxLength = 190
        Me.txtReason.Name = "txtReason"
        Me.txtReason.Size = New System.Drawing.Size(637, 20)
        Me.txtReason.TabIndex = 0
        '
        'frmQA_Amber_Status_Override
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.dgPallets)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(816, 489)
        Me.Name = "frmQA_Amber_Status_Override"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "QA_Checks || Amber Status Override | frmQA_Amber_Status_Override"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgPallets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.imgReason_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgReason_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents dgPallets As DataGridView
    Friend WithEvents cmdCancel As Button
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblProductGroups As Label
    Friend WithEvents cboProductGroups As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cmdSearch As Button
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents chkUpdateAll As CheckBox
    Friend WithEvents cmdSave As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents lblReason As Label
    Friend WithEvents txtReason As TextBox
    Friend WithEvents imgReason_Left As PictureBox
    Friend WithEvents imgReason_Right As PictureBox
End Class
