<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDespatch_Source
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDespatch_Source))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboProductGroup = New EvtaVio.WELTERACombo()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblDespatchSource = New System.Windows.Forms.Label()
        Me.dgSource = New System.Windows.Forms.DataGridView()
        Me.optViaDirects = New System.Windows.Forms.RadioButton()
        Me.optViaProduction = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.optBoth = New System.Windows.Forms.RadioButton()
        Me.chkSummary = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.chkAutoPrint)
        Me.Panel1.Controls.Add(Me.cmdPrint)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(400, 126)
        Me.Panel1.TabIndex = 0
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.BackColor = System.Drawing.Color.DimGray
        Me.chkAutoPrint.Checked = My.MySettings.Default.Print
        Me.chkAutoPrint.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "Print", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkAutoPrint.ForeColor = System.Drawing.Color.White
        Me.chkAutoPrint.Location = New System.Drawing.Point(267, 106)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(96, 17)
        Me.chkAutoPrint.TabIndex = 110
        Me.chkAutoPrint.Text = "Send to Printer"
        Me.chkAutoPrint.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.Aqua
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(267, 49)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(105, 50)
        Me.cmdPrint.TabIndex = 109
        Me.cmdPrint.Text = "Report"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(65, 230)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 115
        Me.Label4.Text = "Product Group"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(201, 183)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 99
        Me.Label1.Text = "Despatched Date To:"
        '
        'cboProductGroup
        '
        Me.cboProductGroup.DisplayColumns = Nothing
        Me.cboProductGroup.DisplaySeperator = ""
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.ExactMatch = True
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(68, 244)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(197, 21)
        Me.cboProductGroup.SupressKeys = False
        Me.cboProductGroup.TabIndex = 114
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(204, 199)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(115, 20)
        Me.dtpDateTo.TabIndex = 98
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(68, 199)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(115, 20)
        Me.dtpDateFrom.TabIndex = 96
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(65, 183)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 97
        Me.Label3.Text = "Despatched Date From:"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblDespatchSource)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(400, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblDespatchSource
        '
        Me.lblDespatchSource.AutoSize = True
        Me.lblDespatchSource.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblDespatchSource.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatchSource.ForeColor = System.Drawing.Color.White
        Me.lblDespatchSource.Location = New System.Drawing.Point(12, 9)
        Me.lblDespatchSource.Name = "lblDespatchSource"
        Me.lblDespatchSource.Size = New System.Drawing.Size(205, 23)
        Me.lblDespatchSource.TabIndex = 86
        Me.lblDespatchSource.Text = "DESPATCH SOURCE"
        '
        'dgSource
        '
        Me.dgSource.AllowUserToAddRows = False
        Me.dgSource.AllowUserToDeleteRows = False
        Me.dgSource.AllowUserToResizeRows = False
        Me.dgSource.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSource.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgSource.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgSource.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgSource.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSource.Location = New System.Drawing.Point(2, 132)
        Me.dgSource.MultiSelect = False
        Me.dgSource.Name = "dgSource"
        Me.dgSource.ReadOnly = True
        Me.dgSource.RowHeadersVisible = False
        Me.dgSource.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgSource.Size = New System.Drawing.Size(379, 0)
        Me.dgSource.TabIndex = 112
        Me.dgSource.Visible = False
        '
        'optViaDirects
        '
        Me.optViaDirects.AutoSize = True
        Me.optViaDirects.ForeColor = System.Drawing.Color.Black
        Me.optViaDirects.Location = New System.Drawing.Point(223, 138)
        Me.optViaDirects.Name = "optViaDirects"
        Me.optViaDirects.Size = New System.Drawing.Size(58, 17)
        Me.optViaDirects.TabIndex = 111
        Me.optViaDirects.Text = "Directs"
        Me.optViaDirects.UseVisualStyleBackColor = True
        '
        'optViaProduction
        '
        Me.optViaProduction.AutoSize = True
        Me.optViaProduction.Checked = True
        Me.optViaProduction.Location = New System.Drawing.Point(125, 138)
        Me.optViaProduction.Name = "optViaProduction"
        Me.optViaProduction.Size = New System.Drawing.Size(94, 17)
        Me.optViaProduction.TabIndex = 116
        Me.optViaProduction.TabStop = True
        Me.optViaProduction.Text = "Via Production"
        Me.optViaProduction.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(65, 140)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 117
        Me.Label2.Text = "Source"
        '
        'optBoth
        '
        Me.optBoth.AutoSize = True
        Me.optBoth.Location = New System.Drawing.Point(287, 138)
        Me.optBoth.Name = "optBoth"
        Me.optBoth.Size = New System.Drawing.Size(47, 17)
        Me.optBoth.TabIndex = 118
        Me.optBoth.TabStop = True
        Me.optBoth.Text = "Both"
        Me.optBoth.UseVisualStyleBackColor = True
        '
        'chkSummary
        '
        Me.chkSummary.AutoSize = True
        Me.chkSummary.Location = New System.Drawing.Point(68, 163)
        Me.chkSummary.Name = "chkSummary"
        Me.chkSummary.Size = New System.Drawing.Size(110, 17)
        Me.chkSummary.TabIndex = 119
        Me.chkSummary.Text = "Summary Version "
        Me.chkSummary.UseVisualStyleBackColor = True
        '
        'frmDespatch_Source
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 277)
        Me.Controls.Add(Me.chkSummary)
        Me.Controls.Add(Me.optBoth)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.optViaProduction)
        Me.Controls.Add(Me.optViaDirects)
        Me.Controls.Add(Me.dgSource)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cboProductGroup)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(400, 316)
        Me.MinimizeBox = False
        Me.Name = "frmDespatch_Source"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Despatch Source || System | Reporting | Despatch Source"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblDespatchSource As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboProductGroup As EvtaVio.WELTERACombo
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents dgSource As System.Windows.Forms.DataGridView
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents optViaDirects As System.Windows.Forms.RadioButton
    Friend WithEvents optViaProduction As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents optBoth As System.Windows.Forms.RadioButton
    Friend WithEvents chkSummary As CheckBox
End Class
