<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQA_Template_Header_Detail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQA_Template_Header_Detail))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdItems = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblCheckType = New System.Windows.Forms.Label()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.cboCheckType = New EvtaVio.WELTERACombo()
        Me.imgKeyCheckRight = New System.Windows.Forms.PictureBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtReportFooter = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.imgKeyCheckRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdItems)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(513, 114)
        Me.Panel1.TabIndex = 0
        '
        'cmdItems
        '
        Me.cmdItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdItems.BackColor = System.Drawing.Color.Wheat
        Me.cmdItems.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdItems.Image = My.Resources.Stack_Small
        Me.cmdItems.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdItems.Location = New System.Drawing.Point(368, 45)
        Me.cmdItems.Name = "cmdItems"
        Me.cmdItems.Size = New System.Drawing.Size(90, 50)
        Me.cmdItems.TabIndex = 66
        Me.cmdItems.Text = "ITEMS"
        Me.cmdItems.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdItems.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(108, 45)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 45)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(512, 39)
        Me.Panel2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(296, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Template Header Detail"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(16, 135)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(82, 13)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "Template Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(129, 132)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(221, 20)
        Me.txtName.TabIndex = 2
        '
        'lblCheckType
        '
        Me.lblCheckType.AutoSize = True
        Me.lblCheckType.Location = New System.Drawing.Point(16, 168)
        Me.lblCheckType.Name = "lblCheckType"
        Me.lblCheckType.Size = New System.Drawing.Size(65, 13)
        Me.lblCheckType.TabIndex = 3
        Me.lblCheckType.Text = "Check Type"
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(120, 229)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 5
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'cboCheckType
        '
        Me.cboCheckType.DisplayColumns = Nothing
        Me.cboCheckType.DisplaySeperator = ""
        Me.cboCheckType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCheckType.ExactMatch = True
        Me.cboCheckType.FormattingEnabled = True
        Me.cboCheckType.Location = New System.Drawing.Point(129, 165)
        Me.cboCheckType.Name = "cboCheckType"
        Me.cboCheckType.Size = New System.Drawing.Size(221, 21)
        Me.cboCheckType.SupressKeys = False
        Me.cboCheckType.TabIndex = 6
        '
        'imgKeyCheckRight
        '
        Me.imgKeyCheckRight.Image = CType(resources.GetObject("imgKeyCheckRight.Image"), System.Drawing.Image)
        Me.imgKeyCheckRight.Location = New System.Drawing.Point(350, 132)
        Me.imgKeyCheckRight.Name = "imgKeyCheckRight"
        Me.imgKeyCheckRight.Size = New System.Drawing.Size(10, 20)
        Me.imgKeyCheckRight.TabIndex = 24
        Me.imgKeyCheckRight.TabStop = False
        '
        'imgName_Left
        '
        Me.imgName_Left.Image = My.Resources.RedLight_Left
        Me.imgName_Left.Location = New System.Drawing.Point(120, 132)
        Me.imgName_Left.Name = "imgName_Left"
        Me.imgName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Left.TabIndex = 7
        Me.imgName_Left.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 200)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Report Footer"
        '
        'txtReportFooter
        '
        Me.txtReportFooter.Location = New System.Drawing.Point(129, 197)
        Me.txtReportFooter.MaxLength = 150
        Me.txtReportFooter.Name = "txtReportFooter"
        Me.txtReportFooter.Size = New System.Drawing.Size(317, 20)
        Me.txtReportFooter.TabIndex = 26
        '
        'frmQA_Template_Header_Detail
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 274)
        Me.Controls.Add(Me.txtReportFooter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.imgKeyCheckRight)
        Me.Controls.Add(Me.imgName_Left)
        Me.Controls.Add(Me.cboCheckType)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.lblCheckType)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQA_Template_Header_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "QA Template Header Detail || QA | QA Checks |  QA Template Header Detail"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.imgKeyCheckRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblCheckType As System.Windows.Forms.Label
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents cboCheckType As EvtaVio.WELTERACombo
    Friend WithEvents imgName_Left As PictureBox
    Friend WithEvents imgKeyCheckRight As PictureBox
    Friend WithEvents cmdItems As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents txtReportFooter As TextBox
End Class
