<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProducts_EDI_Detail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProducts_EDI_Detail))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblProducts = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtEDICode = New System.Windows.Forms.TextBox()
        Me.ddlProduct = New EvtaVio.WELTERACombo()
        Me.ddlCustomer = New EvtaVio.WELTERACombo()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.imgEDICode_Left = New System.Windows.Forms.PictureBox()
        Me.imgEDICode_Right = New System.Windows.Forms.PictureBox()
        Me.ddlProductGroup = New EvtaVio.WELTERACombo()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.imgEDICode_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgEDICode_Right, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel1.Size = New System.Drawing.Size(449, 126)
        Me.Panel1.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblProducts)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(449, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblProducts
        '
        Me.lblProducts.AutoSize = True
        Me.lblProducts.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblProducts.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProducts.ForeColor = System.Drawing.Color.White
        Me.lblProducts.Location = New System.Drawing.Point(12, 9)
        Me.lblProducts.Name = "lblProducts"
        Me.lblProducts.Size = New System.Drawing.Size(374, 23)
        Me.lblProducts.TabIndex = 8
        Me.lblProducts.Text = "PRODUCTS EDI CROSS-REFERENCE"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightPink
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.Delete
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(105, 55)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.Add
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(9, 55)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'txtEDICode
        '
        Me.txtEDICode.Location = New System.Drawing.Point(95, 156)
        Me.txtEDICode.MaxLength = 50
        Me.txtEDICode.Name = "txtEDICode"
        Me.txtEDICode.Size = New System.Drawing.Size(333, 20)
        Me.txtEDICode.TabIndex = 2
        '
        'ddlProduct
        '
        Me.ddlProduct.DisplayColumns = Nothing
        Me.ddlProduct.DisplaySeperator = ""
        Me.ddlProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlProduct.ExactMatch = True
        Me.ddlProduct.FormattingEnabled = True
        Me.ddlProduct.Location = New System.Drawing.Point(95, 236)
        Me.ddlProduct.Name = "ddlProduct"
        Me.ddlProduct.Size = New System.Drawing.Size(333, 21)
        Me.ddlProduct.SupressKeys = False
        Me.ddlProduct.TabIndex = 3
        '
        'ddlCustomer
        '
        Me.ddlCustomer.DisplayColumns = Nothing
        Me.ddlCustomer.DisplaySeperator = ""
        Me.ddlCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlCustomer.ExactMatch = True
        Me.ddlCustomer.FormattingEnabled = True
        Me.ddlCustomer.Location = New System.Drawing.Point(95, 182)
        Me.ddlCustomer.Name = "ddlCustomer"
        Me.ddlCustomer.Size = New System.Drawing.Size(333, 21)
        Me.ddlCustomer.SupressKeys = False
        Me.ddlCustomer.TabIndex = 3
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Location = New System.Drawing.Point(95, 263)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 4
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 159)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "EDI Code"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 185)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Customer"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 239)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Product"
        '
        'imgEDICode_Left
        '
        Me.imgEDICode_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgEDICode_Left.Location = New System.Drawing.Point(86, 156)
        Me.imgEDICode_Left.Name = "imgEDICode_Left"
        Me.imgEDICode_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgEDICode_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgEDICode_Left.TabIndex = 6
        Me.imgEDICode_Left.TabStop = False
        '
        'imgEDICode_Right
        '
        Me.imgEDICode_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgEDICode_Right.Location = New System.Drawing.Point(427, 156)
        Me.imgEDICode_Right.Name = "imgEDICode_Right"
        Me.imgEDICode_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgEDICode_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgEDICode_Right.TabIndex = 7
        Me.imgEDICode_Right.TabStop = False
        '
        'ddlProductGroup
        '
        Me.ddlProductGroup.DisplayColumns = Nothing
        Me.ddlProductGroup.DisplaySeperator = ""
        Me.ddlProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlProductGroup.ExactMatch = True
        Me.ddlProductGroup.FormattingEnabled = True
        Me.ddlProductGroup.Location = New System.Drawing.Point(95, 209)
        Me.ddlProductGroup.Name = "ddlProductGroup"
        Me.ddlProductGroup.Size = New System.Drawing.Size(333, 21)
        Me.ddlProductGroup.SupressKeys = False
        Me.ddlProductGroup.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 212)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Group"
        '
        'frmProducts_EDI_Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 301)
        Me.Controls.Add(Me.txtEDICode)
        Me.Controls.Add(Me.imgEDICode_Right)
        Me.Controls.Add(Me.imgEDICode_Left)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.ddlCustomer)
        Me.Controls.Add(Me.ddlProductGroup)
        Me.Controls.Add(Me.ddlProduct)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmProducts_EDI_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Product EDI Detail || Stock | Product Maintenance"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.imgEDICode_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgEDICode_Right, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblProducts As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtEDICode As System.Windows.Forms.TextBox
    Friend WithEvents ddlProduct As EvtaVio.WELTERACombo
    Friend WithEvents ddlCustomer As EvtaVio.WELTERACombo
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents imgEDICode_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgEDICode_Right As System.Windows.Forms.PictureBox
    Friend WithEvents ddlProductGroup As EvtaVio.WELTERACombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
