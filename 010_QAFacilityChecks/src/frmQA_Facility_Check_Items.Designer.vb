<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQA_Facility_Check_Items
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQA_Facility_Check_Items))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblFacilityChecksItems = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.dgFacilityCheckItems = New System.Windows.Forms.DataGridView()
        Me.imgSignatureBox = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.imgSupervisorSignatureBox = New System.Windows.Forms.PictureBox()
        Me.cmdClearSig1 = New System.Windows.Forms.Button()
        Me.cmdClearSig2 = New System.Windows.Forms.Button()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgFacilityCheckItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSignatureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSupervisorSignatureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.chkAutoPrint)
        Me.Panel1.Controls.Add(Me.cmdPrint)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(750, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.Aqua
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(610, 57)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(90, 50)
        Me.cmdPrint.TabIndex = 60
        Me.cmdPrint.Text = "PRINT"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(12, 57)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(130, 50)
        Me.cmdCancel.TabIndex = 57
        Me.cmdCancel.Text = "CLOSE and SAVE"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.lblFacilityChecksItems)
        Me.Panel2.Controls.Add(Me.txtSearch)
        Me.Panel2.Controls.Add(Me.cmdSearch)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(750, 38)
        Me.Panel2.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(329, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Search"
        '
        'lblFacilityChecksItems
        '
        Me.lblFacilityChecksItems.AutoSize = True
        Me.lblFacilityChecksItems.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblFacilityChecksItems.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFacilityChecksItems.ForeColor = System.Drawing.Color.White
        Me.lblFacilityChecksItems.Location = New System.Drawing.Point(3, 9)
        Me.lblFacilityChecksItems.Name = "lblFacilityChecksItems"
        Me.lblFacilityChecksItems.Size = New System.Drawing.Size(270, 23)
        Me.lblFacilityChecksItems.TabIndex = 29
        Me.lblFacilityChecksItems.Text = "FACILITY CHECK ITEMS"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(382, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 34
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(688, 11)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 35
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'dgFacilityCheckItems
        '
        Me.dgFacilityCheckItems.AllowUserToAddRows = False
        Me.dgFacilityCheckItems.AllowUserToDeleteRows = False
        Me.dgFacilityCheckItems.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Azure
        Me.dgFacilityCheckItems.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgFacilityCheckItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgFacilityCheckItems.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgFacilityCheckItems.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgFacilityCheckItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgFacilityCheckItems.Location = New System.Drawing.Point(6, 132)
        Me.dgFacilityCheckItems.MultiSelect = False
        Me.dgFacilityCheckItems.Name = "dgFacilityCheckItems"
        Me.dgFacilityCheckItems.ReadOnly = True
        Me.dgFacilityCheckItems.RowHeadersVisible = False
        Me.dgFacilityCheckItems.RowTemplate.Height = 50
        Me.dgFacilityCheckItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgFacilityCheckItems.Size = New System.Drawing.Size(702, 205)
        Me.dgFacilityCheckItems.TabIndex = 37
        '
        'imgSignatureBox
        '
        Me.imgSignatureBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.imgSignatureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgSignatureBox.Location = New System.Drawing.Point(7, 356)
        Me.imgSignatureBox.Name = "imgSignatureBox"
        Me.imgSignatureBox.Size = New System.Drawing.Size(200, 100)
        Me.imgSignatureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgSignatureBox.TabIndex = 40
        Me.imgSignatureBox.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 340)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Signature:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(281, 340)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Supervisor Signature:"
        Me.Label3.Visible = False
        '
        'imgSupervisorSignatureBox
        '
        Me.imgSupervisorSignatureBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.imgSupervisorSignatureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgSupervisorSignatureBox.Location = New System.Drawing.Point(284, 356)
        Me.imgSupervisorSignatureBox.Name = "imgSupervisorSignatureBox"
        Me.imgSupervisorSignatureBox.Size = New System.Drawing.Size(200, 100)
        Me.imgSupervisorSignatureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgSupervisorSignatureBox.TabIndex = 43
        Me.imgSupervisorSignatureBox.TabStop = False
        Me.imgSupervisorSignatureBox.Visible = False
        '
        'cmdClearSig1
        '
        Me.cmdClearSig1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClearSig1.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdClearSig1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClearSig1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearSig1.Image = My.Resources.Resources.delete_cross
        Me.cmdClearSig1.Location = New System.Drawing.Point(213, 431)
        Me.cmdClearSig1.Name = "cmdClearSig1"
        Me.cmdClearSig1.Size = New System.Drawing.Size(25, 25)
        Me.cmdClearSig1.TabIndex = 55
        Me.cmdClearSig1.Tag = "imgSignatureBox"
        Me.cmdClearSig1.UseVisualStyleBackColor = False
        '
        'cmdClearSig2
        '
        Me.cmdClearSig2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClearSig2.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdClearSig2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClearSig2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearSig2.Image = My.Resources.Resources.delete_cross
        Me.cmdClearSig2.Location = New System.Drawing.Point(490, 431)
        Me.cmdClearSig2.Name = "cmdClearSig2"
        Me.cmdClearSig2.Size = New System.Drawing.Size(25, 25)
        Me.cmdClearSig2.TabIndex = 56
        Me.cmdClearSig2.Tag = "imgSupervisorSignatureBox"
        Me.cmdClearSig2.UseVisualStyleBackColor = False
        Me.cmdClearSig2.Visible = False
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.Checked = True
        Me.chkAutoPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoPrint.ForeColor = System.Drawing.Color.White
        Me.chkAutoPrint.Location = New System.Drawing.Point(511, 88)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(72, 17)
        Me.chkAutoPrint.TabIndex = 61
        Me.chkAutoPrint.Text = "Auto Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'frmQA_Facility_Check_Items
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(712, 464)
        Me.Controls.Add(Me.cmdClearSig2)
        Me.Controls.Add(Me.cmdClearSig1)
        Me.Controls.Add(Me.imgSupervisorSignatureBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.imgSignatureBox)
        Me.Controls.Add(Me.dgFacilityCheckItems)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(728, 424)
        Me.Name = "frmQA_Facility_Check_Items"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Facility Check Items || QA | QA Facility Checks | QA Facility Check Items"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgFacilityCheckItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSignatureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSupervisorSignatureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblFacilityChecksItems As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents cmdSearch As Button
    Friend WithEvents dgFacilityCheckItems As DataGridView
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdPrint As Button
    Friend WithEvents imgSignatureBox As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents imgSupervisorSignatureBox As PictureBox
    Friend WithEvents cmdClearSig1 As Button
    Friend WithEvents cmdClearSig2 As Button
    Friend WithEvents chkAutoPrint As CheckBox
End Class
