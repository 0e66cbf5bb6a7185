<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPeople_Allocation_Maintenance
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPeople_Allocation_Maintenance))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpMode = New System.Windows.Forms.GroupBox()
        Me.optIndirectTasks = New System.Windows.Forms.RadioButton()
        Me.optIndirect = New System.Windows.Forms.RadioButton()
        Me.optDirect = New System.Windows.Forms.RadioButton()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.cboPerson = New System.Windows.Forms.ComboBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblPerson = New System.Windows.Forms.Label()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.dgvPeopleAllocation = New System.Windows.Forms.DataGridView()
        Me.cmdBulkEdit = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.grpMode.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvPeopleAllocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdBulkEdit)
        Me.Panel1.Controls.Add(Me.grpMode)
        Me.Panel1.Controls.Add(Me.cmdDelete)
        Me.Panel1.Controls.Add(Me.dtpDate)
        Me.Panel1.Controls.Add(Me.cboPerson)
        Me.Panel1.Controls.Add(Me.lblDate)
        Me.Panel1.Controls.Add(Me.lblPerson)
        Me.Panel1.Controls.Add(Me.cmdEdit)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdNew)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(790, 119)
        Me.Panel1.TabIndex = 3
        '
        'grpMode
        '
        Me.grpMode.Controls.Add(Me.optIndirectTasks)
        Me.grpMode.Controls.Add(Me.optIndirect)
        Me.grpMode.Controls.Add(Me.optDirect)
        Me.grpMode.ForeColor = System.Drawing.Color.White
        Me.grpMode.Location = New System.Drawing.Point(300, 44)
        Me.grpMode.Name = "grpMode"
        Me.grpMode.Size = New System.Drawing.Size(110, 71)
        Me.grpMode.TabIndex = 21
        Me.grpMode.TabStop = False
        Me.grpMode.Text = "Mode"
        '
        'optIndirectTasks
        '
        Me.optIndirectTasks.AutoSize = True
        Me.optIndirectTasks.Location = New System.Drawing.Point(7, 48)
        Me.optIndirectTasks.Name = "optIndirectTasks"
        Me.optIndirectTasks.Size = New System.Drawing.Size(92, 17)
        Me.optIndirectTasks.TabIndex = 2
        Me.optIndirectTasks.TabStop = True
        Me.optIndirectTasks.Text = "Indirect Tasks"
        Me.optIndirectTasks.UseVisualStyleBackColor = True
        '
        'optIndirect
        '
        Me.optIndirect.AutoSize = True
        Me.optIndirect.Location = New System.Drawing.Point(7, 30)
        Me.optIndirect.Name = "optIndirect"
        Me.optIndirect.Size = New System.Drawing.Size(60, 17)
        Me.optIndirect.TabIndex = 1
        Me.optIndirect.TabStop = True
        Me.optIndirect.Text = "Indirect"
        Me.optIndirect.UseVisualStyleBackColor = True
        '
        'optDirect
        '
        Me.optDirect.AutoSize = True
        Me.optDirect.Checked = True
        Me.optDirect.Location = New System.Drawing.Point(7, 12)
        Me.optDirect.Name = "optDirect"
        Me.optDirect.Size = New System.Drawing.Size(53, 17)
        Me.optDirect.TabIndex = 0
        Me.optDirect.TabStop = True
        Me.optDirect.Text = "Direct"
        Me.optDirect.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Image = My.Resources.Resources.Delete
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdDelete.Location = New System.Drawing.Point(203, 53)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(90, 50)
        Me.cmdDelete.TabIndex = 20
        Me.cmdDelete.Text = "DELETE"
        Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(462, 84)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(132, 20)
        Me.dtpDate.TabIndex = 17
        '
        'cboPerson
        '
        Me.cboPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPerson.FormattingEnabled = True
        Me.cboPerson.Location = New System.Drawing.Point(462, 53)
        Me.cboPerson.Name = "cboPerson"
        Me.cboPerson.Size = New System.Drawing.Size(192, 21)
        Me.cboPerson.TabIndex = 16
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.ForeColor = System.Drawing.Color.White
        Me.lblDate.Location = New System.Drawing.Point(416, 90)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(30, 13)
        Me.lblDate.TabIndex = 15
        Me.lblDate.Text = "Date"
        '
        'lblPerson
        '
        Me.lblPerson.AutoSize = True
        Me.lblPerson.ForeColor = System.Drawing.Color.White
        Me.lblPerson.Location = New System.Drawing.Point(416, 56)
        Me.lblPerson.Name = "lblPerson"
        Me.lblPerson.Size = New System.Drawing.Size(40, 13)
        Me.lblPerson.TabIndex = 14
        Me.lblPerson.Text = "Person"
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEdit.Image = My.Resources.Resources.Edit
        Me.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdEdit.Location = New System.Drawing.Point(107, 53)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(90, 50)
        Me.cmdEdit.TabIndex = 13
        Me.cmdEdit.Text = "EDIT"
        Me.cmdEdit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(790, 38)
        Me.Panel2.TabIndex = 2
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(8, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(387, 23)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "PEOPLE ALLOCATION MAINTENANCE"
        '
        'cmdNew
        '
        Me.cmdNew.BackColor = System.Drawing.Color.LightGreen
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.Image = My.Resources.Resources.Add
        Me.cmdNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdNew.Location = New System.Drawing.Point(11, 53)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(90, 50)
        Me.cmdNew.TabIndex = 11
        Me.cmdNew.Text = "NEW"
        Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNew.UseVisualStyleBackColor = False
        '
        'dgvPeopleAllocation
        '
        Me.dgvPeopleAllocation.AllowUserToAddRows = False
        Me.dgvPeopleAllocation.AllowUserToDeleteRows = False
        Me.dgvPeopleAllocation.AllowUserToResizeColumns = False
        Me.dgvPeopleAllocation.AllowUserToResizeRows = False
        Me.dgvPeopleAllocation.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvPeopleAllocation.BackgroundColor = System.Drawing.Color.White
        Me.dgvPeopleAllocation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPeopleAllocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPeopleAllocation.Location = New System.Drawing.Point(0, 119)
        Me.dgvPeopleAllocation.MultiSelect = False
        Me.dgvPeopleAllocation.Name = "dgvPeopleAllocation"
        Me.dgvPeopleAllocation.ReadOnly = True
        Me.dgvPeopleAllocation.RowHeadersVisible = False
        Me.dgvPeopleAllocation.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPeopleAllocation.Size = New System.Drawing.Size(790, 242)
        Me.dgvPeopleAllocation.TabIndex = 4
        '
        'cmdBulkEdit
        '
        Me.cmdBulkEdit.BackColor = System.Drawing.Color.SkyBlue
        Me.cmdBulkEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBulkEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBulkEdit.Image = My.Resources.Resources.Edit
        Me.cmdBulkEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdBulkEdit.Location = New System.Drawing.Point(671, 53)
        Me.cmdBulkEdit.Name = "cmdBulkEdit"
        Me.cmdBulkEdit.Size = New System.Drawing.Size(90, 50)
        Me.cmdBulkEdit.TabIndex = 14
        Me.cmdBulkEdit.Text = "BULK EDIT"
        Me.cmdBulkEdit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdBulkEdit.UseVisualStyleBackColor = False
        '
        'frmPeople_Allocation_Maintenance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 361)
        Me.Controls.Add(Me.dgvPeopleAllocation)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPeople_Allocation_Maintenance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "People Allocation Maintenance || HR | People Allocation Maintenance"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grpMode.ResumeLayout(False)
        Me.grpMode.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgvPeopleAllocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents cmdEdit As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents cmdNew As Button
    Friend WithEvents dtpDate As DateTimePicker
    Friend WithEvents cboPerson As ComboBox
    Friend WithEvents lblDate As Label
    Friend WithEvents lblPerson As Label
    Friend WithEvents dgvPeopleAllocation As DataGridView
    Friend WithEvents cmdDelete As Button
    Friend WithEvents grpMode As GroupBox
    Friend WithEvents optIndirect As RadioButton
    Friend WithEvents optDirect As RadioButton
    Friend WithEvents optIndirectTasks As RadioButton
    Friend WithEvents cmdBulkEdit As Button
End Class
