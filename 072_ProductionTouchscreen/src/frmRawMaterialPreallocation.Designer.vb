<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRawMaterialPreallocation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRawMaterialPreallocation))
        Me.drRAWMaterial = New Microsoft.VisualBasic.PowerPacks.DataRepeater()
        Me.cmdRemovePallet = New System.Windows.Forms.Button()
        Me.lblRawAvailableQty = New System.Windows.Forms.Label()
        Me.lblAllocate = New System.Windows.Forms.Label()
        Me.lblPalletNo = New System.Windows.Forms.Label()
        Me.lblRawProductDesc = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblAllocateLabel = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblMainTitle = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdScrollUp = New System.Windows.Forms.Button()
        Me.cmdScrollDown = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdConfirm = New System.Windows.Forms.Button()
        Me.cmdShowAllocated = New System.Windows.Forms.Button()
        Me.cmdReturnPallet = New System.Windows.Forms.Button()
        Me.cmdFirstClassReturn = New System.Windows.Forms.Button()
        Me.cmdAddPallet = New System.Windows.Forms.Button()
        Me.lblRemovePallet = New System.Windows.Forms.Label()
        Me.drRAWMaterial.ItemTemplate.SuspendLayout()
        Me.drRAWMaterial.SuspendLayout()
        Me.SuspendLayout()
        '
        'drRAWMaterial
        '
        Me.drRAWMaterial.AllowUserToAddItems = False
        Me.drRAWMaterial.AllowUserToDeleteItems = False
        Me.drRAWMaterial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.drRAWMaterial.ItemHeaderVisible = False
        '
        'drRAWMaterial.ItemTemplate
        '
        Me.drRAWMaterial.ItemTemplate.Controls.Add(Me.cmdRemovePallet)
        Me.drRAWMaterial.ItemTemplate.Controls.Add(Me.lblRawAvailableQty)
        Me.drRAWMaterial.ItemTemplate.Controls.Add(Me.lblAllocate)
        Me.drRAWMaterial.ItemTemplate.Controls.Add(Me.lblPalletNo)
        Me.drRAWMaterial.ItemTemplate.Controls.Add(Me.lblRawProductDesc)
        Me.drRAWMaterial.ItemTemplate.Size = New System.Drawing.Size(979, 85)
        Me.drRAWMaterial.Location = New System.Drawing.Point(16, 86)
        Me.drRAWMaterial.Name = "drRAWMaterial"
        Me.drRAWMaterial.Size = New System.Drawing.Size(987, 508)
        Me.drRAWMaterial.TabIndex = 33
        Me.drRAWMaterial.Text = "DataRepeater1"
        '
        'cmdRemovePallet
        '
        Me.cmdRemovePallet.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdRemovePallet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRemovePallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdRemovePallet.ForeColor = System.Drawing.Color.DimGray
        Me.cmdRemovePallet.Image = My.Resources.RemoveTable
        Me.cmdRemovePallet.Location = New System.Drawing.Point(858, 0)
        Me.cmdRemovePallet.Name = "cmdRemovePallet"
        Me.cmdRemovePallet.Size = New System.Drawing.Size(80, 75)
        Me.cmdRemovePallet.TabIndex = 44
        Me.cmdRemovePallet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRemovePallet.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRemovePallet.UseVisualStyleBackColor = False
        '
        'lblRawAvailableQty
        '
        Me.lblRawAvailableQty.BackColor = System.Drawing.Color.Cornsilk
        Me.lblRawAvailableQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawAvailableQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblRawAvailableQty.ForeColor = System.Drawing.Color.DimGray
        Me.lblRawAvailableQty.Location = New System.Drawing.Point(615, 0)
        Me.lblRawAvailableQty.Name = "lblRawAvailableQty"
        Me.lblRawAvailableQty.Size = New System.Drawing.Size(75, 75)
        Me.lblRawAvailableQty.TabIndex = 11
        Me.lblRawAvailableQty.Text = "Qty"
        Me.lblRawAvailableQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAllocate
        '
        Me.lblAllocate.BackColor = System.Drawing.Color.Aquamarine
        Me.lblAllocate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAllocate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblAllocate.ForeColor = System.Drawing.Color.DimGray
        Me.lblAllocate.Image = My.Resources.Edit_Lge
        Me.lblAllocate.Location = New System.Drawing.Point(696, 0)
        Me.lblAllocate.Name = "lblAllocate"
        Me.lblAllocate.Size = New System.Drawing.Size(156, 75)
        Me.lblAllocate.TabIndex = 16
        Me.lblAllocate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPalletNo
        '
        Me.lblPalletNo.BackColor = System.Drawing.Color.Cornsilk
        Me.lblPalletNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPalletNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblPalletNo.ForeColor = System.Drawing.Color.DimGray
        Me.lblPalletNo.Location = New System.Drawing.Point(36, 0)
        Me.lblPalletNo.Name = "lblPalletNo"
        Me.lblPalletNo.Size = New System.Drawing.Size(137, 75)
        Me.lblPalletNo.TabIndex = 38
        Me.lblPalletNo.Text = "Pallet no"
        Me.lblPalletNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRawProductDesc
        '
        Me.lblRawProductDesc.BackColor = System.Drawing.Color.Cornsilk
        Me.lblRawProductDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawProductDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblRawProductDesc.ForeColor = System.Drawing.Color.DimGray
        Me.lblRawProductDesc.Location = New System.Drawing.Point(179, 0)
        Me.lblRawProductDesc.Name = "lblRawProductDesc"
        Me.lblRawProductDesc.Size = New System.Drawing.Size(430, 75)
        Me.lblRawProductDesc.TabIndex = 13
        Me.lblRawProductDesc.Text = "Product"
        Me.lblRawProductDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label13.BackColor = System.Drawing.Color.LightGray
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.DimGray
        Me.Label13.Location = New System.Drawing.Point(637, 49)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(75, 38)
        Me.Label13.TabIndex = 35
        Me.Label13.Text = "Qty"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAllocateLabel
        '
        Me.lblAllocateLabel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblAllocateLabel.BackColor = System.Drawing.Color.LightGray
        Me.lblAllocateLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAllocateLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblAllocateLabel.ForeColor = System.Drawing.Color.DimGray
        Me.lblAllocateLabel.Location = New System.Drawing.Point(718, 49)
        Me.lblAllocateLabel.Name = "lblAllocateLabel"
        Me.lblAllocateLabel.Size = New System.Drawing.Size(156, 38)
        Me.lblAllocateLabel.TabIndex = 34
        Me.lblAllocateLabel.Text = "Allocate"
        Me.lblAllocateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.BackColor = System.Drawing.Color.LightGray
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.DimGray
        Me.Label9.Location = New System.Drawing.Point(201, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(430, 38)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "Product"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMainTitle
        '
        Me.lblMainTitle.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblMainTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblMainTitle.ForeColor = System.Drawing.Color.DimGray
        Me.lblMainTitle.Location = New System.Drawing.Point(95, 9)
        Me.lblMainTitle.Name = "lblMainTitle"
        Me.lblMainTitle.Size = New System.Drawing.Size(834, 29)
        Me.lblMainTitle.TabIndex = 22
        Me.lblMainTitle.Text = "Raw Material Ready for use"
        Me.lblMainTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdCancel.ForeColor = System.Drawing.Color.DimGray
        Me.cmdCancel.Image = My.Resources.notification_error
        Me.cmdCancel.Location = New System.Drawing.Point(16, 681)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(170, 75)
        Me.cmdCancel.TabIndex = 20
        Me.cmdCancel.Text = "Close"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdScrollUp
        '
        Me.cmdScrollUp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdScrollUp.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdScrollUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdScrollUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdScrollUp.ForeColor = System.Drawing.Color.DimGray
        Me.cmdScrollUp.Image = My.Resources.Arrow_Up
        Me.cmdScrollUp.Location = New System.Drawing.Point(809, 600)
        Me.cmdScrollUp.Name = "cmdScrollUp"
        Me.cmdScrollUp.Size = New System.Drawing.Size(94, 75)
        Me.cmdScrollUp.TabIndex = 18
        Me.cmdScrollUp.Text = "Up"
        Me.cmdScrollUp.UseVisualStyleBackColor = False
        '
        'cmdScrollDown
        '
        Me.cmdScrollDown.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdScrollDown.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdScrollDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdScrollDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdScrollDown.ForeColor = System.Drawing.Color.DimGray
        Me.cmdScrollDown.Image = My.Resources.Arrow_Down
        Me.cmdScrollDown.Location = New System.Drawing.Point(909, 600)
        Me.cmdScrollDown.Name = "cmdScrollDown"
        Me.cmdScrollDown.Size = New System.Drawing.Size(94, 75)
        Me.cmdScrollDown.TabIndex = 19
        Me.cmdScrollDown.Text = "Down"
        Me.cmdScrollDown.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.BackColor = System.Drawing.Color.LightGray
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(58, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 38)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Pallet No"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdConfirm
        '
        Me.cmdConfirm.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdConfirm.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdConfirm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdConfirm.ForeColor = System.Drawing.Color.DimGray
        Me.cmdConfirm.Image = My.Resources.notification_done
        Me.cmdConfirm.Location = New System.Drawing.Point(633, 681)
        Me.cmdConfirm.Name = "cmdConfirm"
        Me.cmdConfirm.Size = New System.Drawing.Size(170, 75)
        Me.cmdConfirm.TabIndex = 21
        Me.cmdConfirm.Text = "Confirm"
        Me.cmdConfirm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdConfirm.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdConfirm.UseVisualStyleBackColor = False
        Me.cmdConfirm.Visible = False
        '
        'cmdShowAllocated
        '
        Me.cmdShowAllocated.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowAllocated.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdShowAllocated.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdShowAllocated.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdShowAllocated.ForeColor = System.Drawing.Color.DimGray
        Me.cmdShowAllocated.Image = My.Resources.OpenTable
        Me.cmdShowAllocated.Location = New System.Drawing.Point(192, 681)
        Me.cmdShowAllocated.Name = "cmdShowAllocated"
        Me.cmdShowAllocated.Size = New System.Drawing.Size(170, 75)
        Me.cmdShowAllocated.TabIndex = 40
        Me.cmdShowAllocated.Text = "Show Allocated"
        Me.cmdShowAllocated.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdShowAllocated.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdShowAllocated.UseVisualStyleBackColor = False
        '
        'cmdReturnPallet
        '
        Me.cmdReturnPallet.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReturnPallet.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdReturnPallet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReturnPallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdReturnPallet.ForeColor = System.Drawing.Color.DimGray
        Me.cmdReturnPallet.Image = My.Resources.EditTable
        Me.cmdReturnPallet.Location = New System.Drawing.Point(368, 681)
        Me.cmdReturnPallet.Name = "cmdReturnPallet"
        Me.cmdReturnPallet.Size = New System.Drawing.Size(170, 75)
        Me.cmdReturnPallet.TabIndex = 41
        Me.cmdReturnPallet.Text = "Split Pallet"
        Me.cmdReturnPallet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReturnPallet.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReturnPallet.UseVisualStyleBackColor = False
        '
        'cmdFirstClassReturn
        '
        Me.cmdFirstClassReturn.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdFirstClassReturn.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdFirstClassReturn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFirstClassReturn.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.cmdFirstClassReturn.ForeColor = System.Drawing.Color.DimGray
        Me.cmdFirstClassReturn.Image = My.Resources.notification_done_2
        Me.cmdFirstClassReturn.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFirstClassReturn.Location = New System.Drawing.Point(544, 681)
        Me.cmdFirstClassReturn.Name = "cmdFirstClassReturn"
        Me.cmdFirstClassReturn.Size = New System.Drawing.Size(83, 75)
        Me.cmdFirstClassReturn.TabIndex = 42
        Me.cmdFirstClassReturn.Text = "First Class"
        Me.cmdFirstClassReturn.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdFirstClassReturn.UseVisualStyleBackColor = False
        Me.cmdFirstClassReturn.Visible = False
        '
        'cmdAddPallet
        '
        Me.cmdAddPallet.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdAddPallet.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdAddPallet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAddPallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdAddPallet.ForeColor = System.Drawing.Color.DimGray
        Me.cmdAddPallet.Image = My.Resources.AddTable
        Me.cmdAddPallet.Location = New System.Drawing.Point(809, 681)
        Me.cmdAddPallet.Name = "cmdAddPallet"
        Me.cmdAddPallet.Size = New System.Drawing.Size(194, 75)
        Me.cmdAddPallet.TabIndex = 43
        Me.cmdAddPallet.Text = "Add Pallet"
        Me.cmdAddPallet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddPallet.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAddPallet.UseVisualStyleBackColor = False
        '
        'lblRemovePallet
        '
        Me.lblRemovePallet.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblRemovePallet.BackColor = System.Drawing.Color.LightGray
        Me.lblRemovePallet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRemovePallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblRemovePallet.ForeColor = System.Drawing.Color.DimGray
        Me.lblRemovePallet.Location = New System.Drawing.Point(880, 49)
        Me.lblRemovePallet.Name = "lblRemovePallet"
        Me.lblRemovePallet.Size = New System.Drawing.Size(80, 38)
        Me.lblRemovePallet.TabIndex = 44
        Me.lblRemovePallet.Text = "Remove"
        Me.lblRemovePallet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmRawMaterialPreallocation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.lblRemovePallet)
        Me.Controls.Add(Me.cmdAddPallet)
        Me.Controls.Add(Me.cmdFirstClassReturn)
        Me.Controls.Add(Me.cmdReturnPallet)
        Me.Controls.Add(Me.cmdShowAllocated)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblAllocateLabel)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblMainTitle)
        Me.Controls.Add(Me.cmdConfirm)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdScrollUp)
        Me.Controls.Add(Me.cmdScrollDown)
        Me.Controls.Add(Me.drRAWMaterial)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRawMaterialPreallocation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Raw Material Preallocation || Production Touchscreen | Raw Material Preallocatio" & _
    "n"
        Me.drRAWMaterial.ItemTemplate.ResumeLayout(False)
        Me.drRAWMaterial.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblAllocateLabel As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblRawAvailableQty As System.Windows.Forms.Label
    Friend WithEvents lblAllocate As System.Windows.Forms.Label
    Friend WithEvents lblRawProductDesc As System.Windows.Forms.Label
    Friend WithEvents lblMainTitle As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdScrollUp As System.Windows.Forms.Button
    Friend WithEvents cmdScrollDown As System.Windows.Forms.Button
    Friend WithEvents drRAWMaterial As PowerPacks.DataRepeater
    Friend WithEvents lblPalletNo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdConfirm As System.Windows.Forms.Button
    Friend WithEvents cmdShowAllocated As System.Windows.Forms.Button
    Friend WithEvents cmdReturnPallet As System.Windows.Forms.Button
    Friend WithEvents cmdFirstClassReturn As System.Windows.Forms.Button
    Friend WithEvents cmdAddPallet As System.Windows.Forms.Button
    Friend WithEvents cmdRemovePallet As System.Windows.Forms.Button
    Friend WithEvents lblRemovePallet As Label

End Class
