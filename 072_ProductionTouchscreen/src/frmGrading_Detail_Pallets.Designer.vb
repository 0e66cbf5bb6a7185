<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGrading_Detail_Pallets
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGrading_Detail_Pallets))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnScrollUp = New System.Windows.Forms.Button()
        Me.btnScrollDown = New System.Windows.Forms.Button()
        Me.pnlPalletsContainer = New System.Windows.Forms.Panel()
        Me.fpnlOutput = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnlOutputHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblPallet_Number_Title = New System.Windows.Forms.Label()
        Me.lblPallet_Quantity_Title = New System.Windows.Forms.Label()
        Me.fpnlOutputPallets = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnlOutputLines = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblPallet_Number = New System.Windows.Forms.Label()
        Me.lblPallet_Quantity = New System.Windows.Forms.Label()
        Me.btnReturn = New System.Windows.Forms.Label()
        Me.lblPallets = New System.Windows.Forms.Label()
        Me.pnlPalletsContainer.SuspendLayout()
        Me.fpnlOutput.SuspendLayout()
        Me.fpnlOutputHeader.SuspendLayout()
        Me.fpnlOutputPallets.SuspendLayout()
        Me.fpnlOutputLines.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.DimGray
        Me.btnClose.Image = My.Resources.Resources._Exit
        Me.btnClose.Location = New System.Drawing.Point(407, 12)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(131, 75)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnScrollUp
        '
        Me.btnScrollUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScrollUp.BackColor = System.Drawing.Color.Aquamarine
        Me.btnScrollUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnScrollUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScrollUp.ForeColor = System.Drawing.Color.DimGray
        Me.btnScrollUp.Image = My.Resources.Resources.Arrow_Up
        Me.btnScrollUp.Location = New System.Drawing.Point(407, 100)
        Me.btnScrollUp.Name = "btnScrollUp"
        Me.btnScrollUp.Size = New System.Drawing.Size(94, 75)
        Me.btnScrollUp.TabIndex = 22
        Me.btnScrollUp.Text = "Up"
        Me.btnScrollUp.UseVisualStyleBackColor = False
        '
        'btnScrollDown
        '
        Me.btnScrollDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScrollDown.BackColor = System.Drawing.Color.Aquamarine
        Me.btnScrollDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnScrollDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScrollDown.ForeColor = System.Drawing.Color.DimGray
        Me.btnScrollDown.Image = My.Resources.Resources.Arrow_Down
        Me.btnScrollDown.Location = New System.Drawing.Point(407, 317)
        Me.btnScrollDown.Name = "btnScrollDown"
        Me.btnScrollDown.Size = New System.Drawing.Size(94, 75)
        Me.btnScrollDown.TabIndex = 23
        Me.btnScrollDown.Text = "Down"
        Me.btnScrollDown.UseVisualStyleBackColor = False
        '
        'pnlPalletsContainer
        '
        Me.pnlPalletsContainer.Controls.Add(Me.fpnlOutput)
        Me.pnlPalletsContainer.Location = New System.Drawing.Point(13, 100)
        Me.pnlPalletsContainer.Name = "pnlPalletsContainer"
        Me.pnlPalletsContainer.Size = New System.Drawing.Size(387, 292)
        Me.pnlPalletsContainer.TabIndex = 24
        '
        'fpnlOutput
        '
        Me.fpnlOutput.AutoSize = True
        Me.fpnlOutput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fpnlOutput.Controls.Add(Me.fpnlOutputHeader)
        Me.fpnlOutput.Controls.Add(Me.fpnlOutputPallets)
        Me.fpnlOutput.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnlOutput.Location = New System.Drawing.Point(3, 3)
        Me.fpnlOutput.Margin = New System.Windows.Forms.Padding(3, 3, 100, 3)
        Me.fpnlOutput.Name = "fpnlOutput"
        Me.fpnlOutput.Size = New System.Drawing.Size(379, 131)
        Me.fpnlOutput.TabIndex = 20
        '
        'fpnlOutputHeader
        '
        Me.fpnlOutputHeader.AutoSize = True
        Me.fpnlOutputHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fpnlOutputHeader.Controls.Add(Me.lblPallet_Number_Title)
        Me.fpnlOutputHeader.Controls.Add(Me.lblPallet_Quantity_Title)
        Me.fpnlOutputHeader.Location = New System.Drawing.Point(6, 3)
        Me.fpnlOutputHeader.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.fpnlOutputHeader.Name = "fpnlOutputHeader"
        Me.fpnlOutputHeader.Size = New System.Drawing.Size(286, 38)
        Me.fpnlOutputHeader.TabIndex = 15
        '
        'lblPallet_Number_Title
        '
        Me.lblPallet_Number_Title.BackColor = System.Drawing.Color.LightGray
        Me.lblPallet_Number_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPallet_Number_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPallet_Number_Title.ForeColor = System.Drawing.Color.DimGray
        Me.lblPallet_Number_Title.Location = New System.Drawing.Point(3, 0)
        Me.lblPallet_Number_Title.Name = "lblPallet_Number_Title"
        Me.lblPallet_Number_Title.Size = New System.Drawing.Size(152, 38)
        Me.lblPallet_Number_Title.TabIndex = 5
        Me.lblPallet_Number_Title.Text = "Pallet Number"
        Me.lblPallet_Number_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPallet_Quantity_Title
        '
        Me.lblPallet_Quantity_Title.BackColor = System.Drawing.Color.LightGray
        Me.lblPallet_Quantity_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPallet_Quantity_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPallet_Quantity_Title.ForeColor = System.Drawing.Color.DimGray
        Me.lblPallet_Quantity_Title.Location = New System.Drawing.Point(161, 0)
        Me.lblPallet_Quantity_Title.Name = "lblPallet_Quantity_Title"
        Me.lblPallet_Quantity_Title.Size = New System.Drawing.Size(122, 38)
        Me.lblPallet_Quantity_Title.TabIndex = 9
        Me.lblPallet_Quantity_Title.Text = "Quantity"
        Me.lblPallet_Quantity_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fpnlOutputPallets
        '
        Me.fpnlOutputPallets.AutoScroll = True
        Me.fpnlOutputPallets.AutoSize = True
        Me.fpnlOutputPallets.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fpnlOutputPallets.Controls.Add(Me.fpnlOutputLines)
        Me.fpnlOutputPallets.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnlOutputPallets.Location = New System.Drawing.Point(3, 47)
        Me.fpnlOutputPallets.Name = "fpnlOutputPallets"
        Me.fpnlOutputPallets.Size = New System.Drawing.Size(373, 81)
        Me.fpnlOutputPallets.TabIndex = 14
        '
        'fpnlOutputLines
        '
        Me.fpnlOutputLines.AutoSize = True
        Me.fpnlOutputLines.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fpnlOutputLines.Controls.Add(Me.lblPallet_Number)
        Me.fpnlOutputLines.Controls.Add(Me.lblPallet_Quantity)
        Me.fpnlOutputLines.Controls.Add(Me.btnReturn)
        Me.fpnlOutputLines.Location = New System.Drawing.Point(3, 3)
        Me.fpnlOutputLines.Name = "fpnlOutputLines"
        Me.fpnlOutputLines.Size = New System.Drawing.Size(367, 75)
        Me.fpnlOutputLines.TabIndex = 15
        '
        'lblPallet_Number
        '
        Me.lblPallet_Number.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblPallet_Number.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPallet_Number.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPallet_Number.ForeColor = System.Drawing.Color.DimGray
        Me.lblPallet_Number.Location = New System.Drawing.Point(3, 0)
        Me.lblPallet_Number.Name = "lblPallet_Number"
        Me.lblPallet_Number.Size = New System.Drawing.Size(152, 75)
        Me.lblPallet_Number.TabIndex = 6
        Me.lblPallet_Number.Text = "Pallet Number"
        Me.lblPallet_Number.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPallet_Quantity
        '
        Me.lblPallet_Quantity.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblPallet_Quantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPallet_Quantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPallet_Quantity.ForeColor = System.Drawing.Color.DimGray
        Me.lblPallet_Quantity.Location = New System.Drawing.Point(161, 0)
        Me.lblPallet_Quantity.Name = "lblPallet_Quantity"
        Me.lblPallet_Quantity.Size = New System.Drawing.Size(122, 75)
        Me.lblPallet_Quantity.TabIndex = 10
        Me.lblPallet_Quantity.Text = "Quantity"
        Me.lblPallet_Quantity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnReturn
        '
        Me.btnReturn.BackColor = System.Drawing.Color.Aquamarine
        Me.btnReturn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnReturn.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReturn.ForeColor = System.Drawing.Color.DimGray
        Me.btnReturn.Image = My.Resources.Resources.Pallet_Shadow_75px
        Me.btnReturn.Location = New System.Drawing.Point(289, 0)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(75, 75)
        Me.btnReturn.TabIndex = 8
        Me.btnReturn.Text = "Return"
        Me.btnReturn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblPallets
        '
        Me.lblPallets.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblPallets.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPallets.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPallets.ForeColor = System.Drawing.Color.DimGray
        Me.lblPallets.Location = New System.Drawing.Point(13, 12)
        Me.lblPallets.Name = "lblPallets"
        Me.lblPallets.Size = New System.Drawing.Size(387, 75)
        Me.lblPallets.TabIndex = 25
        Me.lblPallets.Text = "Pallets"
        Me.lblPallets.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmGrading_Detail_Pallets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ClientSize = New System.Drawing.Size(554, 406)
        Me.Controls.Add(Me.lblPallets)
        Me.Controls.Add(Me.pnlPalletsContainer)
        Me.Controls.Add(Me.btnScrollUp)
        Me.Controls.Add(Me.btnScrollDown)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmGrading_Detail_Pallets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmGrading_Detail_Pallets"
        Me.pnlPalletsContainer.ResumeLayout(False)
        Me.pnlPalletsContainer.PerformLayout()
        Me.fpnlOutput.ResumeLayout(False)
        Me.fpnlOutput.PerformLayout()
        Me.fpnlOutputHeader.ResumeLayout(False)
        Me.fpnlOutputPallets.ResumeLayout(False)
        Me.fpnlOutputPallets.PerformLayout()
        Me.fpnlOutputLines.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnClose As Button
    Friend WithEvents btnScrollUp As Button
    Friend WithEvents btnScrollDown As Button
    Friend WithEvents pnlPalletsContainer As Panel
    Friend WithEvents fpnlOutput As FlowLayoutPanel
    Friend WithEvents fpnlOutputHeader As FlowLayoutPanel
    Friend WithEvents lblPallet_Number_Title As Label
    Friend WithEvents lblPallet_Quantity_Title As Label
    Friend WithEvents fpnlOutputPallets As FlowLayoutPanel
    Friend WithEvents fpnlOutputLines As FlowLayoutPanel
    Friend WithEvents lblPallet_Number As Label
    Friend WithEvents lblPallet_Quantity As Label
    Friend WithEvents btnReturn As Label
    Friend WithEvents lblPallets As Label

End Class
