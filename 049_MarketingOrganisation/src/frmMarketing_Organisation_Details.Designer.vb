<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMarketing_Organisation_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMarketing_Organisation_Details))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.imgName_Right = New System.Windows.Forms.PictureBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.txtFTPDirectoryDownloadSalesOrdersInbound = New System.Windows.Forms.TextBox()
        Me.txtFTPPasswordInbound = New System.Windows.Forms.TextBox()
        Me.txtFTPUserNameInbound = New System.Windows.Forms.TextBox()
        Me.txtFTPServerAddressInbound = New System.Windows.Forms.TextBox()
        Me.txtInternalEmailAddress = New System.Windows.Forms.TextBox()
        Me.chkDespatchXML = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtXMLRoot = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabDetails = New System.Windows.Forms.TabPage()
        Me.tabInbound = New System.Windows.Forms.TabPage()
        Me.tabOutbound = New System.Windows.Forms.TabPage()
        Me.txtFTPDirectoryUploadDespatchOutbound = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFTPServerAddressOutbound = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFTPUserNameOutbound = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtFTPPasswordOutbound = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabDetails.SuspendLayout()
        Me.tabInbound.SuspendLayout()
        Me.tabOutbound.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(587, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(104, 59)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 11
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
        Me.cmdSave.Location = New System.Drawing.Point(8, 59)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(592, 39)
        Me.Panel2.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(296, 23)
        Me.lblTitle.TabIndex = 9
        Me.lblTitle.Text = "MARKETING ORGANISATION"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(208, 147)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(215, 20)
        Me.txtName.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 150)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Organisation Name"
        '
        'imgName_Right
        '
        Me.imgName_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgName_Right.Location = New System.Drawing.Point(423, 147)
        Me.imgName_Right.Name = "imgName_Right"
        Me.imgName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Right.TabIndex = 5
        Me.imgName_Right.TabStop = False
        '
        'imgName_Left
        '
        Me.imgName_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgName_Left.Location = New System.Drawing.Point(199, 147)
        Me.imgName_Left.Name = "imgName_Left"
        Me.imgName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Left.TabIndex = 4
        Me.imgName_Left.TabStop = False
        '
        'txtFTPDirectoryDownloadSalesOrdersInbound
        '
        Me.txtFTPDirectoryDownloadSalesOrdersInbound.Location = New System.Drawing.Point(232, 125)
        Me.txtFTPDirectoryDownloadSalesOrdersInbound.MaxLength = 100
        Me.txtFTPDirectoryDownloadSalesOrdersInbound.Name = "txtFTPDirectoryDownloadSalesOrdersInbound"
        Me.txtFTPDirectoryDownloadSalesOrdersInbound.Size = New System.Drawing.Size(215, 20)
        Me.txtFTPDirectoryDownloadSalesOrdersInbound.TabIndex = 13
        '
        'txtFTPPasswordInbound
        '
        Me.txtFTPPasswordInbound.Location = New System.Drawing.Point(232, 99)
        Me.txtFTPPasswordInbound.MaxLength = 50
        Me.txtFTPPasswordInbound.Name = "txtFTPPasswordInbound"
        Me.txtFTPPasswordInbound.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtFTPPasswordInbound.Size = New System.Drawing.Size(215, 20)
        Me.txtFTPPasswordInbound.TabIndex = 12
        '
        'txtFTPUserNameInbound
        '
        Me.txtFTPUserNameInbound.Location = New System.Drawing.Point(232, 73)
        Me.txtFTPUserNameInbound.MaxLength = 50
        Me.txtFTPUserNameInbound.Name = "txtFTPUserNameInbound"
        Me.txtFTPUserNameInbound.Size = New System.Drawing.Size(215, 20)
        Me.txtFTPUserNameInbound.TabIndex = 11
        '
        'txtFTPServerAddressInbound
        '
        Me.txtFTPServerAddressInbound.Location = New System.Drawing.Point(232, 47)
        Me.txtFTPServerAddressInbound.MaxLength = 100
        Me.txtFTPServerAddressInbound.Name = "txtFTPServerAddressInbound"
        Me.txtFTPServerAddressInbound.Size = New System.Drawing.Size(215, 20)
        Me.txtFTPServerAddressInbound.TabIndex = 10
        '
        'txtInternalEmailAddress
        '
        Me.txtInternalEmailAddress.Location = New System.Drawing.Point(224, 91)
        Me.txtInternalEmailAddress.MaxLength = 100
        Me.txtInternalEmailAddress.Name = "txtInternalEmailAddress"
        Me.txtInternalEmailAddress.Size = New System.Drawing.Size(215, 20)
        Me.txtInternalEmailAddress.TabIndex = 9
        '
        'chkDespatchXML
        '
        Me.chkDespatchXML.AutoSize = True
        Me.chkDespatchXML.Location = New System.Drawing.Point(224, 68)
        Me.chkDespatchXML.Name = "chkDespatchXML"
        Me.chkDespatchXML.Size = New System.Drawing.Size(97, 17)
        Me.chkDespatchXML.TabIndex = 8
        Me.chkDespatchXML.Text = "Despatch XML"
        Me.chkDespatchXML.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(42, 128)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(187, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "FTP Directory (Sales Order Download)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(42, 102)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "FTP Password"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(42, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "FTP User Name"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(42, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(102, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "FTP Server Address"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(34, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(167, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Internal Email Address Notification"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(36, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "XML Root"
        '
        'txtXMLRoot
        '
        Me.txtXMLRoot.Location = New System.Drawing.Point(224, 42)
        Me.txtXMLRoot.MaxLength = 50
        Me.txtXMLRoot.Name = "txtXMLRoot"
        Me.txtXMLRoot.Size = New System.Drawing.Size(215, 20)
        Me.txtXMLRoot.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabDetails)
        Me.TabControl1.Controls.Add(Me.tabInbound)
        Me.TabControl1.Controls.Add(Me.tabOutbound)
        Me.TabControl1.Location = New System.Drawing.Point(21, 173)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(526, 256)
        Me.TabControl1.TabIndex = 7
        '
        'tabDetails
        '
        Me.tabDetails.BackColor = System.Drawing.SystemColors.Control
        Me.tabDetails.Controls.Add(Me.txtInternalEmailAddress)
        Me.tabDetails.Controls.Add(Me.txtXMLRoot)
        Me.tabDetails.Controls.Add(Me.Label2)
        Me.tabDetails.Controls.Add(Me.Label4)
        Me.tabDetails.Controls.Add(Me.chkDespatchXML)
        Me.tabDetails.Location = New System.Drawing.Point(4, 22)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDetails.Size = New System.Drawing.Size(518, 230)
        Me.tabDetails.TabIndex = 0
        Me.tabDetails.Text = "Main Details"
        '
        'tabInbound
        '
        Me.tabInbound.BackColor = System.Drawing.SystemColors.Control
        Me.tabInbound.Controls.Add(Me.txtFTPUserNameInbound)
        Me.tabInbound.Controls.Add(Me.Label5)
        Me.tabInbound.Controls.Add(Me.txtFTPDirectoryDownloadSalesOrdersInbound)
        Me.tabInbound.Controls.Add(Me.Label6)
        Me.tabInbound.Controls.Add(Me.txtFTPPasswordInbound)
        Me.tabInbound.Controls.Add(Me.Label7)
        Me.tabInbound.Controls.Add(Me.Label8)
        Me.tabInbound.Controls.Add(Me.txtFTPServerAddressInbound)
        Me.tabInbound.Location = New System.Drawing.Point(4, 22)
        Me.tabInbound.Name = "tabInbound"
        Me.tabInbound.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInbound.Size = New System.Drawing.Size(518, 230)
        Me.tabInbound.TabIndex = 1
        Me.tabInbound.Text = "Inbound FTP"
        '
        'tabOutbound
        '
        Me.tabOutbound.BackColor = System.Drawing.SystemColors.Control
        Me.tabOutbound.Controls.Add(Me.txtFTPPasswordOutbound)
        Me.tabOutbound.Controls.Add(Me.Label11)
        Me.tabOutbound.Controls.Add(Me.txtFTPUserNameOutbound)
        Me.tabOutbound.Controls.Add(Me.Label10)
        Me.tabOutbound.Controls.Add(Me.txtFTPServerAddressOutbound)
        Me.tabOutbound.Controls.Add(Me.Label9)
        Me.tabOutbound.Controls.Add(Me.txtFTPDirectoryUploadDespatchOutbound)
        Me.tabOutbound.Controls.Add(Me.Label3)
        Me.tabOutbound.Location = New System.Drawing.Point(4, 22)
        Me.tabOutbound.Name = "tabOutbound"
        Me.tabOutbound.Size = New System.Drawing.Size(518, 230)
        Me.tabOutbound.TabIndex = 2
        Me.tabOutbound.Text = "Outbound FTP"
        '
        'txtFTPDirectoryUploadDespatchOutbound
        '
        Me.txtFTPDirectoryUploadDespatchOutbound.Location = New System.Drawing.Point(212, 125)
        Me.txtFTPDirectoryUploadDespatchOutbound.MaxLength = 100
        Me.txtFTPDirectoryUploadDespatchOutbound.Name = "txtFTPDirectoryUploadDespatchOutbound"
        Me.txtFTPDirectoryUploadDespatchOutbound.Size = New System.Drawing.Size(214, 20)
        Me.txtFTPDirectoryUploadDespatchOutbound.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(42, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(164, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "FTP Directory (Despatch Upload)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(42, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(102, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "FTP Server Address"
        '
        'txtFTPServerAddressOutbound
        '
        Me.txtFTPServerAddressOutbound.Location = New System.Drawing.Point(212, 47)
        Me.txtFTPServerAddressOutbound.MaxLength = 100
        Me.txtFTPServerAddressOutbound.Name = "txtFTPServerAddressOutbound"
        Me.txtFTPServerAddressOutbound.Size = New System.Drawing.Size(215, 20)
        Me.txtFTPServerAddressOutbound.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(42, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "FTP User Name"
        '
        'txtFTPUserNameOutbound
        '
        Me.txtFTPUserNameOutbound.Location = New System.Drawing.Point(212, 73)
        Me.txtFTPUserNameOutbound.MaxLength = 50
        Me.txtFTPUserNameOutbound.Name = "txtFTPUserNameOutbound"
        Me.txtFTPUserNameOutbound.Size = New System.Drawing.Size(215, 20)
        Me.txtFTPUserNameOutbound.TabIndex = 21
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(42, 102)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 13)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "FTP Password"
        '
        'txtFTPPasswordOutbound
        '
        Me.txtFTPPasswordOutbound.Location = New System.Drawing.Point(212, 99)
        Me.txtFTPPasswordOutbound.MaxLength = 50
        Me.txtFTPPasswordOutbound.Name = "txtFTPPasswordOutbound"
        Me.txtFTPPasswordOutbound.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtFTPPasswordOutbound.Size = New System.Drawing.Size(215, 20)
        Me.txtFTPPasswordOutbound.TabIndex = 23
        '
        'frmMarketing_Organisation_Details
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(573, 446)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.imgName_Right)
        Me.Controls.Add(Me.imgName_Left)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(509, 485)
        Me.Name = "frmMarketing_Organisation_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Marketing Organisation || Sales | Marketing Organisation | Marketing Organisatio" & _
    "n Details"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabDetails.ResumeLayout(False)
        Me.tabDetails.PerformLayout()
        Me.tabInbound.ResumeLayout(False)
        Me.tabInbound.PerformLayout()
        Me.tabOutbound.ResumeLayout(False)
        Me.tabOutbound.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents imgName_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgName_Right As System.Windows.Forms.PictureBox
    Friend WithEvents txtFTPDirectoryDownloadSalesOrdersInbound As System.Windows.Forms.TextBox
    Friend WithEvents txtFTPPasswordInbound As System.Windows.Forms.TextBox
    Friend WithEvents txtFTPUserNameInbound As System.Windows.Forms.TextBox
    Friend WithEvents txtFTPServerAddressInbound As System.Windows.Forms.TextBox
    Friend WithEvents txtInternalEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents chkDespatchXML As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtXMLRoot As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabDetails As System.Windows.Forms.TabPage
    Friend WithEvents tabInbound As System.Windows.Forms.TabPage
    Friend WithEvents tabOutbound As System.Windows.Forms.TabPage
    Friend WithEvents txtFTPDirectoryUploadDespatchOutbound As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFTPPasswordOutbound As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFTPUserNameOutbound As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFTPServerAddressOutbound As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
