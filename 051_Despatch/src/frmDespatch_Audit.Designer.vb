<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDespatch_Audit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDespatch_Audit))
        Me.Label10 = New System.Windows.Forms.Label()
        Me.numProduceTemperature = New System.Windows.Forms.NumericUpDown()
        Me.chkKeysOnHook = New System.Windows.Forms.CheckBox()
        Me.chkUnitPresent = New System.Windows.Forms.CheckBox()
        Me.chkTrailerClean = New System.Windows.Forms.CheckBox()
        Me.cmdFinalConfirm = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.dtpTimeLoaded = New System.Windows.Forms.DateTimePicker()
        Me.grpChecks = New System.Windows.Forms.GroupBox()
        Me.grpTime = New System.Windows.Forms.GroupBox()
        Me.lblDespatchDate = New System.Windows.Forms.Label()
        Me.grpTemperature = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numTrailerTemperature = New System.Windows.Forms.NumericUpDown()
        Me.chkTrailerTemperatureSet = New System.Windows.Forms.CheckBox()
        Me.lblNoMoreChanges = New System.Windows.Forms.Label()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblManifest_Number = New System.Windows.Forms.Label()
        CType(Me.numProduceTemperature, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpChecks.SuspendLayout()
        Me.grpTime.SuspendLayout()
        Me.grpTemperature.SuspendLayout()
        CType(Me.numTrailerTemperature, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(110, 13)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Produce Temperature"
        '
        'numProduceTemperature
        '
        Me.numProduceTemperature.DecimalPlaces = 2
        Me.numProduceTemperature.Location = New System.Drawing.Point(145, 40)
        Me.numProduceTemperature.Maximum = New Decimal(New Integer() {35, 0, 0, 0})
        Me.numProduceTemperature.Minimum = New Decimal(New Integer() {20, 0, 0, -2147483648})
        Me.numProduceTemperature.Name = "numProduceTemperature"
        Me.numProduceTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.numProduceTemperature.Size = New System.Drawing.Size(64, 20)
        Me.numProduceTemperature.TabIndex = 3
        Me.numProduceTemperature.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkKeysOnHook
        '
        Me.chkKeysOnHook.AutoSize = True
        Me.chkKeysOnHook.Location = New System.Drawing.Point(24, 19)
        Me.chkKeysOnHook.Name = "chkKeysOnHook"
        Me.chkKeysOnHook.Size = New System.Drawing.Size(164, 17)
        Me.chkKeysOnHook.TabIndex = 0
        Me.chkKeysOnHook.Text = "Are The Keys On The Hook?"
        Me.chkKeysOnHook.UseVisualStyleBackColor = True
        '
        'chkUnitPresent
        '
        Me.chkUnitPresent.AutoSize = True
        Me.chkUnitPresent.Location = New System.Drawing.Point(24, 49)
        Me.chkUnitPresent.Name = "chkUnitPresent"
        Me.chkUnitPresent.Size = New System.Drawing.Size(210, 17)
        Me.chkUnitPresent.TabIndex = 1
        Me.chkUnitPresent.Text = "Was The Unit Present When Loading?"
        Me.chkUnitPresent.UseVisualStyleBackColor = True
        '
        'chkTrailerClean
        '
        Me.chkTrailerClean.AutoSize = True
        Me.chkTrailerClean.Location = New System.Drawing.Point(24, 75)
        Me.chkTrailerClean.Name = "chkTrailerClean"
        Me.chkTrailerClean.Size = New System.Drawing.Size(124, 17)
        Me.chkTrailerClean.TabIndex = 2
        Me.chkTrailerClean.Text = "Is The Trailer Clean?"
        Me.chkTrailerClean.UseVisualStyleBackColor = True
        '
        'cmdFinalConfirm
        '
        Me.cmdFinalConfirm.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdFinalConfirm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFinalConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFinalConfirm.Image = Global.Despatch.My.Resources.Resources.GreenTick
        Me.cmdFinalConfirm.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdFinalConfirm.Location = New System.Drawing.Point(274, 148)
        Me.cmdFinalConfirm.Name = "cmdFinalConfirm"
        Me.cmdFinalConfirm.Size = New System.Drawing.Size(105, 57)
        Me.cmdFinalConfirm.TabIndex = 56
        Me.cmdFinalConfirm.Text = "CONFIRM"
        Me.cmdFinalConfirm.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdFinalConfirm.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = Global.Despatch.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(385, 148)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(105, 57)
        Me.cmdCancel.TabIndex = 57
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'dtpTimeLoaded
        '
        Me.dtpTimeLoaded.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.dtpTimeLoaded.CustomFormat = "HH:mm"
        Me.dtpTimeLoaded.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTimeLoaded.Location = New System.Drawing.Point(120, 19)
        Me.dtpTimeLoaded.Name = "dtpTimeLoaded"
        Me.dtpTimeLoaded.Size = New System.Drawing.Size(68, 20)
        Me.dtpTimeLoaded.TabIndex = 58
        '
        'grpChecks
        '
        Me.grpChecks.Controls.Add(Me.chkTrailerClean)
        Me.grpChecks.Controls.Add(Me.chkUnitPresent)
        Me.grpChecks.Controls.Add(Me.chkKeysOnHook)
        Me.grpChecks.Location = New System.Drawing.Point(13, 33)
        Me.grpChecks.Name = "grpChecks"
        Me.grpChecks.Size = New System.Drawing.Size(255, 114)
        Me.grpChecks.TabIndex = 60
        Me.grpChecks.TabStop = False
        Me.grpChecks.Text = "Checks"
        '
        'grpTime
        '
        Me.grpTime.Controls.Add(Me.lblDespatchDate)
        Me.grpTime.Controls.Add(Me.dtpTimeLoaded)
        Me.grpTime.Location = New System.Drawing.Point(13, 153)
        Me.grpTime.Name = "grpTime"
        Me.grpTime.Size = New System.Drawing.Size(255, 58)
        Me.grpTime.TabIndex = 61
        Me.grpTime.TabStop = False
        Me.grpTime.Text = "Time / Date Loaded"
        '
        'lblDespatchDate
        '
        Me.lblDespatchDate.AutoSize = True
        Me.lblDespatchDate.Location = New System.Drawing.Point(21, 23)
        Me.lblDespatchDate.Name = "lblDespatchDate"
        Me.lblDespatchDate.Size = New System.Drawing.Size(38, 13)
        Me.lblDespatchDate.TabIndex = 62
        Me.lblDespatchDate.Text = "{Date}"
        '
        'grpTemperature
        '
        Me.grpTemperature.Controls.Add(Me.Label10)
        Me.grpTemperature.Controls.Add(Me.numProduceTemperature)
        Me.grpTemperature.Controls.Add(Me.Label1)
        Me.grpTemperature.Controls.Add(Me.numTrailerTemperature)
        Me.grpTemperature.Controls.Add(Me.chkTrailerTemperatureSet)
        Me.grpTemperature.Location = New System.Drawing.Point(274, 32)
        Me.grpTemperature.Name = "grpTemperature"
        Me.grpTemperature.Size = New System.Drawing.Size(255, 114)
        Me.grpTemperature.TabIndex = 62
        Me.grpTemperature.TabStop = False
        Me.grpTemperature.Text = "Temperature"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Trailer Temperature"
        '
        'numTrailerTemperature
        '
        Me.numTrailerTemperature.DecimalPlaces = 2
        Me.numTrailerTemperature.Location = New System.Drawing.Point(145, 61)
        Me.numTrailerTemperature.Minimum = New Decimal(New Integer() {20, 0, 0, -2147483648})
        Me.numTrailerTemperature.Name = "numTrailerTemperature"
        Me.numTrailerTemperature.Size = New System.Drawing.Size(64, 20)
        Me.numTrailerTemperature.TabIndex = 1
        Me.numTrailerTemperature.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTrailerTemperatureSet
        '
        Me.chkTrailerTemperatureSet.AutoSize = True
        Me.chkTrailerTemperatureSet.Location = New System.Drawing.Point(19, 17)
        Me.chkTrailerTemperatureSet.Name = "chkTrailerTemperatureSet"
        Me.chkTrailerTemperatureSet.Size = New System.Drawing.Size(190, 17)
        Me.chkTrailerTemperatureSet.TabIndex = 0
        Me.chkTrailerTemperatureSet.Text = "Was The Trailer Temperature Set?"
        Me.chkTrailerTemperatureSet.UseVisualStyleBackColor = True
        '
        'lblNoMoreChanges
        '
        Me.lblNoMoreChanges.AutoSize = True
        Me.lblNoMoreChanges.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoMoreChanges.Location = New System.Drawing.Point(210, 218)
        Me.lblNoMoreChanges.Name = "lblNoMoreChanges"
        Me.lblNoMoreChanges.Size = New System.Drawing.Size(132, 15)
        Me.lblNoMoreChanges.TabIndex = 63
        Me.lblNoMoreChanges.Text = "{No More Changes}"
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = Global.Despatch.My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(494, 148)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(105, 57)
        Me.cmdPrint.TabIndex = 64
        Me.cmdPrint.Text = "RE-PRINT"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "Manifest"
        '
        'lblManifest_Number
        '
        Me.lblManifest_Number.AutoSize = True
        Me.lblManifest_Number.Location = New System.Drawing.Point(63, 9)
        Me.lblManifest_Number.Name = "lblManifest_Number"
        Me.lblManifest_Number.Size = New System.Drawing.Size(98, 13)
        Me.lblManifest_Number.TabIndex = 66
        Me.lblManifest_Number.Text = "{Manifest_Number}"
        '
        'frmDespatch_Audit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(611, 241)
        Me.Controls.Add(Me.lblManifest_Number)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.lblNoMoreChanges)
        Me.Controls.Add(Me.grpTemperature)
        Me.Controls.Add(Me.grpTime)
        Me.Controls.Add(Me.grpChecks)
        Me.Controls.Add(Me.cmdFinalConfirm)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDespatch_Audit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Despatch Audit ||  | Despatch | Audit Information | Despatch Audit"
        CType(Me.numProduceTemperature, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpChecks.ResumeLayout(False)
        Me.grpChecks.PerformLayout()
        Me.grpTime.ResumeLayout(False)
        Me.grpTime.PerformLayout()
        Me.grpTemperature.ResumeLayout(False)
        Me.grpTemperature.PerformLayout()
        CType(Me.numTrailerTemperature, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label10 As Label
    Friend WithEvents numProduceTemperature As NumericUpDown
    Friend WithEvents chkKeysOnHook As CheckBox
    Friend WithEvents chkUnitPresent As CheckBox
    Friend WithEvents chkTrailerClean As CheckBox
    Friend WithEvents cmdFinalConfirm As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents dtpTimeLoaded As DateTimePicker
    Friend WithEvents grpChecks As GroupBox
    Friend WithEvents grpTime As GroupBox
    Friend WithEvents lblDespatchDate As Label
    Friend WithEvents grpTemperature As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents numTrailerTemperature As NumericUpDown
    Friend WithEvents chkTrailerTemperatureSet As CheckBox
    Friend WithEvents lblNoMoreChanges As Label
    Friend WithEvents cmdPrint As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents lblManifest_Number As Label
End Class
