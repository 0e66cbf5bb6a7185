<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProduction_Line_Allocation_Maintenance_Detail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProduction_Line_Allocation_Maintenance_Detail))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblPerson = New System.Windows.Forms.Label()
        Me.lblProductionLine = New System.Windows.Forms.Label()
        Me.cboProductionLine = New System.Windows.Forms.ComboBox()
        Me.cboPerson = New System.Windows.Forms.ComboBox()
        Me.dtpFinishDate = New System.Windows.Forms.DateTimePicker()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpFinishTime = New System.Windows.Forms.DateTimePicker()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpStartTime = New System.Windows.Forms.DateTimePicker()
        Me.pnlFinishDatetime = New System.Windows.Forms.Panel()
        Me.chkStillActive = New System.Windows.Forms.CheckBox()
        Me.lblLunchBreakMinutes = New System.Windows.Forms.Label()
        Me.numLunchBreakMinutes = New System.Windows.Forms.NumericUpDown()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlFinishDatetime.SuspendLayout()
        CType(Me.numLunchBreakMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.Panel1.Size = New System.Drawing.Size(368, 119)
        Me.Panel1.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(368, 38)
        Me.Panel2.TabIndex = 2
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(8, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(361, 23)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "Production Line Person Edit"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(107, 53)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(11, 53)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'lblPerson
        '
        Me.lblPerson.AutoSize = True
        Me.lblPerson.Location = New System.Drawing.Point(12, 140)
        Me.lblPerson.Name = "lblPerson"
        Me.lblPerson.Size = New System.Drawing.Size(40, 13)
        Me.lblPerson.TabIndex = 5
        Me.lblPerson.Text = "Person"
        '
        'lblProductionLine
        '
        Me.lblProductionLine.AutoSize = True
        Me.lblProductionLine.Location = New System.Drawing.Point(12, 183)
        Me.lblProductionLine.Name = "lblProductionLine"
        Me.lblProductionLine.Size = New System.Drawing.Size(81, 13)
        Me.lblProductionLine.TabIndex = 7
        Me.lblProductionLine.Text = "Production Line"
        '
        'cboProductionLine
        '
        Me.cboProductionLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductionLine.FormattingEnabled = True
        Me.cboProductionLine.Location = New System.Drawing.Point(137, 180)
        Me.cboProductionLine.Name = "cboProductionLine"
        Me.cboProductionLine.Size = New System.Drawing.Size(192, 21)
        Me.cboProductionLine.TabIndex = 17
        '
        'cboPerson
        '
        Me.cboPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPerson.FormattingEnabled = True
        Me.cboPerson.Location = New System.Drawing.Point(137, 137)
        Me.cboPerson.Name = "cboPerson"
        Me.cboPerson.Size = New System.Drawing.Size(192, 21)
        Me.cboPerson.TabIndex = 19
        '
        'dtpFinishDate
        '
        Me.dtpFinishDate.CustomFormat = ""
        Me.dtpFinishDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFinishDate.Location = New System.Drawing.Point(0, 3)
        Me.dtpFinishDate.Name = "dtpFinishDate"
        Me.dtpFinishDate.Size = New System.Drawing.Size(101, 20)
        Me.dtpFinishDate.TabIndex = 62
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(12, 290)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(60, 13)
        Me.lblDate.TabIndex = 63
        Me.lblDate.Text = "Finish Date"
        '
        'dtpFinishTime
        '
        Me.dtpFinishTime.CustomFormat = ""
        Me.dtpFinishTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpFinishTime.Location = New System.Drawing.Point(97, 3)
        Me.dtpFinishTime.Name = "dtpFinishTime"
        Me.dtpFinishTime.ShowUpDown = True
        Me.dtpFinishTime.Size = New System.Drawing.Size(95, 20)
        Me.dtpFinishTime.TabIndex = 64
        '
        'dtpStartDate
        '
        Me.dtpStartDate.CustomFormat = ""
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartDate.Location = New System.Drawing.Point(137, 226)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(101, 20)
        Me.dtpStartDate.TabIndex = 62
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 232)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 63
        Me.Label1.Text = "Start Date"
        '
        'dtpStartTime
        '
        Me.dtpStartTime.CustomFormat = ""
        Me.dtpStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpStartTime.Location = New System.Drawing.Point(234, 226)
        Me.dtpStartTime.Name = "dtpStartTime"
        Me.dtpStartTime.ShowUpDown = True
        Me.dtpStartTime.Size = New System.Drawing.Size(95, 20)
        Me.dtpStartTime.TabIndex = 64
        '
        'pnlFinishDatetime
        '
        Me.pnlFinishDatetime.Controls.Add(Me.dtpFinishDate)
        Me.pnlFinishDatetime.Controls.Add(Me.dtpFinishTime)
        Me.pnlFinishDatetime.Location = New System.Drawing.Point(137, 281)
        Me.pnlFinishDatetime.Name = "pnlFinishDatetime"
        Me.pnlFinishDatetime.Size = New System.Drawing.Size(196, 28)
        Me.pnlFinishDatetime.TabIndex = 65
        '
        'chkStillActive
        '
        Me.chkStillActive.AutoSize = True
        Me.chkStillActive.Location = New System.Drawing.Point(137, 261)
        Me.chkStillActive.Name = "chkStillActive"
        Me.chkStillActive.Size = New System.Drawing.Size(89, 17)
        Me.chkStillActive.TabIndex = 66
        Me.chkStillActive.Text = "Still Allocated"
        Me.chkStillActive.UseVisualStyleBackColor = True
        '
        'lblLunchBreakMinutes
        '
        Me.lblLunchBreakMinutes.AutoSize = True
        Me.lblLunchBreakMinutes.Location = New System.Drawing.Point(12, 323)
        Me.lblLunchBreakMinutes.Name = "lblLunchBreakMinutes"
        Me.lblLunchBreakMinutes.Size = New System.Drawing.Size(108, 13)
        Me.lblLunchBreakMinutes.TabIndex = 67
        Me.lblLunchBreakMinutes.Text = "Lunch Break Minutes"
        '
        'numLunchBreakMinutes
        '
        Me.numLunchBreakMinutes.Location = New System.Drawing.Point(137, 321)
        Me.numLunchBreakMinutes.Name = "numLunchBreakMinutes"
        Me.numLunchBreakMinutes.Size = New System.Drawing.Size(120, 20)
        Me.numLunchBreakMinutes.TabIndex = 68
        '
        'frmProduction_Line_Allocation_Maintenance_Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(368, 345)
        Me.Controls.Add(Me.numLunchBreakMinutes)
        Me.Controls.Add(Me.lblLunchBreakMinutes)
        Me.Controls.Add(Me.chkStillActive)
        Me.Controls.Add(Me.pnlFinishDatetime)
        Me.Controls.Add(Me.dtpStartTime)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpStartDate)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.cboPerson)
        Me.Controls.Add(Me.cboProductionLine)
        Me.Controls.Add(Me.lblProductionLine)
        Me.Controls.Add(Me.lblPerson)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(384, 384)
        Me.MinimumSize = New System.Drawing.Size(384, 384)
        Me.Name = "frmProduction_Line_Allocation_Maintenance_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Production Line Allocation Maintenance Detail || HR | People Allocation Mainten" &
    "ance"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlFinishDatetime.ResumeLayout(False)
        CType(Me.numLunchBreakMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblPerson As System.Windows.Forms.Label
    Friend WithEvents lblProductionLine As System.Windows.Forms.Label
    Friend WithEvents cboProductionLine As System.Windows.Forms.ComboBox
    Friend WithEvents cboPerson As System.Windows.Forms.ComboBox
    Friend WithEvents dtpFinishDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpFinishTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpStartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlFinishDatetime As System.Windows.Forms.Panel
    Friend WithEvents chkStillActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblLunchBreakMinutes As Label
    Friend WithEvents numLunchBreakMinutes As NumericUpDown
End Class
