<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class kbdAlphaNumeric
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
        Me.cmdChar1 = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdEnter = New System.Windows.Forms.Button()
        Me.cmdChar2 = New System.Windows.Forms.Button()
        Me.cmdChar3 = New System.Windows.Forms.Button()
        Me.cmdChar4 = New System.Windows.Forms.Button()
        Me.cmdChar5 = New System.Windows.Forms.Button()
        Me.cmdChar6 = New System.Windows.Forms.Button()
        Me.cmdChar7 = New System.Windows.Forms.Button()
        Me.cmdChar8 = New System.Windows.Forms.Button()
        Me.cmdChar9 = New System.Windows.Forms.Button()
        Me.cmdChar0 = New System.Windows.Forms.Button()
        Me.cmdCharP = New System.Windows.Forms.Button()
        Me.cmdCharO = New System.Windows.Forms.Button()
        Me.cmdCharI = New System.Windows.Forms.Button()
        Me.cmdCharU = New System.Windows.Forms.Button()
        Me.cmdCharY = New System.Windows.Forms.Button()
        Me.cmdCharT = New System.Windows.Forms.Button()
        Me.cmdCharR = New System.Windows.Forms.Button()
        Me.cmdCharE = New System.Windows.Forms.Button()
        Me.cmdCharW = New System.Windows.Forms.Button()
        Me.cmdCharQ = New System.Windows.Forms.Button()
        Me.cmdCharAT = New System.Windows.Forms.Button()
        Me.cmdCharL = New System.Windows.Forms.Button()
        Me.cmdCharK = New System.Windows.Forms.Button()
        Me.cmdCharJ = New System.Windows.Forms.Button()
        Me.cmdCharH = New System.Windows.Forms.Button()
        Me.cmdCharG = New System.Windows.Forms.Button()
        Me.cmdCharF = New System.Windows.Forms.Button()
        Me.cmdCharD = New System.Windows.Forms.Button()
        Me.cmdCharS = New System.Windows.Forms.Button()
        Me.cmdCharA = New System.Windows.Forms.Button()
        Me.cmdCharQuestion = New System.Windows.Forms.Button()
        Me.cmdCharStop = New System.Windows.Forms.Button()
        Me.cmdCharComma = New System.Windows.Forms.Button()
        Me.cmdCharM = New System.Windows.Forms.Button()
        Me.cmdCharN = New System.Windows.Forms.Button()
        Me.cmdCharB = New System.Windows.Forms.Button()
        Me.cmdCharV = New System.Windows.Forms.Button()
        Me.cmdCharC = New System.Windows.Forms.Button()
        Me.cmdCharX = New System.Windows.Forms.Button()
        Me.cmdCharZ = New System.Windows.Forms.Button()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdCharSpace = New System.Windows.Forms.Button()
        Me.cmdCaps = New System.Windows.Forms.Button()
        Me.cmdShift = New System.Windows.Forms.Button()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.cmdCharMinus = New System.Windows.Forms.Button()
        Me.cmdCharEquil = New System.Windows.Forms.Button()
        Me.cmdCharCloseBracket = New System.Windows.Forms.Button()
        Me.cmdCharOpenBracket = New System.Windows.Forms.Button()
        Me.cmdCharHash = New System.Windows.Forms.Button()
        Me.cmdCharSemicolon = New System.Windows.Forms.Button()
        Me.cmdShiftRight = New System.Windows.Forms.Button()
        Me.cmdCharBackslash = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdChar1
        '
        Me.cmdChar1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdChar1.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdChar1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdChar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChar1.Location = New System.Drawing.Point(119, 65)
        Me.cmdChar1.Name = "cmdChar1"
        Me.cmdChar1.Size = New System.Drawing.Size(40, 40)
        Me.cmdChar1.TabIndex = 1
        Me.cmdChar1.Text = "1"
        Me.cmdChar1.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdDelete.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Location = New System.Drawing.Point(27, 65)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(86, 40)
        Me.cmdDelete.TabIndex = 11
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.BackColor = System.Drawing.Color.PaleVioletRed
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatAppearance.BorderSize = 0
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.White
        Me.cmdCancel.Location = New System.Drawing.Point(112, 318)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(93, 40)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdEnter
        '
        Me.cmdEnter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdEnter.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.cmdEnter.FlatAppearance.BorderSize = 0
        Me.cmdEnter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnter.ForeColor = System.Drawing.Color.White
        Me.cmdEnter.Location = New System.Drawing.Point(504, 318)
        Me.cmdEnter.Name = "cmdEnter"
        Me.cmdEnter.Size = New System.Drawing.Size(93, 40)
        Me.cmdEnter.TabIndex = 16
        Me.cmdEnter.Text = "ENTER"
        Me.cmdEnter.UseVisualStyleBackColor = False
        '
        'cmdChar2
        '
        Me.cmdChar2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdChar2.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdChar2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdChar2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChar2.Location = New System.Drawing.Point(165, 65)
        Me.cmdChar2.Name = "cmdChar2"
        Me.cmdChar2.Size = New System.Drawing.Size(40, 40)
        Me.cmdChar2.TabIndex = 2
        Me.cmdChar2.Text = "2"
        Me.cmdChar2.UseVisualStyleBackColor = False
        '
        'cmdChar3
        '
        Me.cmdChar3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdChar3.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdChar3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdChar3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChar3.Location = New System.Drawing.Point(211, 65)
        Me.cmdChar3.Name = "cmdChar3"
        Me.cmdChar3.Size = New System.Drawing.Size(40, 40)
        Me.cmdChar3.TabIndex = 3
        Me.cmdChar3.Text = "3"
        Me.cmdChar3.UseVisualStyleBackColor = False
        '
        'cmdChar4
        '
        Me.cmdChar4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdChar4.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdChar4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdChar4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChar4.Location = New System.Drawing.Point(257, 65)
        Me.cmdChar4.Name = "cmdChar4"
        Me.cmdChar4.Size = New System.Drawing.Size(40, 40)
        Me.cmdChar4.TabIndex = 4
        Me.cmdChar4.Text = "4"
        Me.cmdChar4.UseVisualStyleBackColor = False
        '
        'cmdChar5
        '
        Me.cmdChar5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdChar5.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdChar5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdChar5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChar5.Location = New System.Drawing.Point(303, 65)
        Me.cmdChar5.Name = "cmdChar5"
        Me.cmdChar5.Size = New System.Drawing.Size(40, 40)
        Me.cmdChar5.TabIndex = 5
        Me.cmdChar5.Text = "5"
        Me.cmdChar5.UseVisualStyleBackColor = False
        '
        'cmdChar6
        '
        Me.cmdChar6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdChar6.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdChar6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdChar6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChar6.Location = New System.Drawing.Point(349, 65)
        Me.cmdChar6.Name = "cmdChar6"
        Me.cmdChar6.Size = New System.Drawing.Size(40, 40)
        Me.cmdChar6.TabIndex = 6
        Me.cmdChar6.Text = "6"
        Me.cmdChar6.UseVisualStyleBackColor = False
        '
        'cmdChar7
        '
        Me.cmdChar7.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdChar7.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdChar7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdChar7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChar7.Location = New System.Drawing.Point(395, 65)
        Me.cmdChar7.Name = "cmdChar7"
        Me.cmdChar7.Size = New System.Drawing.Size(40, 40)
        Me.cmdChar7.TabIndex = 7
        Me.cmdChar7.Text = "7"
        Me.cmdChar7.UseVisualStyleBackColor = False
        '
        'cmdChar8
        '
        Me.cmdChar8.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdChar8.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdChar8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdChar8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChar8.Location = New System.Drawing.Point(441, 65)
        Me.cmdChar8.Name = "cmdChar8"
        Me.cmdChar8.Size = New System.Drawing.Size(40, 40)
        Me.cmdChar8.TabIndex = 8
        Me.cmdChar8.Text = "8"
        Me.cmdChar8.UseVisualStyleBackColor = False
        '
        'cmdChar9
        '
        Me.cmdChar9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdChar9.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdChar9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdChar9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChar9.Location = New System.Drawing.Point(487, 65)
        Me.cmdChar9.Name = "cmdChar9"
        Me.cmdChar9.Size = New System.Drawing.Size(40, 40)
        Me.cmdChar9.TabIndex = 9
        Me.cmdChar9.Text = "9"
        Me.cmdChar9.UseVisualStyleBackColor = False
        '
        'cmdChar0
        '
        Me.cmdChar0.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdChar0.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdChar0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdChar0.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChar0.Location = New System.Drawing.Point(533, 65)
        Me.cmdChar0.Name = "cmdChar0"
        Me.cmdChar0.Size = New System.Drawing.Size(40, 40)
        Me.cmdChar0.TabIndex = 10
        Me.cmdChar0.Text = "0"
        Me.cmdChar0.UseVisualStyleBackColor = False
        '
        'cmdCharP
        '
        Me.cmdCharP.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharP.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharP.Location = New System.Drawing.Point(542, 111)
        Me.cmdCharP.Name = "cmdCharP"
        Me.cmdCharP.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharP.TabIndex = 35
        Me.cmdCharP.Text = "P"
        Me.cmdCharP.UseVisualStyleBackColor = False
        '
        'cmdCharO
        '
        Me.cmdCharO.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharO.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharO.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharO.Location = New System.Drawing.Point(496, 111)
        Me.cmdCharO.Name = "cmdCharO"
        Me.cmdCharO.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharO.TabIndex = 34
        Me.cmdCharO.Text = "O"
        Me.cmdCharO.UseVisualStyleBackColor = False
        '
        'cmdCharI
        '
        Me.cmdCharI.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharI.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharI.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharI.Location = New System.Drawing.Point(450, 111)
        Me.cmdCharI.Name = "cmdCharI"
        Me.cmdCharI.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharI.TabIndex = 33
        Me.cmdCharI.Text = "I"
        Me.cmdCharI.UseVisualStyleBackColor = False
        '
        'cmdCharU
        '
        Me.cmdCharU.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharU.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharU.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharU.Location = New System.Drawing.Point(404, 111)
        Me.cmdCharU.Name = "cmdCharU"
        Me.cmdCharU.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharU.TabIndex = 32
        Me.cmdCharU.Text = "U"
        Me.cmdCharU.UseVisualStyleBackColor = False
        '
        'cmdCharY
        '
        Me.cmdCharY.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharY.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharY.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharY.Location = New System.Drawing.Point(358, 111)
        Me.cmdCharY.Name = "cmdCharY"
        Me.cmdCharY.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharY.TabIndex = 31
        Me.cmdCharY.Text = "Y"
        Me.cmdCharY.UseVisualStyleBackColor = False
        '
        'cmdCharT
        '
        Me.cmdCharT.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharT.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharT.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharT.Location = New System.Drawing.Point(312, 111)
        Me.cmdCharT.Name = "cmdCharT"
        Me.cmdCharT.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharT.TabIndex = 30
        Me.cmdCharT.Text = "T"
        Me.cmdCharT.UseVisualStyleBackColor = False
        '
        'cmdCharR
        '
        Me.cmdCharR.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharR.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharR.Location = New System.Drawing.Point(266, 111)
        Me.cmdCharR.Name = "cmdCharR"
        Me.cmdCharR.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharR.TabIndex = 29
        Me.cmdCharR.Text = "R"
        Me.cmdCharR.UseVisualStyleBackColor = False
        '
        'cmdCharE
        '
        Me.cmdCharE.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharE.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharE.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharE.Location = New System.Drawing.Point(220, 111)
        Me.cmdCharE.Name = "cmdCharE"
        Me.cmdCharE.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharE.TabIndex = 28
        Me.cmdCharE.Text = "E"
        Me.cmdCharE.UseVisualStyleBackColor = False
        '
        'cmdCharW
        '
        Me.cmdCharW.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharW.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharW.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharW.Location = New System.Drawing.Point(174, 111)
        Me.cmdCharW.Name = "cmdCharW"
        Me.cmdCharW.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharW.TabIndex = 27
        Me.cmdCharW.Text = "W"
        Me.cmdCharW.UseVisualStyleBackColor = False
        '
        'cmdCharQ
        '
        Me.cmdCharQ.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharQ.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharQ.Location = New System.Drawing.Point(128, 111)
        Me.cmdCharQ.Name = "cmdCharQ"
        Me.cmdCharQ.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharQ.TabIndex = 26
        Me.cmdCharQ.Text = "Q"
        Me.cmdCharQ.UseVisualStyleBackColor = False
        '
        'cmdCharAT
        '
        Me.cmdCharAT.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharAT.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharAT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharAT.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharAT.Location = New System.Drawing.Point(597, 157)
        Me.cmdCharAT.Name = "cmdCharAT"
        Me.cmdCharAT.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharAT.TabIndex = 45
        Me.cmdCharAT.Text = "@"
        Me.cmdCharAT.UseVisualStyleBackColor = False
        '
        'cmdCharL
        '
        Me.cmdCharL.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharL.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharL.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharL.Location = New System.Drawing.Point(505, 157)
        Me.cmdCharL.Name = "cmdCharL"
        Me.cmdCharL.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharL.TabIndex = 44
        Me.cmdCharL.Text = "L"
        Me.cmdCharL.UseVisualStyleBackColor = False
        '
        'cmdCharK
        '
        Me.cmdCharK.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharK.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharK.Location = New System.Drawing.Point(459, 157)
        Me.cmdCharK.Name = "cmdCharK"
        Me.cmdCharK.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharK.TabIndex = 43
        Me.cmdCharK.Text = "K"
        Me.cmdCharK.UseVisualStyleBackColor = False
        '
        'cmdCharJ
        '
        Me.cmdCharJ.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharJ.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharJ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharJ.Location = New System.Drawing.Point(413, 157)
        Me.cmdCharJ.Name = "cmdCharJ"
        Me.cmdCharJ.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharJ.TabIndex = 42
        Me.cmdCharJ.Text = "J"
        Me.cmdCharJ.UseVisualStyleBackColor = False
        '
        'cmdCharH
        '
        Me.cmdCharH.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharH.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharH.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharH.Location = New System.Drawing.Point(367, 157)
        Me.cmdCharH.Name = "cmdCharH"
        Me.cmdCharH.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharH.TabIndex = 41
        Me.cmdCharH.Text = "H"
        Me.cmdCharH.UseVisualStyleBackColor = False
        '
        'cmdCharG
        '
        Me.cmdCharG.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharG.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharG.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharG.Location = New System.Drawing.Point(321, 157)
        Me.cmdCharG.Name = "cmdCharG"
        Me.cmdCharG.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharG.TabIndex = 40
        Me.cmdCharG.Text = "G"
        Me.cmdCharG.UseVisualStyleBackColor = False
        '
        'cmdCharF
        '
        Me.cmdCharF.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharF.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharF.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharF.Location = New System.Drawing.Point(275, 157)
        Me.cmdCharF.Name = "cmdCharF"
        Me.cmdCharF.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharF.TabIndex = 39
        Me.cmdCharF.Text = "F"
        Me.cmdCharF.UseVisualStyleBackColor = False
        '
        'cmdCharD
        '
        Me.cmdCharD.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharD.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharD.Location = New System.Drawing.Point(229, 157)
        Me.cmdCharD.Name = "cmdCharD"
        Me.cmdCharD.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharD.TabIndex = 38
        Me.cmdCharD.Text = "D"
        Me.cmdCharD.UseVisualStyleBackColor = False
        '
        'cmdCharS
        '
        Me.cmdCharS.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharS.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharS.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharS.Location = New System.Drawing.Point(183, 157)
        Me.cmdCharS.Name = "cmdCharS"
        Me.cmdCharS.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharS.TabIndex = 37
        Me.cmdCharS.Text = "S"
        Me.cmdCharS.UseVisualStyleBackColor = False
        '
        'cmdCharA
        '
        Me.cmdCharA.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharA.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharA.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharA.Location = New System.Drawing.Point(137, 157)
        Me.cmdCharA.Name = "cmdCharA"
        Me.cmdCharA.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharA.TabIndex = 36
        Me.cmdCharA.Text = "A"
        Me.cmdCharA.UseVisualStyleBackColor = False
        '
        'cmdCharQuestion
        '
        Me.cmdCharQuestion.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharQuestion.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharQuestion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharQuestion.Location = New System.Drawing.Point(564, 203)
        Me.cmdCharQuestion.Name = "cmdCharQuestion"
        Me.cmdCharQuestion.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharQuestion.TabIndex = 55
        Me.cmdCharQuestion.Text = "?"
        Me.cmdCharQuestion.UseVisualStyleBackColor = False
        '
        'cmdCharStop
        '
        Me.cmdCharStop.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharStop.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharStop.Location = New System.Drawing.Point(518, 203)
        Me.cmdCharStop.Name = "cmdCharStop"
        Me.cmdCharStop.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharStop.TabIndex = 54
        Me.cmdCharStop.Text = "."
        Me.cmdCharStop.UseVisualStyleBackColor = False
        '
        'cmdCharComma
        '
        Me.cmdCharComma.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharComma.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharComma.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharComma.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharComma.Location = New System.Drawing.Point(472, 203)
        Me.cmdCharComma.Name = "cmdCharComma"
        Me.cmdCharComma.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharComma.TabIndex = 53
        Me.cmdCharComma.Text = ","
        Me.cmdCharComma.UseVisualStyleBackColor = False
        '
        'cmdCharM
        '
        Me.cmdCharM.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharM.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharM.Location = New System.Drawing.Point(426, 203)
        Me.cmdCharM.Name = "cmdCharM"
        Me.cmdCharM.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharM.TabIndex = 52
        Me.cmdCharM.Text = "M"
        Me.cmdCharM.UseVisualStyleBackColor = False
        '
        'cmdCharN
        '
        Me.cmdCharN.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharN.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharN.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharN.Location = New System.Drawing.Point(380, 203)
        Me.cmdCharN.Name = "cmdCharN"
        Me.cmdCharN.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharN.TabIndex = 51
        Me.cmdCharN.Text = "N"
        Me.cmdCharN.UseVisualStyleBackColor = False
        '
        'cmdCharB
        '
        Me.cmdCharB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharB.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharB.Location = New System.Drawing.Point(334, 203)
        Me.cmdCharB.Name = "cmdCharB"
        Me.cmdCharB.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharB.TabIndex = 50
        Me.cmdCharB.Text = "B"
        Me.cmdCharB.UseVisualStyleBackColor = False
        '
        'cmdCharV
        '
        Me.cmdCharV.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharV.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharV.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharV.Location = New System.Drawing.Point(288, 203)
        Me.cmdCharV.Name = "cmdCharV"
        Me.cmdCharV.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharV.TabIndex = 49
        Me.cmdCharV.Text = "V"
        Me.cmdCharV.UseVisualStyleBackColor = False
        '
        'cmdCharC
        '
        Me.cmdCharC.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharC.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharC.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharC.Location = New System.Drawing.Point(242, 203)
        Me.cmdCharC.Name = "cmdCharC"
        Me.cmdCharC.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharC.TabIndex = 48
        Me.cmdCharC.Text = "C"
        Me.cmdCharC.UseVisualStyleBackColor = False
        '
        'cmdCharX
        '
        Me.cmdCharX.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharX.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharX.Location = New System.Drawing.Point(196, 203)
        Me.cmdCharX.Name = "cmdCharX"
        Me.cmdCharX.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharX.TabIndex = 47
        Me.cmdCharX.Text = "X"
        Me.cmdCharX.UseVisualStyleBackColor = False
        '
        'cmdCharZ
        '
        Me.cmdCharZ.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharZ.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharZ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharZ.Location = New System.Drawing.Point(150, 203)
        Me.cmdCharZ.Name = "cmdCharZ"
        Me.cmdCharZ.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharZ.TabIndex = 46
        Me.cmdCharZ.Text = "Z"
        Me.cmdCharZ.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdClear.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.Location = New System.Drawing.Point(36, 111)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(86, 40)
        Me.cmdClear.TabIndex = 13
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdCharSpace
        '
        Me.cmdCharSpace.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharSpace.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharSpace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharSpace.Location = New System.Drawing.Point(165, 249)
        Me.cmdCharSpace.Name = "cmdCharSpace"
        Me.cmdCharSpace.Size = New System.Drawing.Size(408, 40)
        Me.cmdCharSpace.TabIndex = 13
        Me.cmdCharSpace.UseVisualStyleBackColor = False
        '
        'cmdCaps
        '
        Me.cmdCaps.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCaps.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCaps.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCaps.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCaps.Location = New System.Drawing.Point(45, 157)
        Me.cmdCaps.Name = "cmdCaps"
        Me.cmdCaps.Size = New System.Drawing.Size(86, 40)
        Me.cmdCaps.TabIndex = 57
        Me.cmdCaps.Text = "CAPS"
        Me.cmdCaps.UseVisualStyleBackColor = False
        '
        'cmdShift
        '
        Me.cmdShift.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdShift.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdShift.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdShift.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShift.Location = New System.Drawing.Point(12, 203)
        Me.cmdShift.Name = "cmdShift"
        Me.cmdShift.Size = New System.Drawing.Size(86, 40)
        Me.cmdShift.TabIndex = 57
        Me.cmdShift.Text = "SHIFT"
        Me.cmdShift.UseVisualStyleBackColor = False
        '
        'txtValue
        '
        Me.txtValue.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtValue.BackColor = System.Drawing.Color.PaleTurquoise
        Me.txtValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue.Location = New System.Drawing.Point(12, 9)
        Me.txtValue.Multiline = True
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(684, 33)
        Me.txtValue.TabIndex = 0
        '
        'cmdCharMinus
        '
        Me.cmdCharMinus.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharMinus.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharMinus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharMinus.Location = New System.Drawing.Point(579, 65)
        Me.cmdCharMinus.Name = "cmdCharMinus"
        Me.cmdCharMinus.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharMinus.TabIndex = 58
        Me.cmdCharMinus.Text = "-"
        Me.cmdCharMinus.UseVisualStyleBackColor = False
        '
        'cmdCharEquil
        '
        Me.cmdCharEquil.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharEquil.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharEquil.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharEquil.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharEquil.Location = New System.Drawing.Point(625, 65)
        Me.cmdCharEquil.Name = "cmdCharEquil"
        Me.cmdCharEquil.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharEquil.TabIndex = 59
        Me.cmdCharEquil.Text = "="
        Me.cmdCharEquil.UseVisualStyleBackColor = False
        '
        'cmdCharCloseBracket
        '
        Me.cmdCharCloseBracket.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharCloseBracket.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharCloseBracket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharCloseBracket.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharCloseBracket.Location = New System.Drawing.Point(634, 111)
        Me.cmdCharCloseBracket.Name = "cmdCharCloseBracket"
        Me.cmdCharCloseBracket.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharCloseBracket.TabIndex = 61
        Me.cmdCharCloseBracket.Text = "}"
        Me.cmdCharCloseBracket.UseVisualStyleBackColor = False
        '
        'cmdCharOpenBracket
        '
        Me.cmdCharOpenBracket.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharOpenBracket.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharOpenBracket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharOpenBracket.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharOpenBracket.Location = New System.Drawing.Point(588, 111)
        Me.cmdCharOpenBracket.Name = "cmdCharOpenBracket"
        Me.cmdCharOpenBracket.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharOpenBracket.TabIndex = 60
        Me.cmdCharOpenBracket.Text = "{"
        Me.cmdCharOpenBracket.UseVisualStyleBackColor = False
        '
        'cmdCharHash
        '
        Me.cmdCharHash.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharHash.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharHash.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharHash.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharHash.Location = New System.Drawing.Point(643, 157)
        Me.cmdCharHash.Name = "cmdCharHash"
        Me.cmdCharHash.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharHash.TabIndex = 63
        Me.cmdCharHash.Text = "#"
        Me.cmdCharHash.UseVisualStyleBackColor = False
        '
        'cmdCharSemicolon
        '
        Me.cmdCharSemicolon.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharSemicolon.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharSemicolon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharSemicolon.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharSemicolon.Location = New System.Drawing.Point(551, 157)
        Me.cmdCharSemicolon.Name = "cmdCharSemicolon"
        Me.cmdCharSemicolon.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharSemicolon.TabIndex = 62
        Me.cmdCharSemicolon.Text = ";"
        Me.cmdCharSemicolon.UseVisualStyleBackColor = False
        '
        'cmdShiftRight
        '
        Me.cmdShiftRight.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdShiftRight.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdShiftRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdShiftRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShiftRight.Location = New System.Drawing.Point(610, 203)
        Me.cmdShiftRight.Name = "cmdShiftRight"
        Me.cmdShiftRight.Size = New System.Drawing.Size(86, 40)
        Me.cmdShiftRight.TabIndex = 64
        Me.cmdShiftRight.Text = "SHIFT"
        Me.cmdShiftRight.UseVisualStyleBackColor = False
        '
        'cmdCharBackslash
        '
        Me.cmdCharBackslash.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCharBackslash.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCharBackslash.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCharBackslash.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharBackslash.Location = New System.Drawing.Point(104, 203)
        Me.cmdCharBackslash.Name = "cmdCharBackslash"
        Me.cmdCharBackslash.Size = New System.Drawing.Size(40, 40)
        Me.cmdCharBackslash.TabIndex = 65
        Me.cmdCharBackslash.Text = "\"
        Me.cmdCharBackslash.UseVisualStyleBackColor = False
        '
        'kbdAlphaNumeric
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ClientSize = New System.Drawing.Size(708, 378)
        Me.Controls.Add(Me.cmdCharBackslash)
        Me.Controls.Add(Me.cmdShiftRight)
        Me.Controls.Add(Me.cmdCharHash)
        Me.Controls.Add(Me.cmdCharSemicolon)
        Me.Controls.Add(Me.cmdCharCloseBracket)
        Me.Controls.Add(Me.cmdCharOpenBracket)
        Me.Controls.Add(Me.cmdCharEquil)
        Me.Controls.Add(Me.cmdCharMinus)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.cmdShift)
        Me.Controls.Add(Me.cmdCaps)
        Me.Controls.Add(Me.cmdCharQuestion)
        Me.Controls.Add(Me.cmdCharStop)
        Me.Controls.Add(Me.cmdCharComma)
        Me.Controls.Add(Me.cmdCharM)
        Me.Controls.Add(Me.cmdCharN)
        Me.Controls.Add(Me.cmdCharB)
        Me.Controls.Add(Me.cmdCharV)
        Me.Controls.Add(Me.cmdCharC)
        Me.Controls.Add(Me.cmdCharX)
        Me.Controls.Add(Me.cmdCharZ)
        Me.Controls.Add(Me.cmdCharAT)
        Me.Controls.Add(Me.cmdCharL)
        Me.Controls.Add(Me.cmdCharK)
        Me.Controls.Add(Me.cmdCharJ)
        Me.Controls.Add(Me.cmdCharH)
        Me.Controls.Add(Me.cmdCharG)
        Me.Controls.Add(Me.cmdCharF)
        Me.Controls.Add(Me.cmdCharD)
        Me.Controls.Add(Me.cmdCharS)
        Me.Controls.Add(Me.cmdCharA)
        Me.Controls.Add(Me.cmdCharP)
        Me.Controls.Add(Me.cmdCharO)
        Me.Controls.Add(Me.cmdCharI)
        Me.Controls.Add(Me.cmdCharU)
        Me.Controls.Add(Me.cmdCharY)
        Me.Controls.Add(Me.cmdCharT)
        Me.Controls.Add(Me.cmdCharR)
        Me.Controls.Add(Me.cmdCharE)
        Me.Controls.Add(Me.cmdCharW)
        Me.Controls.Add(Me.cmdCharQ)
        Me.Controls.Add(Me.cmdChar0)
        Me.Controls.Add(Me.cmdChar9)
        Me.Controls.Add(Me.cmdChar8)
        Me.Controls.Add(Me.cmdChar7)
        Me.Controls.Add(Me.cmdChar6)
        Me.Controls.Add(Me.cmdChar5)
        Me.Controls.Add(Me.cmdChar4)
        Me.Controls.Add(Me.cmdChar3)
        Me.Controls.Add(Me.cmdChar2)
        Me.Controls.Add(Me.cmdChar1)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdCharSpace)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdEnter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "kbdAlphaNumeric"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "kbdAlphaNumeric"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdChar1 As Windows.Forms.Button
    Friend WithEvents cmdDelete As Windows.Forms.Button
    Friend WithEvents cmdCancel As Windows.Forms.Button
    Friend WithEvents cmdEnter As Windows.Forms.Button
    Friend WithEvents cmdChar2 As Windows.Forms.Button
    Friend WithEvents cmdChar3 As Windows.Forms.Button
    Friend WithEvents cmdChar4 As Windows.Forms.Button
    Friend WithEvents cmdChar5 As Windows.Forms.Button
    Friend WithEvents cmdChar6 As Windows.Forms.Button
    Friend WithEvents cmdChar7 As Windows.Forms.Button
    Friend WithEvents cmdChar8 As Windows.Forms.Button
    Friend WithEvents cmdChar9 As Windows.Forms.Button
    Friend WithEvents cmdChar0 As Windows.Forms.Button
    Friend WithEvents cmdCharP As Windows.Forms.Button
    Friend WithEvents cmdCharO As Windows.Forms.Button
    Friend WithEvents cmdCharI As Windows.Forms.Button
    Friend WithEvents cmdCharU As Windows.Forms.Button
    Friend WithEvents cmdCharY As Windows.Forms.Button
    Friend WithEvents cmdCharT As Windows.Forms.Button
    Friend WithEvents cmdCharR As Windows.Forms.Button
    Friend WithEvents cmdCharE As Windows.Forms.Button
    Friend WithEvents cmdCharW As Windows.Forms.Button
    Friend WithEvents cmdCharQ As Windows.Forms.Button
    Friend WithEvents cmdCharAT As Windows.Forms.Button
    Friend WithEvents cmdCharL As Windows.Forms.Button
    Friend WithEvents cmdCharK As Windows.Forms.Button
    Friend WithEvents cmdCharJ As Windows.Forms.Button
    Friend WithEvents cmdCharH As Windows.Forms.Button
    Friend WithEvents cmdCharG As Windows.Forms.Button
    Friend WithEvents cmdCharF As Windows.Forms.Button
    Friend WithEvents cmdCharD As Windows.Forms.Button
    Friend WithEvents cmdCharS As Windows.Forms.Button
    Friend WithEvents cmdCharA As Windows.Forms.Button
    Friend WithEvents cmdCharQuestion As Windows.Forms.Button
    Friend WithEvents cmdCharStop As Windows.Forms.Button
    Friend WithEvents cmdCharComma As Windows.Forms.Button
    Friend WithEvents cmdCharM As Windows.Forms.Button
    Friend WithEvents cmdCharN As Windows.Forms.Button
    Friend WithEvents cmdCharB As Windows.Forms.Button
    Friend WithEvents cmdCharV As Windows.Forms.Button
    Friend WithEvents cmdCharC As Windows.Forms.Button
    Friend WithEvents cmdCharX As Windows.Forms.Button
    Friend WithEvents cmdCharZ As Windows.Forms.Button
    Friend WithEvents cmdClear As Windows.Forms.Button
    Friend WithEvents cmdCharSpace As Windows.Forms.Button
    Friend WithEvents cmdCaps As Windows.Forms.Button
    Friend WithEvents cmdShift As Windows.Forms.Button
    Friend WithEvents txtValue As Windows.Forms.TextBox
    Friend WithEvents cmdCharMinus As Windows.Forms.Button
    Friend WithEvents cmdCharEquil As Windows.Forms.Button
    Friend WithEvents cmdCharCloseBracket As Windows.Forms.Button
    Friend WithEvents cmdCharOpenBracket As Windows.Forms.Button
    Friend WithEvents cmdCharHash As Windows.Forms.Button
    Friend WithEvents cmdCharSemicolon As Windows.Forms.Button
    Friend WithEvents cmdShiftRight As Windows.Forms.Button
    Friend WithEvents cmdCharBackslash As Windows.Forms.Button
End Class
