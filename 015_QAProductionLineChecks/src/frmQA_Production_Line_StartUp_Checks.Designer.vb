<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQA_Production_Line_StartUp_Checks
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQA_Production_Line_StartUp_Checks))
        Me.lblProductionLine = New System.Windows.Forms.Label()
        Me.dgQACheckItems = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblHeaderStatus = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSelectLine = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdHistory = New System.Windows.Forms.Button()
        CType(Me.dgQACheckItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblProductionLine
        '
        Me.lblProductionLine.AutoSize = True
        Me.lblProductionLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblProductionLine.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductionLine.ForeColor = System.Drawing.Color.White
        Me.lblProductionLine.Location = New System.Drawing.Point(3, 8)
        Me.lblProductionLine.Name = "lblProductionLine"
        Me.lblProductionLine.Size = New System.Drawing.Size(387, 23)
        Me.lblProductionLine.TabIndex = 48
        Me.lblProductionLine.Text = "Production Line Startup\Close"
        '
        'dgQACheckItems
        '
        Me.dgQACheckItems.AllowUserToAddRows = False
        Me.dgQACheckItems.AllowUserToDeleteRows = False
        Me.dgQACheckItems.AllowUserToResizeColumns = False
        Me.dgQACheckItems.AllowUserToResizeRows = False
        Me.dgQACheckItems.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgQACheckItems.BackgroundColor = System.Drawing.Color.White
        Me.dgQACheckItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ActiveBorder
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgQACheckItems.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgQACheckItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Green
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgQACheckItems.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgQACheckItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgQACheckItems.Location = New System.Drawing.Point(0, 125)
        Me.dgQACheckItems.MultiSelect = False
        Me.dgQACheckItems.Name = "dgQACheckItems"
        Me.dgQACheckItems.ReadOnly = True
        Me.dgQACheckItems.RowHeadersVisible = False
        Me.dgQACheckItems.RowTemplate.Height = 50
        Me.dgQACheckItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgQACheckItems.Size = New System.Drawing.Size(828, 334)
        Me.dgQACheckItems.TabIndex = 49
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(231, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "Check Status"
        '
        'lblHeaderStatus
        '
        Me.lblHeaderStatus.AutoSize = True
        Me.lblHeaderStatus.BackColor = System.Drawing.Color.DimGray
        Me.lblHeaderStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderStatus.ForeColor = System.Drawing.Color.White
        Me.lblHeaderStatus.Location = New System.Drawing.Point(230, 57)
        Me.lblHeaderStatus.Name = "lblHeaderStatus"
        Me.lblHeaderStatus.Size = New System.Drawing.Size(155, 24)
        Me.lblHeaderStatus.TabIndex = 56
        Me.lblHeaderStatus.Text = "{Header Status}"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(119, 44)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 54
        Me.cmdCancel.Text = "CLOSE"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSelectLine
        '
        Me.cmdSelectLine.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdSelectLine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelectLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectLine.Image = My.Resources.Resources.Add
        Me.cmdSelectLine.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSelectLine.Location = New System.Drawing.Point(7, 44)
        Me.cmdSelectLine.Name = "cmdSelectLine"
        Me.cmdSelectLine.Size = New System.Drawing.Size(106, 50)
        Me.cmdSelectLine.TabIndex = 47
        Me.cmdSelectLine.Text = "SELECT LINE"
        Me.cmdSelectLine.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSelectLine.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblProductionLine)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(828, 38)
        Me.Panel1.TabIndex = 57
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DimGray
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.lblHeaderStatus)
        Me.Panel2.Controls.Add(Me.cmdHistory)
        Me.Panel2.Controls.Add(Me.cmdSelectLine)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.cmdCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(828, 125)
        Me.Panel2.TabIndex = 58
        '
        'cmdHistory
        '
        Me.cmdHistory.BackColor = System.Drawing.Color.PeachPuff
        Me.cmdHistory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHistory.Image = My.Resources.Resources.Search
        Me.cmdHistory.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdHistory.Location = New System.Drawing.Point(710, 44)
        Me.cmdHistory.Name = "cmdHistory"
        Me.cmdHistory.Size = New System.Drawing.Size(106, 50)
        Me.cmdHistory.TabIndex = 47
        Me.cmdHistory.Text = "HISTORY"
        Me.cmdHistory.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdHistory.UseVisualStyleBackColor = False
        '
        'frmQA_Production_Line_StartUp_Checks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(828, 459)
        Me.Controls.Add(Me.dgQACheckItems)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(844, 498)
        Me.Name = "frmQA_Production_Line_StartUp_Checks"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Production Line Start Up\Close || QA | QA Production Line Checks |  QA Producti" & _
    "on Line Start Up Checks"
        CType(Me.dgQACheckItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdSelectLine As System.Windows.Forms.Button
    Friend WithEvents lblProductionLine As System.Windows.Forms.Label
    Friend WithEvents dgQACheckItems As System.Windows.Forms.DataGridView
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblHeaderStatus As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdHistory As System.Windows.Forms.Button

End Class
