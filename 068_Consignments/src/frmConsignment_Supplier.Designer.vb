<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsignment_Supplier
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsignment_Supplier))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblConsignment = New System.Windows.Forms.Label()
        Me.dgPallets = New System.Windows.Forms.DataGridView()
        Me.lblCurrentSupplier = New System.Windows.Forms.Label()
        Me.cboSupplier = New System.Windows.Forms.ComboBox()
        Me.lblNewSupplier = New System.Windows.Forms.Label()
        Me.lblCurrentSupplier_Name = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgPallets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(579, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = Global.Consignments.My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(13, 53)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 4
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
        Me.cmdCancel.Image = Global.Consignments.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(109, 53)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblConsignment)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(576, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblConsignment
        '
        Me.lblConsignment.AutoSize = True
        Me.lblConsignment.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblConsignment.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsignment.ForeColor = System.Drawing.Color.White
        Me.lblConsignment.Location = New System.Drawing.Point(12, 9)
        Me.lblConsignment.Name = "lblConsignment"
        Me.lblConsignment.Size = New System.Drawing.Size(205, 23)
        Me.lblConsignment.TabIndex = 13
        Me.lblConsignment.Text = "CHANGE SUPPLIER"
        '
        'dgPallets
        '
        Me.dgPallets.AllowUserToAddRows = False
        Me.dgPallets.AllowUserToDeleteRows = False
        Me.dgPallets.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Azure
        Me.dgPallets.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgPallets.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgPallets.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgPallets.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgPallets.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgPallets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPallets.Location = New System.Drawing.Point(3, 193)
        Me.dgPallets.MultiSelect = False
        Me.dgPallets.Name = "dgPallets"
        Me.dgPallets.ReadOnly = True
        Me.dgPallets.RowHeadersVisible = False
        Me.dgPallets.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgPallets.Size = New System.Drawing.Size(556, 249)
        Me.dgPallets.TabIndex = 7
        '
        'lblCurrentSupplier
        '
        Me.lblCurrentSupplier.AutoSize = True
        Me.lblCurrentSupplier.Location = New System.Drawing.Point(13, 141)
        Me.lblCurrentSupplier.Name = "lblCurrentSupplier"
        Me.lblCurrentSupplier.Size = New System.Drawing.Size(82, 13)
        Me.lblCurrentSupplier.TabIndex = 8
        Me.lblCurrentSupplier.Text = "Current Supplier"
        '
        'cboSupplier
        '
        Me.cboSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSupplier.FormattingEnabled = True
        Me.cboSupplier.Location = New System.Drawing.Point(109, 166)
        Me.cboSupplier.Name = "cboSupplier"
        Me.cboSupplier.Size = New System.Drawing.Size(288, 21)
        Me.cboSupplier.TabIndex = 9
        '
        'lblNewSupplier
        '
        Me.lblNewSupplier.AutoSize = True
        Me.lblNewSupplier.Location = New System.Drawing.Point(13, 169)
        Me.lblNewSupplier.Name = "lblNewSupplier"
        Me.lblNewSupplier.Size = New System.Drawing.Size(70, 13)
        Me.lblNewSupplier.TabIndex = 10
        Me.lblNewSupplier.Text = "New Supplier"
        '
        'lblCurrentSupplier_Name
        '
        Me.lblCurrentSupplier_Name.AutoSize = True
        Me.lblCurrentSupplier_Name.Location = New System.Drawing.Point(106, 141)
        Me.lblCurrentSupplier_Name.Name = "lblCurrentSupplier_Name"
        Me.lblCurrentSupplier_Name.Size = New System.Drawing.Size(115, 13)
        Me.lblCurrentSupplier_Name.TabIndex = 11
        Me.lblCurrentSupplier_Name.Text = "{Current Suplier Name}"
        '
        'frmConsignment_Supplier
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(561, 443)
        Me.Controls.Add(Me.lblCurrentSupplier_Name)
        Me.Controls.Add(Me.lblNewSupplier)
        Me.Controls.Add(Me.cboSupplier)
        Me.Controls.Add(Me.lblCurrentSupplier)
        Me.Controls.Add(Me.dgPallets)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConsignment_Supplier"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stock || Consignments | Consignment_Supplier"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgPallets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblConsignment As Label
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents dgPallets As DataGridView
    Friend WithEvents lblCurrentSupplier As Label
    Friend WithEvents cboSupplier As ComboBox
    Friend WithEvents lblNewSupplier As Label
    Friend WithEvents lblCurrentSupplier_Name As Label
End Class
