<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class kbdNumberPad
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
Me.cmdNum7 = New System.Windows.Forms.Button()
Me.cmdEnter = New System.Windows.Forms.Button()
Me.cmdClear = New System.Windows.Forms.Button()
Me.cmdCancel = New System.Windows.Forms.Button()
Me.cmdNum0 = New System.Windows.Forms.Button()
Me.cmdNum3 = New System.Windows.Forms.Button()
Me.cmdNum2 = New System.Windows.Forms.Button()
Me.cmdNum1 = New System.Windows.Forms.Button()
Me.cmdNum6 = New System.Windows.Forms.Button()
Me.cmdNum5 = New System.Windows.Forms.Button()
Me.cmdNum4 = New System.Windows.Forms.Button()
Me.cmdNum9 = New System.Windows.Forms.Button()
Me.cmdNum8 = New System.Windows.Forms.Button()
Me.txtValue = New System.Windows.Forms.TextBox()
Me.lblTitle = New System.Windows.Forms.Label()
Me.SuspendLayout()
'
'cmdNum7
'
Me.cmdNum7.Anchor = System.Windows.Forms.AnchorStyles.Top
Me.cmdNum7.BackColor = System.Drawing.Color.Aquamarine
Me.cmdNum7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.cmdNum7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdNum7.Location = New System.Drawing.Point(42, 96)
Me.cmdNum7.Name = "cmdNum7"
Me.cmdNum7.Size = New System.Drawing.Size(40, 40)
Me.cmdNum7.TabIndex = 7
Me.cmdNum7.Text = "7"
Me.cmdNum7.UseVisualStyleBackColor = False
'
'cmdEnter
'
Me.cmdEnter.BackColor = System.Drawing.Color.MediumSeaGreen
Me.cmdEnter.FlatAppearance.BorderSize = 0
Me.cmdEnter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.cmdEnter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdEnter.ForeColor = System.Drawing.Color.White
Me.cmdEnter.Location = New System.Drawing.Point(111, 302)
Me.cmdEnter.Name = "cmdEnter"
Me.cmdEnter.Size = New System.Drawing.Size(93, 40)
Me.cmdEnter.TabIndex = 12
Me.cmdEnter.Text = "ENTER"
Me.cmdEnter.UseVisualStyleBackColor = False
'
'cmdClear
'
Me.cmdClear.Anchor = System.Windows.Forms.AnchorStyles.Top
Me.cmdClear.BackColor = System.Drawing.Color.Aquamarine
Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.cmdClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdClear.Location = New System.Drawing.Point(134, 234)
Me.cmdClear.Name = "cmdClear"
Me.cmdClear.Size = New System.Drawing.Size(40, 40)
Me.cmdClear.TabIndex = 10
Me.cmdClear.Text = "C"
Me.cmdClear.UseVisualStyleBackColor = False
'
'cmdCancel
'
Me.cmdCancel.BackColor = System.Drawing.Color.PaleVioletRed
Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.cmdCancel.FlatAppearance.BorderSize = 0
Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdCancel.ForeColor = System.Drawing.Color.White
Me.cmdCancel.Location = New System.Drawing.Point(12, 302)
Me.cmdCancel.Name = "cmdCancel"
Me.cmdCancel.Size = New System.Drawing.Size(93, 40)
Me.cmdCancel.TabIndex = 11
Me.cmdCancel.Text = "CANCEL"
Me.cmdCancel.UseVisualStyleBackColor = False
'
'cmdNum0
'
Me.cmdNum0.Anchor = System.Windows.Forms.AnchorStyles.Top
Me.cmdNum0.BackColor = System.Drawing.Color.Aquamarine
Me.cmdNum0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.cmdNum0.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdNum0.Location = New System.Drawing.Point(42, 234)
Me.cmdNum0.Name = "cmdNum0"
Me.cmdNum0.Size = New System.Drawing.Size(86, 40)
Me.cmdNum0.TabIndex = 0
Me.cmdNum0.Text = "0"
Me.cmdNum0.UseVisualStyleBackColor = False
'
'cmdNum3
'
Me.cmdNum3.Anchor = System.Windows.Forms.AnchorStyles.Top
Me.cmdNum3.BackColor = System.Drawing.Color.Aquamarine
Me.cmdNum3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.cmdNum3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdNum3.Location = New System.Drawing.Point(134, 188)
Me.cmdNum3.Name = "cmdNum3"
Me.cmdNum3.Size = New System.Drawing.Size(40, 40)
Me.cmdNum3.TabIndex = 3
Me.cmdNum3.Text = "3"
Me.cmdNum3.UseVisualStyleBackColor = False
'
'cmdNum2
'
Me.cmdNum2.Anchor = System.Windows.Forms.AnchorStyles.Top
Me.cmdNum2.BackColor = System.Drawing.Color.Aquamarine
Me.cmdNum2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.cmdNum2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdNum2.Location = New System.Drawing.Point(88, 188)
Me.cmdNum2.Name = "cmdNum2"
Me.cmdNum2.Size = New System.Drawing.Size(40, 40)
Me.cmdNum2.TabIndex = 2
Me.cmdNum2.Text = "2"
Me.cmdNum2.UseVisualStyleBackColor = False
'
'cmdNum1
'
Me.cmdNum1.Anchor = System.Windows.Forms.AnchorStyles.Top
Me.cmdNum1.BackColor = System.Drawing.Color.Aquamarine
Me.cmdNum1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.cmdNum1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdNum1.Location = New System.Drawing.Point(42, 188)
Me.cmdNum1.Name = "cmdNum1"
Me.cmdNum1.Size = New System.Drawing.Size(40, 40)
Me.cmdNum1.TabIndex = 1
Me.cmdNum1.Text = "1"
Me.cmdNum1.UseVisualStyleBackColor = False
'
'cmdNum6
'
Me.cmdNum6.Anchor = System.Windows.Forms.AnchorStyles.Top
Me.cmdNum6.BackColor = System.Drawing.Color.Aquamarine
Me.cmdNum6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.cmdNum6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdNum6.Location = New System.Drawing.Point(134, 142)
Me.cmdNum6.Name = "cmdNum6"
Me.cmdNum6.Size = New System.Drawing.Size(40, 40)
Me.cmdNum6.TabIndex = 6
Me.cmdNum6.Text = "6"
Me.cmdNum6.UseVisualStyleBackColor = False
'
'cmdNum5
'
Me.cmdNum5.Anchor = System.Windows.Forms.AnchorStyles.Top
Me.cmdNum5.BackColor = System.Drawing.Color.Aquamarine
Me.cmdNum5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.cmdNum5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdNum5.Location = New System.Drawing.Point(88, 142)
Me.cmdNum5.Name = "cmdNum5"
Me.cmdNum5.Size = New System.Drawing.Size(40, 40)
Me.cmdNum5.TabIndex = 5
Me.cmdNum5.Text = "5"
Me.cmdNum5.UseVisualStyleBackColor = False
'
'cmdNum4
'
Me.cmdNum4.Anchor = System.Windows.Forms.AnchorStyles.Top
Me.cmdNum4.BackColor = System.Drawing.Color.Aquamarine
Me.cmdNum4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.cmdNum4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdNum4.Location = New System.Drawing.Point(42, 142)
Me.cmdNum4.Name = "cmdNum4"
Me.cmdNum4.Size = New System.Drawing.Size(40, 40)
Me.cmdNum4.TabIndex = 4
Me.cmdNum4.Text = "4"
Me.cmdNum4.UseVisualStyleBackColor = False
'
'cmdNum9
'
Me.cmdNum9.Anchor = System.Windows.Forms.AnchorStyles.Top
Me.cmdNum9.BackColor = System.Drawing.Color.Aquamarine
Me.cmdNum9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.cmdNum9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdNum9.Location = New System.Drawing.Point(134, 96)
Me.cmdNum9.Name = "cmdNum9"
Me.cmdNum9.Size = New System.Drawing.Size(40, 40)
Me.cmdNum9.TabIndex = 9
Me.cmdNum9.Text = "9"
Me.cmdNum9.UseVisualStyleBackColor = False
'
'cmdNum8
'
Me.cmdNum8.Anchor = System.Windows.Forms.AnchorStyles.Top
Me.cmdNum8.BackColor = System.Drawing.Color.Aquamarine
Me.cmdNum8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.cmdNum8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdNum8.Location = New System.Drawing.Point(88, 96)
Me.cmdNum8.Name = "cmdNum8"
Me.cmdNum8.Size = New System.Drawing.Size(40, 40)
Me.cmdNum8.TabIndex = 8
Me.cmdNum8.Text = "8"
Me.cmdNum8.UseVisualStyleBackColor = False
'
'txtValue
'
Me.txtValue.BackColor = System.Drawing.Color.PaleTurquoise
Me.txtValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.txtValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtValue.Location = New System.Drawing.Point(12, 51)
Me.txtValue.Multiline = True
Me.txtValue.Name = "txtValue"
Me.txtValue.Size = New System.Drawing.Size(192, 33)
Me.txtValue.TabIndex = 0
Me.txtValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
'
'lblTitle
'
Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblTitle.Location = New System.Drawing.Point(9, 6)
Me.lblTitle.Name = "lblTitle"
Me.lblTitle.Size = New System.Drawing.Size(195, 47)
Me.lblTitle.TabIndex = 13
Me.lblTitle.Text = "<Title>"
Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'kbdNumberPad
'
Me.AcceptButton = Me.cmdEnter
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.Color.PaleTurquoise
Me.CancelButton = Me.cmdCancel
Me.ClientSize = New System.Drawing.Size(216, 353)
Me.Controls.Add(Me.txtValue)
Me.Controls.Add(Me.cmdNum8)
Me.Controls.Add(Me.cmdNum9)
Me.Controls.Add(Me.cmdNum4)
Me.Controls.Add(Me.cmdNum5)
Me.Controls.Add(Me.cmdNum6)
Me.Controls.Add(Me.cmdNum1)
Me.Controls.Add(Me.cmdNum2)
Me.Controls.Add(Me.cmdNum3)
Me.Controls.Add(Me.cmdNum0)
Me.Controls.Add(Me.cmdCancel)
Me.Controls.Add(Me.cmdClear)
Me.Controls.Add(Me.cmdEnter)
Me.Controls.Add(Me.cmdNum7)
Me.Controls.Add(Me.lblTitle)
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
Me.Name = "kbdNumberPad"
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = "Number Pad"
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
    Friend WithEvents cmdNum7 As Windows.Forms.Button
    Friend WithEvents cmdEnter As Windows.Forms.Button
    Friend WithEvents cmdClear As Windows.Forms.Button
    Friend WithEvents cmdCancel As Windows.Forms.Button
    Friend WithEvents cmdNum0 As Windows.Forms.Button
    Friend WithEvents cmdNum3 As Windows.Forms.Button
    Friend WithEvents cmdNum2 As Windows.Forms.Button
    Friend WithEvents cmdNum1 As Windows.Forms.Button
    Friend WithEvents cmdNum6 As Windows.Forms.Button
    Friend WithEvents cmdNum5 As Windows.Forms.Button
    Friend WithEvents cmdNum4 As Windows.Forms.Button
    Friend WithEvents cmdNum9 As Windows.Forms.Button
    Friend WithEvents cmdNum8 As Windows.Forms.Button
    Friend WithEvents txtValue As Windows.Forms.TextBox
    Friend WithEvents lblTitle As Windows.Forms.Label
End Class
