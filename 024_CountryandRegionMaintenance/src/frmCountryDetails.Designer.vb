<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCountryDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCountryDetails))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.ISO2 = New System.Windows.Forms.Label()
        Me.ISO3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtIso2 = New System.Windows.Forms.TextBox()
        Me.txtIso3 = New System.Windows.Forms.TextBox()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(420, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 55)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 37
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblCountry)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(470, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCountry.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.ForeColor = System.Drawing.Color.White
        Me.lblCountry.Location = New System.Drawing.Point(12, 9)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(36, 23)
        Me.lblCountry.TabIndex = 39
        Me.lblCountry.Text = "{}"
        '
        'ISO2
        '
        Me.ISO2.AutoSize = True
        Me.ISO2.Location = New System.Drawing.Point(63, 166)
        Me.ISO2.Name = "ISO2"
        Me.ISO2.Size = New System.Drawing.Size(34, 13)
        Me.ISO2.TabIndex = 2
        Me.ISO2.Text = "ISO 2"
        '
        'ISO3
        '
        Me.ISO3.AutoSize = True
        Me.ISO3.Location = New System.Drawing.Point(63, 191)
        Me.ISO3.Name = "ISO3"
        Me.ISO3.Size = New System.Drawing.Size(34, 13)
        Me.ISO3.TabIndex = 3
        Me.ISO3.Text = "ISO 3"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(63, 219)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Country"
        '
        'txtIso2
        '
        Me.txtIso2.Enabled = False
        Me.txtIso2.Location = New System.Drawing.Point(131, 163)
        Me.txtIso2.Name = "txtIso2"
        Me.txtIso2.ReadOnly = True
        Me.txtIso2.Size = New System.Drawing.Size(68, 20)
        Me.txtIso2.TabIndex = 6
        '
        'txtIso3
        '
        Me.txtIso3.Enabled = False
        Me.txtIso3.Location = New System.Drawing.Point(131, 186)
        Me.txtIso3.Name = "txtIso3"
        Me.txtIso3.ReadOnly = True
        Me.txtIso3.Size = New System.Drawing.Size(68, 20)
        Me.txtIso3.TabIndex = 7
        '
        'txtCountry
        '
        Me.txtCountry.Enabled = False
        Me.txtCountry.Location = New System.Drawing.Point(131, 212)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.ReadOnly = True
        Me.txtCountry.Size = New System.Drawing.Size(166, 20)
        Me.txtCountry.TabIndex = 8
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Location = New System.Drawing.Point(131, 238)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(104, 17)
        Me.chkEnabled.TabIndex = 9
        Me.chkEnabled.Text = "Country Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'frmCountryDetails
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(399, 312)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.txtIso3)
        Me.Controls.Add(Me.txtIso2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ISO3)
        Me.Controls.Add(Me.ISO2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCountryDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Country Details || Purchase | Country And Region Maintenance | Country Details"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents ISO2 As System.Windows.Forms.Label
    Friend WithEvents ISO3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtIso2 As System.Windows.Forms.TextBox
    Friend WithEvents txtIso3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
End Class
