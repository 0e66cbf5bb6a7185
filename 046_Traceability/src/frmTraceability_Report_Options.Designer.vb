<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTraceability_Report_Options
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTraceability_Report_Options))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkQAReports = New System.Windows.Forms.CheckBox()
        Me.chkSelfLife = New System.Windows.Forms.CheckBox()
        Me.chkPackagingReport = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkSourcePalletTraceabilityReports = New System.Windows.Forms.CheckBox()
        Me.chkPositiveRelease = New System.Windows.Forms.CheckBox()
        Me.chkConsignmentReceipt = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdPrint)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(289, 119)
        Me.Panel1.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(289, 38)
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
        Me.lblTitle.Size = New System.Drawing.Size(192, 23)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "REPORT OPTIONS"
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
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(11, 53)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(90, 50)
        Me.cmdPrint.TabIndex = 11
        Me.cmdPrint.Text = "PRINT"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 126)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(289, 39)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "The selected traceability report has now printed. If required, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "please select accompany" & _
    "ing reports to print using the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "checkboxes below."
        '
        'chkQAReports
        '
        Me.chkQAReports.AutoSize = True
        Me.chkQAReports.Location = New System.Drawing.Point(36, 20)
        Me.chkQAReports.Name = "chkQAReports"
        Me.chkQAReports.Size = New System.Drawing.Size(81, 17)
        Me.chkQAReports.TabIndex = 0
        Me.chkQAReports.Text = "QA Reports"
        Me.chkQAReports.UseVisualStyleBackColor = True
        '
        'chkSelfLife
        '
        Me.chkSelfLife.AutoSize = True
        Me.chkSelfLife.Location = New System.Drawing.Point(36, 43)
        Me.chkSelfLife.Name = "chkSelfLife"
        Me.chkSelfLife.Size = New System.Drawing.Size(110, 17)
        Me.chkSelfLife.TabIndex = 1
        Me.chkSelfLife.Text = "Shelf Life Reports"
        Me.chkSelfLife.UseVisualStyleBackColor = True
        '
        'chkPackagingReport
        '
        Me.chkPackagingReport.AutoSize = True
        Me.chkPackagingReport.Location = New System.Drawing.Point(36, 67)
        Me.chkPackagingReport.Name = "chkPackagingReport"
        Me.chkPackagingReport.Size = New System.Drawing.Size(117, 17)
        Me.chkPackagingReport.TabIndex = 2
        Me.chkPackagingReport.Text = "Packaging Reports"
        Me.chkPackagingReport.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkConsignmentReceipt)
        Me.GroupBox1.Controls.Add(Me.chkPositiveRelease)
        Me.GroupBox1.Controls.Add(Me.chkSourcePalletTraceabilityReports)
        Me.GroupBox1.Controls.Add(Me.chkPackagingReport)
        Me.GroupBox1.Controls.Add(Me.chkSelfLife)
        Me.GroupBox1.Controls.Add(Me.chkQAReports)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 181)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(258, 156)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Reports"
        '
        'chkSourcePalletTraceabilityReports
        '
        Me.chkSourcePalletTraceabilityReports.AutoSize = True
        Me.chkSourcePalletTraceabilityReports.Location = New System.Drawing.Point(36, 90)
        Me.chkSourcePalletTraceabilityReports.Name = "chkSourcePalletTraceabilityReports"
        Me.chkSourcePalletTraceabilityReports.Size = New System.Drawing.Size(186, 17)
        Me.chkSourcePalletTraceabilityReports.TabIndex = 3
        Me.chkSourcePalletTraceabilityReports.Text = "Source Pallet Traceability Reports"
        Me.chkSourcePalletTraceabilityReports.UseVisualStyleBackColor = True
        '
        'chkPositiveRelease
        '
        Me.chkPositiveRelease.AutoSize = True
        Me.chkPositiveRelease.Location = New System.Drawing.Point(36, 113)
        Me.chkPositiveRelease.Name = "chkPositiveRelease"
        Me.chkPositiveRelease.Size = New System.Drawing.Size(145, 17)
        Me.chkPositiveRelease.TabIndex = 4
        Me.chkPositiveRelease.Text = "Positive Release Reports"
        Me.chkPositiveRelease.UseVisualStyleBackColor = True
        '
        'chkConsignmentReceipt
        '
        Me.chkConsignmentReceipt.AutoSize = True
        Me.chkConsignmentReceipt.Location = New System.Drawing.Point(36, 136)
        Me.chkConsignmentReceipt.Name = "chkConsignmentReceipt"
        Me.chkConsignmentReceipt.Size = New System.Drawing.Size(127, 17)
        Me.chkConsignmentReceipt.TabIndex = 5
        Me.chkConsignmentReceipt.Text = "Consignment Receipt"
        Me.chkConsignmentReceipt.UseVisualStyleBackColor = True
        '
        'frmTraceability_Report_Options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(289, 349)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(300, 319)
        Me.Name = "frmTraceability_Report_Options"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report Options | QA | Traceability"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkQAReports As System.Windows.Forms.CheckBox
    Friend WithEvents chkSelfLife As System.Windows.Forms.CheckBox
    Friend WithEvents chkPackagingReport As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSourcePalletTraceabilityReports As System.Windows.Forms.CheckBox
    Friend WithEvents chkPositiveRelease As System.Windows.Forms.CheckBox
    Friend WithEvents chkConsignmentReceipt As System.Windows.Forms.CheckBox
End Class
