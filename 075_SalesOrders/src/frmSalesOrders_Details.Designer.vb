<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesOrders_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesOrders_Details))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblOrderDetails = New System.Windows.Forms.Label()
        Me.dgSalesOrders = New System.Windows.Forms.DataGridView()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboHaulierManifest = New EvtaVio.WELTERACombo()
        Me.cboMarketingOrganisation = New EvtaVio.WELTERACombo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCustomerRef = New System.Windows.Forms.TextBox()
        Me.lblOrderDate = New System.Windows.Forms.Label()
        Me.dtpOrderDate = New System.Windows.Forms.DateTimePicker()
        Me.lblCustomerCombo = New System.Windows.Forms.Label()
        Me.cboCustomer = New EvtaVio.WELTERACombo()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboStatus = New EvtaVio.WELTERACombo()
        Me.cboDepot = New EvtaVio.WELTERACombo()
        Me.lblDepotCombo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpRequiredDate = New System.Windows.Forms.DateTimePicker()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdNewLine = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdAttachmentView = New System.Windows.Forms.Button()
        Me.cmdAttachmentClear = New System.Windows.Forms.Button()
        Me.cmdAttachmentBrowse = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblAttachmentName = New System.Windows.Forms.Label()
        CType(Me.dgSalesOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(708, 608)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(730, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(730, 126)
        '
        'lblOrderDetails
        '
        Me.lblOrderDetails.AutoSize = True
        Me.lblOrderDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblOrderDetails.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderDetails.ForeColor = System.Drawing.Color.White
        Me.lblOrderDetails.Location = New System.Drawing.Point(12, 9)
        Me.lblOrderDetails.Name = "lblOrderDetails"
        Me.lblOrderDetails.Size = New System.Drawing.Size(28, 18)
        Me.lblOrderDetails.TabIndex = 14
        Me.lblOrderDetails.Text = "<>"
        '
        'dgSalesOrders
        '
        Me.dgSalesOrders.AllowUserToAddRows = False
        Me.dgSalesOrders.AllowUserToDeleteRows = False
        Me.dgSalesOrders.AllowUserToResizeRows = False
        Me.dgSalesOrders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSalesOrders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgSalesOrders.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgSalesOrders.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgSalesOrders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSalesOrders.Location = New System.Drawing.Point(3, 377)
        Me.dgSalesOrders.MultiSelect = False
        Me.dgSalesOrders.Name = "dgSalesOrders"
        Me.dgSalesOrders.ReadOnly = True
        Me.dgSalesOrders.RowHeadersVisible = False
        Me.dgSalesOrders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgSalesOrders.Size = New System.Drawing.Size(702, 228)
        Me.dgSalesOrders.TabIndex = 32
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(99, 51)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(324, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Search"
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(683, 11)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 6
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(377, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtComments)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cboHaulierManifest)
        Me.GroupBox1.Controls.Add(Me.cboMarketingOrganisation)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtCustomerRef)
        Me.GroupBox1.Controls.Add(Me.lblOrderDate)
        Me.GroupBox1.Controls.Add(Me.dtpOrderDate)
        Me.GroupBox1.Controls.Add(Me.lblCustomerCombo)
        Me.GroupBox1.Controls.Add(Me.cboCustomer)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cboStatus)
        Me.GroupBox1.Controls.Add(Me.cboDepot)
        Me.GroupBox1.Controls.Add(Me.lblDepotCombo)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.dtpRequiredDate)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 135)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(700, 236)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Header Details"
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(33, 212)
        Me.txtComments.MaxLength = 200
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(660, 20)
        Me.txtComments.TabIndex = 65
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(34, 196)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 64
        Me.Label7.Text = "Comments"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(30, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 63
        Me.Label6.Text = "Manifest"
        '
        'cboHaulierManifest
        '
        Me.cboHaulierManifest.DisplayColumns = Nothing
        Me.cboHaulierManifest.DisplaySeperator = ""
        Me.cboHaulierManifest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHaulierManifest.ExactMatch = True
        Me.cboHaulierManifest.FormattingEnabled = True
        Me.cboHaulierManifest.Location = New System.Drawing.Point(33, 167)
        Me.cboHaulierManifest.Name = "cboHaulierManifest"
        Me.cboHaulierManifest.Size = New System.Drawing.Size(660, 21)
        Me.cboHaulierManifest.SupressKeys = False
        Me.cboHaulierManifest.TabIndex = 3
        '
        'cboMarketingOrganisation
        '
        Me.cboMarketingOrganisation.DisplayColumns = Nothing
        Me.cboMarketingOrganisation.DisplaySeperator = ""
        Me.cboMarketingOrganisation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarketingOrganisation.ExactMatch = True
        Me.cboMarketingOrganisation.FormattingEnabled = True
        Me.cboMarketingOrganisation.Location = New System.Drawing.Point(33, 118)
        Me.cboMarketingOrganisation.Name = "cboMarketingOrganisation"
        Me.cboMarketingOrganisation.Size = New System.Drawing.Size(319, 21)
        Me.cboMarketingOrganisation.SupressKeys = False
        Me.cboMarketingOrganisation.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(30, 101)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 13)
        Me.Label5.TabIndex = 60
        Me.Label5.Text = "Marketing Organisation"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(544, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Customer Order Ref"
        '
        'txtCustomerRef
        '
        Me.txtCustomerRef.Location = New System.Drawing.Point(547, 31)
        Me.txtCustomerRef.Name = "txtCustomerRef"
        Me.txtCustomerRef.Size = New System.Drawing.Size(117, 20)
        Me.txtCustomerRef.TabIndex = 5
        '
        'lblOrderDate
        '
        Me.lblOrderDate.AutoSize = True
        Me.lblOrderDate.Location = New System.Drawing.Point(605, 55)
        Me.lblOrderDate.Name = "lblOrderDate"
        Me.lblOrderDate.Size = New System.Drawing.Size(59, 13)
        Me.lblOrderDate.TabIndex = 9
        Me.lblOrderDate.Text = "Order Date"
        '
        'dtpOrderDate
        '
        Me.dtpOrderDate.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpOrderDate.Location = New System.Drawing.Point(547, 74)
        Me.dtpOrderDate.Name = "dtpOrderDate"
        Me.dtpOrderDate.Size = New System.Drawing.Size(117, 20)
        Me.dtpOrderDate.TabIndex = 7
        '
        'lblCustomerCombo
        '
        Me.lblCustomerCombo.AutoSize = True
        Me.lblCustomerCombo.Location = New System.Drawing.Point(30, 16)
        Me.lblCustomerCombo.Name = "lblCustomerCombo"
        Me.lblCustomerCombo.Size = New System.Drawing.Size(51, 13)
        Me.lblCustomerCombo.TabIndex = 7
        Me.lblCustomerCombo.Text = "Customer"
        '
        'cboCustomer
        '
        Me.cboCustomer.DisplayColumns = Nothing
        Me.cboCustomer.DisplaySeperator = ""
        Me.cboCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer.ExactMatch = True
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(33, 31)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(319, 21)
        Me.cboCustomer.SupressKeys = False
        Me.cboCustomer.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(417, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Status"
        '
        'cboStatus
        '
        Me.cboStatus.DisplayColumns = Nothing
        Me.cboStatus.DisplaySeperator = ""
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.ExactMatch = True
        Me.cboStatus.FormattingEnabled = True
        Me.cboStatus.Location = New System.Drawing.Point(420, 31)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(121, 21)
        Me.cboStatus.SupressKeys = False
        Me.cboStatus.TabIndex = 4
        '
        'cboDepot
        '
        Me.cboDepot.DisplayColumns = Nothing
        Me.cboDepot.DisplaySeperator = ""
        Me.cboDepot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepot.ExactMatch = True
        Me.cboDepot.FormattingEnabled = True
        Me.cboDepot.Location = New System.Drawing.Point(33, 73)
        Me.cboDepot.Name = "cboDepot"
        Me.cboDepot.Size = New System.Drawing.Size(319, 21)
        Me.cboDepot.SupressKeys = False
        Me.cboDepot.TabIndex = 1
        '
        'lblDepotCombo
        '
        Me.lblDepotCombo.AutoSize = True
        Me.lblDepotCombo.Location = New System.Drawing.Point(30, 55)
        Me.lblDepotCombo.Name = "lblDepotCombo"
        Me.lblDepotCombo.Size = New System.Drawing.Size(36, 13)
        Me.lblDepotCombo.TabIndex = 2
        Me.lblDepotCombo.Text = "Depot"
        Me.lblDepotCombo.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(465, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Required Date"
        '
        'dtpRequiredDate
        '
        Me.dtpRequiredDate.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpRequiredDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpRequiredDate.Location = New System.Drawing.Point(420, 74)
        Me.dtpRequiredDate.Name = "dtpRequiredDate"
        Me.dtpRequiredDate.Size = New System.Drawing.Size(121, 20)
        Me.dtpRequiredDate.TabIndex = 6
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(3, 51)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.Color.Wheat
        Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEdit.Image = My.Resources.Resources.Edit
        Me.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdEdit.Location = New System.Drawing.Point(318, 51)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(90, 50)
        Me.cmdEdit.TabIndex = 3
        Me.cmdEdit.Text = "EDIT LINE"
        Me.cmdEdit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'cmdNewLine
        '
        Me.cmdNewLine.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdNewLine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNewLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewLine.Image = My.Resources.Resources.Add
        Me.cmdNewLine.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdNewLine.Location = New System.Drawing.Point(222, 51)
        Me.cmdNewLine.Name = "cmdNewLine"
        Me.cmdNewLine.Size = New System.Drawing.Size(90, 50)
        Me.cmdNewLine.TabIndex = 2
        Me.cmdNewLine.Text = "NEW LINE"
        Me.cmdNewLine.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNewLine.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.Aqua
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(591, 51)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(105, 50)
        Me.cmdPrint.TabIndex = 7
        Me.cmdPrint.Text = "PRINT"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        Me.cmdPrint.Visible = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.LightPink
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Image = My.Resources.Resources.Delete
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdDelete.Location = New System.Drawing.Point(414, 51)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(98, 50)
        Me.cmdDelete.TabIndex = 4
        Me.cmdDelete.Text = "DELETE LINE"
        Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdAttachmentView
        '
        Me.cmdAttachmentView.Location = New System.Drawing.Point(22, 15)
        Me.cmdAttachmentView.Name = "cmdAttachmentView"
        Me.cmdAttachmentView.Size = New System.Drawing.Size(75, 23)
        Me.cmdAttachmentView.TabIndex = 68
        Me.cmdAttachmentView.Text = "View"
        Me.cmdAttachmentView.UseVisualStyleBackColor = True
        '
        'cmdAttachmentClear
        '
        Me.cmdAttachmentClear.Location = New System.Drawing.Point(184, 15)
        Me.cmdAttachmentClear.Name = "cmdAttachmentClear"
        Me.cmdAttachmentClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdAttachmentClear.TabIndex = 67
        Me.cmdAttachmentClear.Text = "Clear"
        Me.cmdAttachmentClear.UseVisualStyleBackColor = True
        '
        'cmdAttachmentBrowse
        '
        Me.cmdAttachmentBrowse.Location = New System.Drawing.Point(103, 15)
        Me.cmdAttachmentBrowse.Name = "cmdAttachmentBrowse"
        Me.cmdAttachmentBrowse.Size = New System.Drawing.Size(75, 23)
        Me.cmdAttachmentBrowse.TabIndex = 66
        Me.cmdAttachmentBrowse.Text = "Browse"
        Me.cmdAttachmentBrowse.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblAttachmentName)
        Me.GroupBox2.Controls.Add(Me.cmdAttachmentView)
        Me.GroupBox2.Controls.Add(Me.cmdAttachmentClear)
        Me.GroupBox2.Controls.Add(Me.cmdAttachmentBrowse)
        Me.GroupBox2.Location = New System.Drawing.Point(385, 102)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(279, 59)
        Me.GroupBox2.TabIndex = 66
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "POD Actions"
        '
        'lblAttachmentName
        '
        Me.lblAttachmentName.AutoSize = True
        Me.lblAttachmentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttachmentName.Location = New System.Drawing.Point(23, 41)
        Me.lblAttachmentName.Name = "lblAttachmentName"
        Me.lblAttachmentName.Size = New System.Drawing.Size(117, 13)
        Me.lblAttachmentName.TabIndex = 69
        Me.lblAttachmentName.Text = "{Attachment Name}"
        '
        'frmSalesOrders_Details
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(708, 608)
        Me.Controls.Add(Me.dgSalesOrders)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdNewLine)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblOrderDetails)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(724, 454)
        Me.Name = "frmSalesOrders_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Order Details  || Sales | Sales Orders | Sales Orders Details"
        CType(Me.dgSalesOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As PowerPacks.RectangleShape
    Friend WithEvents lblOrderDetails As System.Windows.Forms.Label
    Friend WithEvents dgSalesOrders As System.Windows.Forms.DataGridView
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpRequiredDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboStatus As EvtaVio.WELTERACombo
    Friend WithEvents cboDepot As EvtaVio.WELTERACombo
    Friend WithEvents lblDepotCombo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdNewLine As System.Windows.Forms.Button
    Friend WithEvents lblCustomerCombo As System.Windows.Forms.Label
    Friend WithEvents cboCustomer As EvtaVio.WELTERACombo
    Friend WithEvents lblOrderDate As System.Windows.Forms.Label
    Friend WithEvents dtpOrderDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerRef As System.Windows.Forms.TextBox
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cboMarketingOrganisation As EvtaVio.WELTERACombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboHaulierManifest As EvtaVio.WELTERACombo
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents cmdAttachmentView As Button
    Friend WithEvents cmdAttachmentClear As Button
    Friend WithEvents cmdAttachmentBrowse As Button
    Friend WithEvents lblAttachmentName As Label
End Class
