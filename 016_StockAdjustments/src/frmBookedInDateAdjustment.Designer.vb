<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBookedInDateAdjustment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBookedInDateAdjustment))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.grpContent = New System.Windows.Forms.GroupBox()
        Me.dtpBookedInDateTime = New System.Windows.Forms.DateTimePicker()
        Me.dtpBookedInDateDate = New System.Windows.Forms.DateTimePicker()
        Me.lblBookedInDate = New System.Windows.Forms.Label()
        Me.cmdPalletSearch = New System.Windows.Forms.Button()
        Me.txtPalletNumber = New System.Windows.Forms.TextBox()
        Me.lblPalletNumber = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grpContent.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(328, 119)
        Me.Panel1.TabIndex = 6
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.Enabled = False
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 53)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(328, 38)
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
        Me.lblTitle.Size = New System.Drawing.Size(309, 23)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "BOOKED IN DATE OVERRIDE"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(108, 53)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'grpContent
        '
        Me.grpContent.Controls.Add(Me.dtpBookedInDateTime)
        Me.grpContent.Controls.Add(Me.dtpBookedInDateDate)
        Me.grpContent.Controls.Add(Me.lblBookedInDate)
        Me.grpContent.Controls.Add(Me.cmdPalletSearch)
        Me.grpContent.Controls.Add(Me.txtPalletNumber)
        Me.grpContent.Controls.Add(Me.lblPalletNumber)
        Me.grpContent.Location = New System.Drawing.Point(12, 125)
        Me.grpContent.Name = "grpContent"
        Me.grpContent.Size = New System.Drawing.Size(304, 106)
        Me.grpContent.TabIndex = 7
        Me.grpContent.TabStop = False
        '
        'dtpBookedInDateTime
        '
        Me.dtpBookedInDateTime.Enabled = False
        Me.dtpBookedInDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpBookedInDateTime.Location = New System.Drawing.Point(181, 61)
        Me.dtpBookedInDateTime.Name = "dtpBookedInDateTime"
        Me.dtpBookedInDateTime.ShowUpDown = True
        Me.dtpBookedInDateTime.Size = New System.Drawing.Size(75, 20)
        Me.dtpBookedInDateTime.TabIndex = 8
        '
        'dtpBookedInDateDate
        '
        Me.dtpBookedInDateDate.Enabled = False
        Me.dtpBookedInDateDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBookedInDateDate.Location = New System.Drawing.Point(98, 61)
        Me.dtpBookedInDateDate.Name = "dtpBookedInDateDate"
        Me.dtpBookedInDateDate.Size = New System.Drawing.Size(83, 20)
        Me.dtpBookedInDateDate.TabIndex = 7
        '
        'lblBookedInDate
        '
        Me.lblBookedInDate.AutoSize = True
        Me.lblBookedInDate.Location = New System.Drawing.Point(10, 65)
        Me.lblBookedInDate.Name = "lblBookedInDate"
        Me.lblBookedInDate.Size = New System.Drawing.Size(82, 13)
        Me.lblBookedInDate.TabIndex = 6
        Me.lblBookedInDate.Text = "Booked In Date"
        '
        'cmdPalletSearch
        '
        Me.cmdPalletSearch.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdPalletSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPalletSearch.Image = My.Resources.Resources.Search
        Me.cmdPalletSearch.Location = New System.Drawing.Point(262, 25)
        Me.cmdPalletSearch.Name = "cmdPalletSearch"
        Me.cmdPalletSearch.Size = New System.Drawing.Size(30, 20)
        Me.cmdPalletSearch.TabIndex = 5
        Me.cmdPalletSearch.UseVisualStyleBackColor = False
        '
        'txtPalletNumber
        '
        Me.txtPalletNumber.Location = New System.Drawing.Point(98, 25)
        Me.txtPalletNumber.Name = "txtPalletNumber"
        Me.txtPalletNumber.Size = New System.Drawing.Size(158, 20)
        Me.txtPalletNumber.TabIndex = 4
        '
        'lblPalletNumber
        '
        Me.lblPalletNumber.AutoSize = True
        Me.lblPalletNumber.Location = New System.Drawing.Point(10, 28)
        Me.lblPalletNumber.Name = "lblPalletNumber"
        Me.lblPalletNumber.Size = New System.Drawing.Size(73, 13)
        Me.lblPalletNumber.TabIndex = 3
        Me.lblPalletNumber.Text = "Pallet Number"
        '
        'frmBookedInDateAdjustment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(328, 239)
        Me.Controls.Add(Me.grpContent)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(344, 278)
        Me.Name = "frmBookedInDateAdjustment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Booked In Date Adjustment || Stock | Stock Adjustments | Booked In Date Adjustmen" &
    "t"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.grpContent.ResumeLayout(False)
        Me.grpContent.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents cmdSave As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents grpContent As GroupBox
    Friend WithEvents dtpBookedInDateTime As DateTimePicker
    Friend WithEvents dtpBookedInDateDate As DateTimePicker
    Friend WithEvents lblBookedInDate As Label
    Friend WithEvents cmdPalletSearch As Button
    Friend WithEvents txtPalletNumber As TextBox
    Friend WithEvents lblPalletNumber As Label
End Class
