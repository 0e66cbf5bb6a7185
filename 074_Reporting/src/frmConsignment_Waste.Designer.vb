<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsignment_Waste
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsignment_Waste))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkPrintToPrinter = New System.Windows.Forms.CheckBox()
        Me.cmdPrint_Range = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkStatus = New System.Windows.Forms.CheckedListBox()
        Me.dtpConsignmentDateTo = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtpConsignmentDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboSupplier = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.splitMain = New System.Windows.Forms.SplitContainer()
        Me.dgvConsignmentUseDetails = New System.Windows.Forms.DataGridView()
        Me.dgvConsignmentHeader = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitMain.Panel1.SuspendLayout()
        Me.splitMain.Panel2.SuspendLayout()
        Me.splitMain.SuspendLayout()
        CType(Me.dgvConsignmentUseDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvConsignmentHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.chkPrintToPrinter)
        Me.Panel1.Controls.Add(Me.cmdPrint_Range)
        Me.Panel1.Controls.Add(Me.cmdPrint)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.chkStatus)
        Me.Panel1.Controls.Add(Me.dtpConsignmentDateTo)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.dtpConsignmentDateFrom)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.cboSupplier)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1100, 126)
        Me.Panel1.TabIndex = 4
        '
        'chkPrintToPrinter
        '
        Me.chkPrintToPrinter.AutoSize = True
        Me.chkPrintToPrinter.ForeColor = System.Drawing.Color.White
        Me.chkPrintToPrinter.Location = New System.Drawing.Point(12, 103)
        Me.chkPrintToPrinter.Name = "chkPrintToPrinter"
        Me.chkPrintToPrinter.Size = New System.Drawing.Size(96, 17)
        Me.chkPrintToPrinter.TabIndex = 79
        Me.chkPrintToPrinter.Text = "Print To Printer"
        Me.chkPrintToPrinter.UseVisualStyleBackColor = True
        '
        'cmdPrint_Range
        '
        Me.cmdPrint_Range.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdPrint_Range.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint_Range.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint_Range.Image = My.Resources.Resources.print
        Me.cmdPrint_Range.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint_Range.Location = New System.Drawing.Point(149, 52)
        Me.cmdPrint_Range.Name = "cmdPrint_Range"
        Me.cmdPrint_Range.Size = New System.Drawing.Size(112, 50)
        Me.cmdPrint_Range.TabIndex = 78
        Me.cmdPrint_Range.Text = "PRINT (RANGE)"
        Me.cmdPrint_Range.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint_Range.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(12, 52)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(131, 50)
        Me.cmdPrint.TabIndex = 77
        Me.cmdPrint.Text = "PRINT (SELECTED)"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(780, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "Status"
        '
        'chkStatus
        '
        Me.chkStatus.CheckOnClick = True
        Me.chkStatus.FormattingEnabled = True
        Me.chkStatus.Location = New System.Drawing.Point(829, 42)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(144, 64)
        Me.chkStatus.TabIndex = 75
        '
        'dtpConsignmentDateTo
        '
        Me.dtpConsignmentDateTo.Location = New System.Drawing.Point(391, 81)
        Me.dtpConsignmentDateTo.Name = "dtpConsignmentDateTo"
        Me.dtpConsignmentDateTo.Size = New System.Drawing.Size(145, 20)
        Me.dtpConsignmentDateTo.TabIndex = 74
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(267, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 13)
        Me.Label6.TabIndex = 72
        Me.Label6.Text = "Consignment Date To"
        '
        'dtpConsignmentDateFrom
        '
        Me.dtpConsignmentDateFrom.Location = New System.Drawing.Point(391, 52)
        Me.dtpConsignmentDateFrom.Name = "dtpConsignmentDateFrom"
        Me.dtpConsignmentDateFrom.Size = New System.Drawing.Size(145, 20)
        Me.dtpConsignmentDateFrom.TabIndex = 70
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(267, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 13)
        Me.Label4.TabIndex = 69
        Me.Label4.Text = "Consignment Date From"
        '
        'cboSupplier
        '
        Me.cboSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSupplier.FormattingEnabled = True
        Me.cboSupplier.Location = New System.Drawing.Point(593, 52)
        Me.cboSupplier.Name = "cboSupplier"
        Me.cboSupplier.Size = New System.Drawing.Size(181, 21)
        Me.cboSupplier.TabIndex = 64
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(542, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 63
        Me.Label1.Text = "Supplier"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(992, 52)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 62
        Me.cmdCancel.Text = "CLOSE"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1100, 38)
        Me.Panel2.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(12, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(231, 23)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "CONSIGNMENT WASTE"
        '
        'splitMain
        '
        Me.splitMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitMain.Location = New System.Drawing.Point(0, 126)
        Me.splitMain.Name = "splitMain"
        Me.splitMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitMain.Panel1
        '
        Me.splitMain.Panel1.Controls.Add(Me.dgvConsignmentHeader)
        '
        'splitMain.Panel2
        '
        Me.splitMain.Panel2.Controls.Add(Me.dgvConsignmentUseDetails)
        Me.splitMain.Panel2Collapsed = True
        Me.splitMain.Size = New System.Drawing.Size(1100, 276)
        Me.splitMain.SplitterDistance = 130
        Me.splitMain.TabIndex = 5
        '
        'dgvConsignmentUseDetails
        '
        Me.dgvConsignmentUseDetails.AllowUserToAddRows = False
        Me.dgvConsignmentUseDetails.AllowUserToDeleteRows = False
        Me.dgvConsignmentUseDetails.AllowUserToResizeColumns = False
        Me.dgvConsignmentUseDetails.AllowUserToResizeRows = False
        Me.dgvConsignmentUseDetails.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvConsignmentUseDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvConsignmentUseDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvConsignmentUseDetails.Location = New System.Drawing.Point(0, 0)
        Me.dgvConsignmentUseDetails.MultiSelect = False
        Me.dgvConsignmentUseDetails.Name = "dgvConsignmentUseDetails"
        Me.dgvConsignmentUseDetails.ReadOnly = True
        Me.dgvConsignmentUseDetails.RowHeadersVisible = False
        Me.dgvConsignmentUseDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvConsignmentUseDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvConsignmentUseDetails.Size = New System.Drawing.Size(150, 46)
        Me.dgvConsignmentUseDetails.TabIndex = 7
        '
        'dgvConsignmentHeader
        '
        Me.dgvConsignmentHeader.AllowUserToAddRows = False
        Me.dgvConsignmentHeader.AllowUserToDeleteRows = False
        Me.dgvConsignmentHeader.AllowUserToResizeColumns = False
        Me.dgvConsignmentHeader.AllowUserToResizeRows = False
        Me.dgvConsignmentHeader.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvConsignmentHeader.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvConsignmentHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvConsignmentHeader.Location = New System.Drawing.Point(0, 0)
        Me.dgvConsignmentHeader.MultiSelect = False
        Me.dgvConsignmentHeader.Name = "dgvConsignmentHeader"
        Me.dgvConsignmentHeader.ReadOnly = True
        Me.dgvConsignmentHeader.RowHeadersVisible = False
        Me.dgvConsignmentHeader.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvConsignmentHeader.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvConsignmentHeader.Size = New System.Drawing.Size(1100, 276)
        Me.dgvConsignmentHeader.TabIndex = 7
        '
        'frmConsignment_Waste
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1100, 402)
        Me.Controls.Add(Me.splitMain)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmConsignment_Waste"
        Me.Text = "Consignment Waste || System | Reporting | Consignment Waste"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.splitMain.Panel1.ResumeLayout(False)
        Me.splitMain.Panel2.ResumeLayout(False)
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitMain.ResumeLayout(False)
        CType(Me.dgvConsignmentUseDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvConsignmentHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents chkStatus As CheckedListBox
    Friend WithEvents dtpConsignmentDateTo As DateTimePicker
    Friend WithEvents Label6 As Label
    Friend WithEvents dtpConsignmentDateFrom As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents cboSupplier As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents splitMain As SplitContainer
    Friend WithEvents dgvConsignmentUseDetails As DataGridView
    Friend WithEvents cmdPrint As Button
    Friend WithEvents cmdPrint_Range As Button
    Friend WithEvents chkPrintToPrinter As CheckBox
    Friend WithEvents dgvConsignmentHeader As DataGridView
End Class
