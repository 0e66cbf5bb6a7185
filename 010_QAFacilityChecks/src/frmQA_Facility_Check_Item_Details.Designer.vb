<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQA_Facility_Check_Item_Details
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQA_Facility_Check_Item_Details))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblFacilityCheck = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.dgFacilityCheckItemChecks = New System.Windows.Forms.DataGridView()
        Me.imgImageCheck = New System.Windows.Forms.PictureBox()
        Me.grpImageCheck = New System.Windows.Forms.GroupBox()
        Me.pnlImageHolder = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtImageComments = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlImageGuide = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgFacilityCheckItemChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgImageCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpImageCheck.SuspendLayout()
        Me.pnlImageHolder.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlImageGuide.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.pnlImageGuide)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(912, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(109, 56)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "CLOSE"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblFacilityCheck)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(912, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblFacilityCheck
        '
        Me.lblFacilityCheck.AutoSize = True
        Me.lblFacilityCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblFacilityCheck.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFacilityCheck.ForeColor = System.Drawing.Color.White
        Me.lblFacilityCheck.Location = New System.Drawing.Point(12, 9)
        Me.lblFacilityCheck.Name = "lblFacilityCheck"
        Me.lblFacilityCheck.Size = New System.Drawing.Size(36, 23)
        Me.lblFacilityCheck.TabIndex = 39
        Me.lblFacilityCheck.Text = "{}"
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(13, 56)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'dgFacilityCheckItemChecks
        '
        Me.dgFacilityCheckItemChecks.AllowUserToAddRows = False
        Me.dgFacilityCheckItemChecks.AllowUserToDeleteRows = False
        Me.dgFacilityCheckItemChecks.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Azure
        Me.dgFacilityCheckItemChecks.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.dgFacilityCheckItemChecks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgFacilityCheckItemChecks.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgFacilityCheckItemChecks.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgFacilityCheckItemChecks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgFacilityCheckItemChecks.Location = New System.Drawing.Point(3, 132)
        Me.dgFacilityCheckItemChecks.MultiSelect = False
        Me.dgFacilityCheckItemChecks.Name = "dgFacilityCheckItemChecks"
        Me.dgFacilityCheckItemChecks.RowHeadersVisible = False
        Me.dgFacilityCheckItemChecks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgFacilityCheckItemChecks.Size = New System.Drawing.Size(907, 269)
        Me.dgFacilityCheckItemChecks.TabIndex = 38
        '
        'imgImageCheck
        '
        Me.imgImageCheck.Location = New System.Drawing.Point(3, 6)
        Me.imgImageCheck.Name = "imgImageCheck"
        Me.imgImageCheck.Size = New System.Drawing.Size(352, 201)
        Me.imgImageCheck.TabIndex = 39
        Me.imgImageCheck.TabStop = False
        Me.imgImageCheck.Visible = False
        '
        'grpImageCheck
        '
        Me.grpImageCheck.AutoSize = True
        Me.grpImageCheck.Controls.Add(Me.pnlImageHolder)
        Me.grpImageCheck.Controls.Add(Me.Panel3)
        Me.grpImageCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpImageCheck.Location = New System.Drawing.Point(0, 126)
        Me.grpImageCheck.Name = "grpImageCheck"
        Me.grpImageCheck.Size = New System.Drawing.Size(912, 276)
        Me.grpImageCheck.TabIndex = 40
        Me.grpImageCheck.TabStop = False
        Me.grpImageCheck.Visible = False
        '
        'pnlImageHolder
        '
        Me.pnlImageHolder.Controls.Add(Me.imgImageCheck)
        Me.pnlImageHolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlImageHolder.Location = New System.Drawing.Point(3, 57)
        Me.pnlImageHolder.Name = "pnlImageHolder"
        Me.pnlImageHolder.Size = New System.Drawing.Size(906, 216)
        Me.pnlImageHolder.TabIndex = 41
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txtImageComments)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 16)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(906, 41)
        Me.Panel3.TabIndex = 40
        '
        'txtImageComments
        '
        Me.txtImageComments.Location = New System.Drawing.Point(69, 11)
        Me.txtImageComments.Name = "txtImageComments"
        Me.txtImageComments.Size = New System.Drawing.Size(828, 20)
        Me.txtImageComments.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Comments"
        '
        'pnlImageGuide
        '
        Me.pnlImageGuide.Controls.Add(Me.Label4)
        Me.pnlImageGuide.Controls.Add(Me.Label3)
        Me.pnlImageGuide.Controls.Add(Me.Label2)
        Me.pnlImageGuide.Location = New System.Drawing.Point(205, 56)
        Me.pnlImageGuide.Name = "pnlImageGuide"
        Me.pnlImageGuide.Size = New System.Drawing.Size(117, 56)
        Me.pnlImageGuide.TabIndex = 40
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Left click to draw"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(3, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Right click to move"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(3, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Scroll wheel to zoom"
        '
        'frmQA_Facility_Check_Item_Details
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(912, 402)
        Me.Controls.Add(Me.grpImageCheck)
        Me.Controls.Add(Me.dgFacilityCheckItemChecks)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(928, 441)
        Me.Name = "frmQA_Facility_Check_Item_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Facility Item Checks || QA | QA Facility Checks | QA Facility Check Item Detail"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgFacilityCheckItemChecks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgImageCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpImageCheck.ResumeLayout(False)
        Me.pnlImageHolder.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlImageGuide.ResumeLayout(False)
        Me.pnlImageGuide.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents dgFacilityCheckItemChecks As DataGridView
    Friend WithEvents lblFacilityCheck As Label
    Friend WithEvents imgImageCheck As PictureBox
    Friend WithEvents grpImageCheck As GroupBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents txtImageComments As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents pnlImageHolder As Panel
    Friend WithEvents pnlImageGuide As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
End Class
