<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIndirect_Tasks_Detail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIndirect_Tasks_Detail))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.grpIndirect_Task_Details = New System.Windows.Forms.GroupBox()
        Me.txtExport_Labour_ID = New System.Windows.Forms.TextBox()
        Me.chkIncludeInCostings = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtAccountingCode = New System.Windows.Forms.TextBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.lblEnabled = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblAccountingCode = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout
        Me.Panel2.SuspendLayout
        Me.grpIndirect_Task_Details.SuspendLayout
        Me.SuspendLayout
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(347, 119)
        Me.Panel1.TabIndex = 6
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(347, 38)
        Me.Panel2.TabIndex = 2
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = true
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(8, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(270, 23)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "INDIRECT TASK DETAIL"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"),System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(107, 53)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = false
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"),System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(11, 53)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = false
        '
        'grpIndirect_Task_Details
        '
        Me.grpIndirect_Task_Details.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.grpIndirect_Task_Details.Controls.Add(Me.txtExport_Labour_ID)
        Me.grpIndirect_Task_Details.Controls.Add(Me.chkIncludeInCostings)
        Me.grpIndirect_Task_Details.Controls.Add(Me.Label1)
        Me.grpIndirect_Task_Details.Controls.Add(Me.txtName)
        Me.grpIndirect_Task_Details.Controls.Add(Me.txtAccountingCode)
        Me.grpIndirect_Task_Details.Controls.Add(Me.chkEnabled)
        Me.grpIndirect_Task_Details.Controls.Add(Me.lblEnabled)
        Me.grpIndirect_Task_Details.Controls.Add(Me.Label2)
        Me.grpIndirect_Task_Details.Controls.Add(Me.lblAccountingCode)
        Me.grpIndirect_Task_Details.Controls.Add(Me.lblName)
        Me.grpIndirect_Task_Details.Location = New System.Drawing.Point(12, 125)
        Me.grpIndirect_Task_Details.Name = "grpIndirect_Task_Details"
        Me.grpIndirect_Task_Details.Size = New System.Drawing.Size(323, 182)
        Me.grpIndirect_Task_Details.TabIndex = 7
        Me.grpIndirect_Task_Details.TabStop = false
        '
        'txtExport_Labour_ID
        '
        Me.txtExport_Labour_ID.Location = New System.Drawing.Point(114, 123)
        Me.txtExport_Labour_ID.MaxLength = 20
        Me.txtExport_Labour_ID.Name = "txtExport_Labour_ID"
        Me.txtExport_Labour_ID.Size = New System.Drawing.Size(190, 20)
        Me.txtExport_Labour_ID.TabIndex = 14
        '
        'chkIncludeInCostings
        '
        Me.chkIncludeInCostings.AutoSize = true
        Me.chkIncludeInCostings.Checked = true
        Me.chkIncludeInCostings.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeInCostings.Location = New System.Drawing.Point(114, 159)
        Me.chkIncludeInCostings.Name = "chkIncludeInCostings"
        Me.chkIncludeInCostings.Size = New System.Drawing.Size(15, 14)
        Me.chkIncludeInCostings.TabIndex = 13
        Me.chkIncludeInCostings.UseVisualStyleBackColor = true
        Me.chkIncludeInCostings.Visible = false
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(6, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Include In Costings"
        Me.Label1.Visible = false
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(114, 24)
        Me.txtName.MaxLength = 200
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(190, 20)
        Me.txtName.TabIndex = 11
        '
        'txtAccountingCode
        '
        Me.txtAccountingCode.Location = New System.Drawing.Point(114, 63)
        Me.txtAccountingCode.MaxLength = 200
        Me.txtAccountingCode.Name = "txtAccountingCode"
        Me.txtAccountingCode.Size = New System.Drawing.Size(190, 20)
        Me.txtAccountingCode.TabIndex = 10
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = true
        Me.chkEnabled.Checked = true
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(114, 96)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(15, 14)
        Me.chkEnabled.TabIndex = 9
        Me.chkEnabled.UseVisualStyleBackColor = true
        '
        'lblEnabled
        '
        Me.lblEnabled.AutoSize = true
        Me.lblEnabled.Location = New System.Drawing.Point(6, 97)
        Me.lblEnabled.Name = "lblEnabled"
        Me.lblEnabled.Size = New System.Drawing.Size(46, 13)
        Me.lblEnabled.TabIndex = 8
        Me.lblEnabled.Text = "Enabled"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(6, 126)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Labour Export ID"
        '
        'lblAccountingCode
        '
        Me.lblAccountingCode.AutoSize = true
        Me.lblAccountingCode.Location = New System.Drawing.Point(6, 66)
        Me.lblAccountingCode.Name = "lblAccountingCode"
        Me.lblAccountingCode.Size = New System.Drawing.Size(89, 13)
        Me.lblAccountingCode.TabIndex = 4
        Me.lblAccountingCode.Text = "Accounting Code"
        '
        'lblName
        '
        Me.lblName.AutoSize = true
        Me.lblName.Location = New System.Drawing.Point(6, 27)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(35, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name"
        '
        'frmIndirect_Tasks_Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(347, 319)
        Me.Controls.Add(Me.grpIndirect_Task_Details)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MaximumSize = New System.Drawing.Size(410, 378)
        Me.MinimumSize = New System.Drawing.Size(363, 333)
        Me.Name = "frmIndirect_Tasks_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Indirect Tasks Detail || Labour | Indirect Tasks"
        Me.Panel1.ResumeLayout(false)
        Me.Panel2.ResumeLayout(false)
        Me.Panel2.PerformLayout
        Me.grpIndirect_Task_Details.ResumeLayout(false)
        Me.grpIndirect_Task_Details.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents grpIndirect_Task_Details As System.Windows.Forms.GroupBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtAccountingCode As System.Windows.Forms.TextBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblEnabled As System.Windows.Forms.Label
    Friend WithEvents lblAccountingCode As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents chkIncludeInCostings As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtExport_Labour_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
