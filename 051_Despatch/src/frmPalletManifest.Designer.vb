<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPalletManifest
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPalletManifest))
        Me.dgvDespatchProducts = New System.Windows.Forms.DataGridView()
        Me.dgvPallets = New System.Windows.Forms.DataGridView()
        Me.dgvPalletProducts = New System.Windows.Forms.DataGridView()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.btnEditPallet = New System.Windows.Forms.Button()
        Me.btnAddPallet = New System.Windows.Forms.Button()
        Me.chkReportToPrinter = New System.Windows.Forms.CheckBox()
        Me.pnlTitleBar = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.lblProducts = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblPallets = New System.Windows.Forms.Label()
        Me.lblPalletBuild = New System.Windows.Forms.Label()
        CType(Me.dgvDespatchProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPallets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPalletProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeader.SuspendLayout()
        Me.pnlTitleBar.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvDespatchProducts
        '
        Me.dgvDespatchProducts.AllowUserToAddRows = False
        Me.dgvDespatchProducts.AllowUserToDeleteRows = False
        Me.dgvDespatchProducts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDespatchProducts.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvDespatchProducts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDespatchProducts.Location = New System.Drawing.Point(3, 20)
        Me.dgvDespatchProducts.Name = "dgvDespatchProducts"
        Me.dgvDespatchProducts.ReadOnly = True
        Me.dgvDespatchProducts.RowHeadersVisible = False
        Me.dgvDespatchProducts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDespatchProducts.Size = New System.Drawing.Size(369, 287)
        Me.dgvDespatchProducts.TabIndex = 0
        '
        'dgvPallets
        '
        Me.dgvPallets.AllowUserToAddRows = False
        Me.dgvPallets.AllowUserToDeleteRows = False
        Me.dgvPallets.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPallets.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvPallets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPallets.Location = New System.Drawing.Point(3, 20)
        Me.dgvPallets.Name = "dgvPallets"
        Me.dgvPallets.ReadOnly = True
        Me.dgvPallets.RowHeadersVisible = False
        Me.dgvPallets.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPallets.Size = New System.Drawing.Size(401, 185)
        Me.dgvPallets.TabIndex = 1
        '
        'dgvPalletProducts
        '
        Me.dgvPalletProducts.AllowUserToAddRows = False
        Me.dgvPalletProducts.AllowUserToDeleteRows = False
        Me.dgvPalletProducts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPalletProducts.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvPalletProducts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPalletProducts.Location = New System.Drawing.Point(3, 234)
        Me.dgvPalletProducts.Name = "dgvPalletProducts"
        Me.dgvPalletProducts.ReadOnly = True
        Me.dgvPalletProducts.RowHeadersVisible = False
        Me.dgvPalletProducts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPalletProducts.Size = New System.Drawing.Size(401, 73)
        Me.dgvPalletProducts.TabIndex = 2
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.DimGray
        Me.pnlHeader.Controls.Add(Me.btnEditPallet)
        Me.pnlHeader.Controls.Add(Me.btnAddPallet)
        Me.pnlHeader.Controls.Add(Me.chkReportToPrinter)
        Me.pnlHeader.Controls.Add(Me.pnlTitleBar)
        Me.pnlHeader.Controls.Add(Me.btnPrint)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(812, 126)
        Me.pnlHeader.TabIndex = 61
        '
        'btnEditPallet
        '
        Me.btnEditPallet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditPallet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnEditPallet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditPallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditPallet.Image = Global.Despatch.My.Resources.Resources.Edit
        Me.btnEditPallet.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnEditPallet.Location = New System.Drawing.Point(589, 49)
        Me.btnEditPallet.Name = "btnEditPallet"
        Me.btnEditPallet.Size = New System.Drawing.Size(105, 50)
        Me.btnEditPallet.TabIndex = 62
        Me.btnEditPallet.Text = "EDIT PALLET"
        Me.btnEditPallet.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnEditPallet.UseVisualStyleBackColor = False
        '
        'btnAddPallet
        '
        Me.btnAddPallet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddPallet.BackColor = System.Drawing.Color.Aqua
        Me.btnAddPallet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddPallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddPallet.Image = Global.Despatch.My.Resources.Resources.Add
        Me.btnAddPallet.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnAddPallet.Location = New System.Drawing.Point(478, 49)
        Me.btnAddPallet.Name = "btnAddPallet"
        Me.btnAddPallet.Size = New System.Drawing.Size(105, 50)
        Me.btnAddPallet.TabIndex = 62
        Me.btnAddPallet.Text = "NEW PALLET"
        Me.btnAddPallet.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnAddPallet.UseVisualStyleBackColor = False
        '
        'chkReportToPrinter
        '
        Me.chkReportToPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkReportToPrinter.AutoSize = True
        Me.chkReportToPrinter.Checked = Global.Despatch.My.MySettings.Default.ReportsToPrinter
        Me.chkReportToPrinter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkReportToPrinter.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Global.Despatch.My.MySettings.Default, "ReportsToPrinter", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkReportToPrinter.ForeColor = System.Drawing.Color.White
        Me.chkReportToPrinter.Location = New System.Drawing.Point(669, 105)
        Me.chkReportToPrinter.Name = "chkReportToPrinter"
        Me.chkReportToPrinter.Size = New System.Drawing.Size(136, 17)
        Me.chkReportToPrinter.TabIndex = 59
        Me.chkReportToPrinter.Text = "Send Reports to Printer"
        Me.chkReportToPrinter.UseVisualStyleBackColor = True
        '
        'pnlTitleBar
        '
        Me.pnlTitleBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlTitleBar.Controls.Add(Me.lblTitle)
        Me.pnlTitleBar.Controls.Add(Me.txtSearch)
        Me.pnlTitleBar.Controls.Add(Me.btnSearch)
        Me.pnlTitleBar.Controls.Add(Me.Label2)
        Me.pnlTitleBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitleBar.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitleBar.Name = "pnlTitleBar"
        Me.pnlTitleBar.Size = New System.Drawing.Size(812, 38)
        Me.pnlTitleBar.TabIndex = 61
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(4, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(111, 24)
        Me.lblTitle.TabIndex = 45
        Me.lblTitle.Text = "{Despatch}"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(478, 8)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 46
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.Image = Global.Despatch.My.Resources.Resources.Search
        Me.btnSearch.Location = New System.Drawing.Point(784, 7)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(20, 20)
        Me.btnSearch.TabIndex = 47
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(425, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Search"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackColor = System.Drawing.Color.Aqua
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Image = Global.Despatch.My.Resources.Resources.print
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnPrint.Location = New System.Drawing.Point(700, 49)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(105, 50)
        Me.btnPrint.TabIndex = 57
        Me.btnPrint.Text = "PRINT "
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'lblProducts
        '
        Me.lblProducts.AutoSize = True
        Me.lblProducts.Location = New System.Drawing.Point(3, 4)
        Me.lblProducts.Name = "lblProducts"
        Me.lblProducts.Size = New System.Drawing.Size(49, 13)
        Me.lblProducts.TabIndex = 62
        Me.lblProducts.Text = "Products"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.lblProducts)
        Me.Panel1.Controls.Add(Me.dgvDespatchProducts)
        Me.Panel1.Location = New System.Drawing.Point(12, 132)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(375, 310)
        Me.Panel1.TabIndex = 63
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.lblPallets)
        Me.Panel2.Controls.Add(Me.lblPalletBuild)
        Me.Panel2.Controls.Add(Me.dgvPallets)
        Me.Panel2.Controls.Add(Me.dgvPalletProducts)
        Me.Panel2.Location = New System.Drawing.Point(393, 132)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(407, 310)
        Me.Panel2.TabIndex = 64
        '
        'lblPallets
        '
        Me.lblPallets.AutoSize = True
        Me.lblPallets.Location = New System.Drawing.Point(3, 4)
        Me.lblPallets.Name = "lblPallets"
        Me.lblPallets.Size = New System.Drawing.Size(38, 13)
        Me.lblPallets.TabIndex = 63
        Me.lblPallets.Text = "Pallets"
        '
        'lblPalletBuild
        '
        Me.lblPalletBuild.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPalletBuild.AutoSize = True
        Me.lblPalletBuild.Location = New System.Drawing.Point(3, 218)
        Me.lblPalletBuild.Name = "lblPalletBuild"
        Me.lblPalletBuild.Size = New System.Drawing.Size(59, 13)
        Me.lblPalletBuild.TabIndex = 64
        Me.lblPalletBuild.Text = "Pallet Build"
        '
        'frmPalletManifest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(812, 448)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPalletManifest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pallet Manifest | Sales.Despatch.PalletManifest"
        CType(Me.dgvDespatchProducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPallets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPalletProducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlTitleBar.ResumeLayout(False)
        Me.pnlTitleBar.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgvDespatchProducts As DataGridView
    Friend WithEvents dgvPallets As DataGridView
    Friend WithEvents dgvPalletProducts As DataGridView
    Friend WithEvents pnlHeader As Panel
    Friend WithEvents chkReportToPrinter As CheckBox
    Friend WithEvents pnlTitleBar As Panel
    Friend WithEvents lblTitle As Global.System.Windows.Forms.Label
    Friend WithEvents btnPrint As Button
    Friend WithEvents lblProducts As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblPallets As Label
    Friend WithEvents lblPalletBuild As Label
    Friend WithEvents btnAddPallet As Button
    Friend WithEvents btnEditPallet As Button
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents btnSearch As Button
    Friend WithEvents Label2 As Label
End Class
