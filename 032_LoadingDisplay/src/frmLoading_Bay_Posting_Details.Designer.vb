<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoading_Bay_Posting_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLoading_Bay_Posting_Details))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblBay = New System.Windows.Forms.Label()
        Me.cboDepot1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtInstructions1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboBay = New System.Windows.Forms.ComboBox()
        Me.cboCustomer1 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.imgBay_Left = New System.Windows.Forms.PictureBox()
        Me.imgBay_Right = New System.Windows.Forms.PictureBox()
        Me.imgCustomer_Right = New System.Windows.Forms.PictureBox()
        Me.imgCustomer_Left = New System.Windows.Forms.PictureBox()
        Me.imgDepot_Right = New System.Windows.Forms.PictureBox()
        Me.imgDepot_Left = New System.Windows.Forms.PictureBox()
        Me.dtpDateOfInstruction = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboCustomer2 = New System.Windows.Forms.ComboBox()
        Me.cboCustomer3 = New System.Windows.Forms.ComboBox()
        Me.cboCustomer4 = New System.Windows.Forms.ComboBox()
        Me.cboDepot2 = New System.Windows.Forms.ComboBox()
        Me.cboDepot3 = New System.Windows.Forms.ComboBox()
        Me.cboDepot4 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtInstructions2 = New System.Windows.Forms.TextBox()
        Me.txtInstructions3 = New System.Windows.Forms.TextBox()
        Me.txtInstructions4 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.dtpDepotDate = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.pnlMainWindow = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.imgBay_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgBay_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCustomer_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCustomer_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDepot_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDepot_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMainWindow.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(786, 126)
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
        Me.cmdCancel.Location = New System.Drawing.Point(108, 54)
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
        Me.cmdSave.Location = New System.Drawing.Point(12, 54)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblBay)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(786, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblBay
        '
        Me.lblBay.AutoSize = True
        Me.lblBay.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblBay.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBay.ForeColor = System.Drawing.Color.White
        Me.lblBay.Location = New System.Drawing.Point(8, 9)
        Me.lblBay.Name = "lblBay"
        Me.lblBay.Size = New System.Drawing.Size(179, 23)
        Me.lblBay.TabIndex = 9
        Me.lblBay.Text = "{LOADING BAY}"
        '
        'cboDepot1
        '
        Me.cboDepot1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepot1.FormattingEnabled = True
        Me.cboDepot1.Location = New System.Drawing.Point(401, 69)
        Me.cboDepot1.Name = "cboDepot1"
        Me.cboDepot1.Size = New System.Drawing.Size(219, 21)
        Me.cboDepot1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(341, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Depot 1"
        '
        'txtInstructions1
        '
        Me.txtInstructions1.Location = New System.Drawing.Point(103, 177)
        Me.txtInstructions1.MaxLength = 200
        Me.txtInstructions1.Multiline = True
        Me.txtInstructions1.Name = "txtInstructions1"
        Me.txtInstructions1.Size = New System.Drawing.Size(517, 79)
        Me.txtInstructions1.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 214)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Instructions 1"
        '
        'cboBay
        '
        Me.cboBay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBay.FormattingEnabled = True
        Me.cboBay.Location = New System.Drawing.Point(103, 10)
        Me.cboBay.Name = "cboBay"
        Me.cboBay.Size = New System.Drawing.Size(219, 21)
        Me.cboBay.TabIndex = 6
        '
        'cboCustomer1
        '
        Me.cboCustomer1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer1.FormattingEnabled = True
        Me.cboCustomer1.Location = New System.Drawing.Point(103, 69)
        Me.cboCustomer1.Name = "cboCustomer1"
        Me.cboCustomer1.Size = New System.Drawing.Size(219, 21)
        Me.cboCustomer1.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Bay"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Customer 1"
        '
        'imgBay_Left
        '
        Me.imgBay_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgBay_Left.Location = New System.Drawing.Point(93, 11)
        Me.imgBay_Left.Name = "imgBay_Left"
        Me.imgBay_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgBay_Left.TabIndex = 24
        Me.imgBay_Left.TabStop = False
        '
        'imgBay_Right
        '
        Me.imgBay_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgBay_Right.Location = New System.Drawing.Point(322, 11)
        Me.imgBay_Right.Name = "imgBay_Right"
        Me.imgBay_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgBay_Right.TabIndex = 25
        Me.imgBay_Right.TabStop = False
        '
        'imgCustomer_Right
        '
        Me.imgCustomer_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgCustomer_Right.Location = New System.Drawing.Point(322, 69)
        Me.imgCustomer_Right.Name = "imgCustomer_Right"
        Me.imgCustomer_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgCustomer_Right.TabIndex = 27
        Me.imgCustomer_Right.TabStop = False
        '
        'imgCustomer_Left
        '
        Me.imgCustomer_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgCustomer_Left.Location = New System.Drawing.Point(93, 69)
        Me.imgCustomer_Left.Name = "imgCustomer_Left"
        Me.imgCustomer_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgCustomer_Left.TabIndex = 26
        Me.imgCustomer_Left.TabStop = False
        '
        'imgDepot_Right
        '
        Me.imgDepot_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgDepot_Right.Location = New System.Drawing.Point(619, 69)
        Me.imgDepot_Right.Name = "imgDepot_Right"
        Me.imgDepot_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgDepot_Right.TabIndex = 29
        Me.imgDepot_Right.TabStop = False
        '
        'imgDepot_Left
        '
        Me.imgDepot_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgDepot_Left.Location = New System.Drawing.Point(391, 69)
        Me.imgDepot_Left.Name = "imgDepot_Left"
        Me.imgDepot_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgDepot_Left.TabIndex = 28
        Me.imgDepot_Left.TabStop = False
        '
        'dtpDateOfInstruction
        '
        Me.dtpDateOfInstruction.Location = New System.Drawing.Point(468, 11)
        Me.dtpDateOfInstruction.Name = "dtpDateOfInstruction"
        Me.dtpDateOfInstruction.Size = New System.Drawing.Size(152, 20)
        Me.dtpDateOfInstruction.TabIndex = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(368, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 13)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Date of Instruction"
        '
        'cboCustomer2
        '
        Me.cboCustomer2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer2.FormattingEnabled = True
        Me.cboCustomer2.Location = New System.Drawing.Point(103, 96)
        Me.cboCustomer2.Name = "cboCustomer2"
        Me.cboCustomer2.Size = New System.Drawing.Size(219, 21)
        Me.cboCustomer2.TabIndex = 32
        '
        'cboCustomer3
        '
        Me.cboCustomer3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer3.FormattingEnabled = True
        Me.cboCustomer3.Location = New System.Drawing.Point(103, 123)
        Me.cboCustomer3.Name = "cboCustomer3"
        Me.cboCustomer3.Size = New System.Drawing.Size(219, 21)
        Me.cboCustomer3.TabIndex = 33
        '
        'cboCustomer4
        '
        Me.cboCustomer4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer4.FormattingEnabled = True
        Me.cboCustomer4.Location = New System.Drawing.Point(103, 150)
        Me.cboCustomer4.Name = "cboCustomer4"
        Me.cboCustomer4.Size = New System.Drawing.Size(219, 21)
        Me.cboCustomer4.TabIndex = 34
        '
        'cboDepot2
        '
        Me.cboDepot2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepot2.FormattingEnabled = True
        Me.cboDepot2.Location = New System.Drawing.Point(401, 96)
        Me.cboDepot2.Name = "cboDepot2"
        Me.cboDepot2.Size = New System.Drawing.Size(219, 21)
        Me.cboDepot2.TabIndex = 35
        '
        'cboDepot3
        '
        Me.cboDepot3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepot3.FormattingEnabled = True
        Me.cboDepot3.Location = New System.Drawing.Point(401, 123)
        Me.cboDepot3.Name = "cboDepot3"
        Me.cboDepot3.Size = New System.Drawing.Size(219, 21)
        Me.cboDepot3.TabIndex = 36
        '
        'cboDepot4
        '
        Me.cboDepot4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepot4.FormattingEnabled = True
        Me.cboDepot4.Location = New System.Drawing.Point(401, 150)
        Me.cboDepot4.Name = "cboDepot4"
        Me.cboDepot4.Size = New System.Drawing.Size(219, 21)
        Me.cboDepot4.TabIndex = 37
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "Customer 2"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 126)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Customer 3"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 153)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "Customer 4"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(341, 153)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 41
        Me.Label9.Text = "Depot 4"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(341, 126)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 13)
        Me.Label10.TabIndex = 42
        Me.Label10.Text = "Depot 3"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(341, 99)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(45, 13)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "Depot 2"
        '
        'txtInstructions2
        '
        Me.txtInstructions2.Location = New System.Drawing.Point(103, 262)
        Me.txtInstructions2.MaxLength = 200
        Me.txtInstructions2.Multiline = True
        Me.txtInstructions2.Name = "txtInstructions2"
        Me.txtInstructions2.Size = New System.Drawing.Size(517, 79)
        Me.txtInstructions2.TabIndex = 44
        '
        'txtInstructions3
        '
        Me.txtInstructions3.Location = New System.Drawing.Point(103, 347)
        Me.txtInstructions3.MaxLength = 200
        Me.txtInstructions3.Multiline = True
        Me.txtInstructions3.Name = "txtInstructions3"
        Me.txtInstructions3.Size = New System.Drawing.Size(517, 79)
        Me.txtInstructions3.TabIndex = 45
        '
        'txtInstructions4
        '
        Me.txtInstructions4.Location = New System.Drawing.Point(103, 432)
        Me.txtInstructions4.MaxLength = 200
        Me.txtInstructions4.Multiline = True
        Me.txtInstructions4.Name = "txtInstructions4"
        Me.txtInstructions4.Size = New System.Drawing.Size(517, 79)
        Me.txtInstructions4.TabIndex = 46
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 297)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 13)
        Me.Label12.TabIndex = 47
        Me.Label12.Text = "Instructions 2"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 380)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 13)
        Me.Label13.TabIndex = 48
        Me.Label13.Text = "Instructions 3"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 466)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 13)
        Me.Label14.TabIndex = 49
        Me.Label14.Text = "Instructions 4"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(626, 214)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 13)
        Me.Label15.TabIndex = 50
        Me.Label15.Text = "Front Trailer"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(626, 297)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 13)
        Me.Label16.TabIndex = 51
        Me.Label16.Text = "Mid Front Trailer"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(626, 380)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(98, 13)
        Me.Label17.TabIndex = 52
        Me.Label17.Text = "Mid Rear Trailer"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(626, 466)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 13)
        Me.Label18.TabIndex = 53
        Me.Label18.Text = "Rear Trailer"
        '
        'dtpDepotDate
        '
        Me.dtpDepotDate.Location = New System.Drawing.Point(468, 37)
        Me.dtpDepotDate.Name = "dtpDepotDate"
        Me.dtpDepotDate.Size = New System.Drawing.Size(152, 20)
        Me.dtpDepotDate.TabIndex = 30
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(368, 43)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(65, 13)
        Me.Label19.TabIndex = 31
        Me.Label19.Text = "Deport Date"
        '
        'pnlMainWindow
        '
        Me.pnlMainWindow.Controls.Add(Me.Label3)
        Me.pnlMainWindow.Controls.Add(Me.Label18)
        Me.pnlMainWindow.Controls.Add(Me.cboDepot1)
        Me.pnlMainWindow.Controls.Add(Me.Label17)
        Me.pnlMainWindow.Controls.Add(Me.Label1)
        Me.pnlMainWindow.Controls.Add(Me.Label16)
        Me.pnlMainWindow.Controls.Add(Me.txtInstructions1)
        Me.pnlMainWindow.Controls.Add(Me.Label15)
        Me.pnlMainWindow.Controls.Add(Me.Label2)
        Me.pnlMainWindow.Controls.Add(Me.Label14)
        Me.pnlMainWindow.Controls.Add(Me.cboBay)
        Me.pnlMainWindow.Controls.Add(Me.Label13)
        Me.pnlMainWindow.Controls.Add(Me.cboCustomer1)
        Me.pnlMainWindow.Controls.Add(Me.Label12)
        Me.pnlMainWindow.Controls.Add(Me.Label4)
        Me.pnlMainWindow.Controls.Add(Me.txtInstructions4)
        Me.pnlMainWindow.Controls.Add(Me.imgBay_Left)
        Me.pnlMainWindow.Controls.Add(Me.txtInstructions3)
        Me.pnlMainWindow.Controls.Add(Me.imgBay_Right)
        Me.pnlMainWindow.Controls.Add(Me.txtInstructions2)
        Me.pnlMainWindow.Controls.Add(Me.imgCustomer_Left)
        Me.pnlMainWindow.Controls.Add(Me.Label11)
        Me.pnlMainWindow.Controls.Add(Me.imgCustomer_Right)
        Me.pnlMainWindow.Controls.Add(Me.Label10)
        Me.pnlMainWindow.Controls.Add(Me.imgDepot_Left)
        Me.pnlMainWindow.Controls.Add(Me.Label9)
        Me.pnlMainWindow.Controls.Add(Me.imgDepot_Right)
        Me.pnlMainWindow.Controls.Add(Me.Label8)
        Me.pnlMainWindow.Controls.Add(Me.dtpDateOfInstruction)
        Me.pnlMainWindow.Controls.Add(Me.Label7)
        Me.pnlMainWindow.Controls.Add(Me.dtpDepotDate)
        Me.pnlMainWindow.Controls.Add(Me.Label6)
        Me.pnlMainWindow.Controls.Add(Me.Label5)
        Me.pnlMainWindow.Controls.Add(Me.cboDepot4)
        Me.pnlMainWindow.Controls.Add(Me.Label19)
        Me.pnlMainWindow.Controls.Add(Me.cboDepot3)
        Me.pnlMainWindow.Controls.Add(Me.cboCustomer2)
        Me.pnlMainWindow.Controls.Add(Me.cboDepot2)
        Me.pnlMainWindow.Controls.Add(Me.cboCustomer3)
        Me.pnlMainWindow.Controls.Add(Me.cboCustomer4)
        Me.pnlMainWindow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMainWindow.Location = New System.Drawing.Point(0, 126)
        Me.pnlMainWindow.Name = "pnlMainWindow"
        Me.pnlMainWindow.Size = New System.Drawing.Size(786, 516)
        Me.pnlMainWindow.TabIndex = 54
        '
        'frmLoading_Bay_Posting_Details
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(786, 642)
        Me.Controls.Add(Me.pnlMainWindow)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLoading_Bay_Posting_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "External || Loading_Display | Loading_Bay_Posting_Details"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.imgBay_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgBay_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCustomer_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCustomer_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDepot_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDepot_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMainWindow.ResumeLayout(False)
        Me.pnlMainWindow.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents lblBay As Label
    Friend WithEvents cboDepot1 As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtInstructions1 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cboBay As ComboBox
    Friend WithEvents cboCustomer1 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents imgBay_Left As PictureBox
    Friend WithEvents imgBay_Right As PictureBox
    Friend WithEvents imgCustomer_Right As PictureBox
    Friend WithEvents imgCustomer_Left As PictureBox
    Friend WithEvents imgDepot_Right As PictureBox
    Friend WithEvents imgDepot_Left As PictureBox
    Friend WithEvents dtpDateOfInstruction As DateTimePicker
    Friend WithEvents Label5 As Label
    Friend WithEvents cboCustomer2 As ComboBox
    Friend WithEvents cboCustomer3 As ComboBox
    Friend WithEvents cboCustomer4 As ComboBox
    Friend WithEvents cboDepot2 As ComboBox
    Friend WithEvents cboDepot3 As ComboBox
    Friend WithEvents cboDepot4 As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txtInstructions2 As TextBox
    Friend WithEvents txtInstructions3 As TextBox
    Friend WithEvents txtInstructions4 As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents dtpDepotDate As DateTimePicker
    Friend WithEvents Label19 As Label
    Friend WithEvents pnlMainWindow As Panel
End Class
