Imports System.ComponentModel
Imports DalviTra
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPeople_Allocation_Maintenance_Detail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPeople_Allocation_Maintenance_Detail))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.numLunchBreakMinutes = New System.Windows.Forms.NumericUpDown()
        Me.lblLunchBreakMinutes = New System.Windows.Forms.Label()
        Me.chkStillActive = New System.Windows.Forms.CheckBox()
        Me.pnlFinishDatetime = New System.Windows.Forms.Panel()
        Me.dtpFinishDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpFinishTime = New System.Windows.Forms.DateTimePicker()
        Me.dtpStartTime = New System.Windows.Forms.DateTimePicker()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblFinishDate = New System.Windows.Forms.Label()
        Me.cboPerson = New System.Windows.Forms.ComboBox()
        Me.lblPerson = New System.Windows.Forms.Label()
        Me.lblSite = New System.Windows.Forms.Label()
        Me.cboSite = New System.Windows.Forms.ComboBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.numLunchBreakMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFinishDatetime.SuspendLayout()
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
        Me.Panel1.Size = New System.Drawing.Size(335, 119)
        Me.Panel1.TabIndex = 5
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(335, 38)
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
        Me.lblTitle.Size = New System.Drawing.Size(296, 23)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "People Allocation Edit"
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
        'numLunchBreakMinutes
        '
        Me.numLunchBreakMinutes.Location = New System.Drawing.Point(134, 277)
        Me.numLunchBreakMinutes.Name = "numLunchBreakMinutes"
        Me.numLunchBreakMinutes.Size = New System.Drawing.Size(120, 20)
        Me.numLunchBreakMinutes.TabIndex = 80
        '
        'lblLunchBreakMinutes
        '
        Me.lblLunchBreakMinutes.AutoSize = True
        Me.lblLunchBreakMinutes.Location = New System.Drawing.Point(9, 279)
        Me.lblLunchBreakMinutes.Name = "lblLunchBreakMinutes"
        Me.lblLunchBreakMinutes.Size = New System.Drawing.Size(108, 13)
        Me.lblLunchBreakMinutes.TabIndex = 79
        Me.lblLunchBreakMinutes.Text = "Lunch Break Minutes"
        '
        'chkStillActive
        '
        Me.chkStillActive.AutoSize = True
        Me.chkStillActive.Location = New System.Drawing.Point(134, 222)
        Me.chkStillActive.Name = "chkStillActive"
        Me.chkStillActive.Size = New System.Drawing.Size(89, 17)
        Me.chkStillActive.TabIndex = 78
        Me.chkStillActive.Text = "Still Allocated"
        Me.chkStillActive.UseVisualStyleBackColor = True
        '
        'pnlFinishDatetime
        '
        Me.pnlFinishDatetime.Controls.Add(Me.dtpFinishDate)
        Me.pnlFinishDatetime.Controls.Add(Me.dtpFinishTime)
        Me.pnlFinishDatetime.Location = New System.Drawing.Point(134, 242)
        Me.pnlFinishDatetime.Name = "pnlFinishDatetime"
        Me.pnlFinishDatetime.Size = New System.Drawing.Size(196, 28)
        Me.pnlFinishDatetime.TabIndex = 77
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
        'dtpStartTime
        '
        Me.dtpStartTime.CustomFormat = ""
        Me.dtpStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpStartTime.Location = New System.Drawing.Point(231, 192)
        Me.dtpStartTime.Name = "dtpStartTime"
        Me.dtpStartTime.ShowUpDown = True
        Me.dtpStartTime.Size = New System.Drawing.Size(95, 20)
        Me.dtpStartTime.TabIndex = 76
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(9, 198)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(55, 13)
        Me.lblStartDate.TabIndex = 74
        Me.lblStartDate.Text = "Start Date"
        '
        'dtpStartDate
        '
        Me.dtpStartDate.CustomFormat = ""
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartDate.Location = New System.Drawing.Point(134, 192)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(101, 20)
        Me.dtpStartDate.TabIndex = 73
        '
        'lblFinishDate
        '
        Me.lblFinishDate.AutoSize = True
        Me.lblFinishDate.Location = New System.Drawing.Point(9, 251)
        Me.lblFinishDate.Name = "lblFinishDate"
        Me.lblFinishDate.Size = New System.Drawing.Size(60, 13)
        Me.lblFinishDate.TabIndex = 75
        Me.lblFinishDate.Text = "Finish Date"
        '
        'cboPerson
        '
        Me.cboPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPerson.FormattingEnabled = True
        Me.cboPerson.Location = New System.Drawing.Point(133, 133)
        Me.cboPerson.Name = "cboPerson"
        Me.cboPerson.Size = New System.Drawing.Size(192, 21)
        Me.cboPerson.TabIndex = 72
        '
        'lblPerson
        '
        Me.lblPerson.AutoSize = True
        Me.lblPerson.Location = New System.Drawing.Point(8, 136)
        Me.lblPerson.Name = "lblPerson"
        Me.lblPerson.Size = New System.Drawing.Size(40, 13)
        Me.lblPerson.TabIndex = 69
        Me.lblPerson.Text = "Person"
        '
        'lblSite
        '
        Me.lblSite.AutoSize = True
        Me.lblSite.Location = New System.Drawing.Point(8, 166)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(25, 13)
        Me.lblSite.TabIndex = 81
        Me.lblSite.Text = "Site"
        '
        'cboSite
        '
        Me.cboSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSite.FormattingEnabled = True
        Me.cboSite.Location = New System.Drawing.Point(133, 163)
        Me.cboSite.Name = "cboSite"
        Me.cboSite.Size = New System.Drawing.Size(192, 21)
        Me.cboSite.TabIndex = 82
        '
        'frmPeople_Allocation_Maintenance_Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(335, 311)
        Me.Controls.Add(Me.cboSite)
        Me.Controls.Add(Me.lblSite)
        Me.Controls.Add(Me.numLunchBreakMinutes)
        Me.Controls.Add(Me.lblLunchBreakMinutes)
        Me.Controls.Add(Me.chkStillActive)
        Me.Controls.Add(Me.pnlFinishDatetime)
        Me.Controls.Add(Me.dtpStartTime)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.dtpStartDate)
        Me.Controls.Add(Me.lblFinishDate)
        Me.Controls.Add(Me.cboPerson)
        Me.Controls.Add(Me.lblPerson)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(351, 350)
        Me.MinimumSize = New System.Drawing.Size(351, 350)
        Me.Name = "frmPeople_Allocation_Maintenance_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "People Allocation Maintenance Detail || HR | People Allocation Maintenance"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.numLunchBreakMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFinishDatetime.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents Panel2 As Windows.Forms.Panel
    Friend WithEvents lblTitle As Windows.Forms.Label
    Friend WithEvents cmdCancel As Windows.Forms.Button
    Friend WithEvents cmdSave As Windows.Forms.Button
    Friend WithEvents numLunchBreakMinutes As Windows.Forms.NumericUpDown
    Friend WithEvents lblLunchBreakMinutes As Windows.Forms.Label
    Friend WithEvents chkStillActive As Windows.Forms.CheckBox
    Friend WithEvents pnlFinishDatetime As Windows.Forms.Panel
    Friend WithEvents dtpFinishDate As Windows.Forms.DateTimePicker
    Friend WithEvents dtpFinishTime As Windows.Forms.DateTimePicker
    Friend WithEvents dtpStartTime As Windows.Forms.DateTimePicker
    Friend WithEvents lblStartDate As Windows.Forms.Label
    Friend WithEvents dtpStartDate As Windows.Forms.DateTimePicker
    Friend WithEvents lblFinishDate As Windows.Forms.Label
    Friend WithEvents cboPerson As Windows.Forms.ComboBox
    Friend WithEvents lblPerson As Windows.Forms.Label
    Friend WithEvents lblSite As Windows.Forms.Label
    Friend WithEvents cboSite As Windows.Forms.ComboBox
End Class
