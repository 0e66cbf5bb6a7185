<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQA_Attribute_Generate_Specification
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQA_Attribute_Generate_Specification))
        Me.lblQAAttributes = New System.Windows.Forms.Label()
        Me.dgSpecificationItemDetails = New System.Windows.Forms.DataGridView()
        Me.cboSpecification = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboProductGroup = New System.Windows.Forms.ComboBox()
        Me.cmdCancle = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dtpValidFrom = New System.Windows.Forms.DateTimePicker()
        Me.dtpValidTo = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboCustomer = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.optAmberValues = New System.Windows.Forms.RadioButton()
        Me.optGreenValues = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        CType(Me.dgSpecificationItemDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblQAAttributes
        '
        Me.lblQAAttributes.AutoSize = True
        Me.lblQAAttributes.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblQAAttributes.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQAAttributes.ForeColor = System.Drawing.Color.White
        Me.lblQAAttributes.Location = New System.Drawing.Point(8, 5)
        Me.lblQAAttributes.Name = "lblQAAttributes"
        Me.lblQAAttributes.Size = New System.Drawing.Size(296, 23)
        Me.lblQAAttributes.TabIndex = 48
        Me.lblQAAttributes.Text = "GENERATE SPECIFICATION"
        '
        'dgSpecificationItemDetails
        '
        Me.dgSpecificationItemDetails.AllowUserToAddRows = False
        Me.dgSpecificationItemDetails.AllowUserToDeleteRows = False
        Me.dgSpecificationItemDetails.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgSpecificationItemDetails.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgSpecificationItemDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSpecificationItemDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgSpecificationItemDetails.Location = New System.Drawing.Point(0, 126)
        Me.dgSpecificationItemDetails.MultiSelect = False
        Me.dgSpecificationItemDetails.Name = "dgSpecificationItemDetails"
        Me.dgSpecificationItemDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgSpecificationItemDetails.Size = New System.Drawing.Size(853, 385)
        Me.dgSpecificationItemDetails.TabIndex = 49
        '
        'cboSpecification
        '
        Me.cboSpecification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpecification.FormattingEnabled = True
        Me.cboSpecification.Location = New System.Drawing.Point(511, 45)
        Me.cboSpecification.Name = "cboSpecification"
        Me.cboSpecification.Size = New System.Drawing.Size(121, 21)
        Me.cboSpecification.TabIndex = 50
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(424, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "Specification"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(9, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Select All"
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.BackColor = System.Drawing.Color.DimGray
        Me.chkSelectAll.Checked = True
        Me.chkSelectAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSelectAll.Location = New System.Drawing.Point(76, 106)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(15, 14)
        Me.chkSelectAll.TabIndex = 53
        Me.chkSelectAll.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.DimGray
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(207, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 13)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "Product Group"
        '
        'cboProductGroup
        '
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(297, 45)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(121, 21)
        Me.cboProductGroup.TabIndex = 54
        '
        'cmdCancle
        '
        Me.cmdCancle.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancle.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancle.Image = My.Resources.Resources.delete_cross
        Me.cmdCancle.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancle.Location = New System.Drawing.Point(105, 47)
        Me.cmdCancle.Name = "cmdCancle"
        Me.cmdCancle.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancle.TabIndex = 57
        Me.cmdCancle.Text = "CANCEL"
        Me.cmdCancle.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancle.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(9, 47)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 56
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.dtpValidFrom)
        Me.Panel1.Controls.Add(Me.dtpValidTo)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.cboCustomer)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtReference)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.optAmberValues)
        Me.Panel1.Controls.Add(Me.optGreenValues)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdCancle)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.cboSpecification)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboProductGroup)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.chkSelectAll)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(853, 126)
        Me.Panel1.TabIndex = 58
        '
        'dtpValidFrom
        '
        Me.dtpValidFrom.Location = New System.Drawing.Point(511, 77)
        Me.dtpValidFrom.Name = "dtpValidFrom"
        Me.dtpValidFrom.Size = New System.Drawing.Size(121, 20)
        Me.dtpValidFrom.TabIndex = 67
        '
        'dtpValidTo
        '
        Me.dtpValidTo.Location = New System.Drawing.Point(711, 78)
        Me.dtpValidTo.Name = "dtpValidTo"
        Me.dtpValidTo.Size = New System.Drawing.Size(127, 20)
        Me.dtpValidTo.TabIndex = 66
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.DimGray
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(424, 82)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 13)
        Me.Label7.TabIndex = 65
        Me.Label7.Text = "Valid from"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.DimGray
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(638, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "Valid to"
        '
        'cboCustomer
        '
        Me.cboCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(297, 74)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(121, 21)
        Me.cboCustomer.TabIndex = 63
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.DimGray
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(209, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 62
        Me.Label5.Text = "Customer"
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(711, 45)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(127, 20)
        Me.txtReference.TabIndex = 61
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.DimGray
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(638, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 60
        Me.Label2.Text = "Reference"
        '
        'optAmberValues
        '
        Me.optAmberValues.AutoSize = True
        Me.optAmberValues.ForeColor = System.Drawing.Color.White
        Me.optAmberValues.Location = New System.Drawing.Point(247, 102)
        Me.optAmberValues.Name = "optAmberValues"
        Me.optAmberValues.Size = New System.Drawing.Size(137, 17)
        Me.optAmberValues.TabIndex = 59
        Me.optAmberValues.Text = "Use Amber RAG values"
        Me.optAmberValues.UseVisualStyleBackColor = True
        '
        'optGreenValues
        '
        Me.optGreenValues.AutoSize = True
        Me.optGreenValues.Checked = True
        Me.optGreenValues.ForeColor = System.Drawing.Color.White
        Me.optGreenValues.Location = New System.Drawing.Point(101, 103)
        Me.optGreenValues.Name = "optGreenValues"
        Me.optGreenValues.Size = New System.Drawing.Size(136, 17)
        Me.optGreenValues.TabIndex = 58
        Me.optGreenValues.TabStop = True
        Me.optGreenValues.Text = "Use Green RAG values"
        Me.optGreenValues.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblQAAttributes)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.ForeColor = System.Drawing.Color.White
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(853, 38)
        Me.Panel2.TabIndex = 0
        '
        'frmQA_Attribute_Generate_Specification
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(853, 511)
        Me.Controls.Add(Me.dgSpecificationItemDetails)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(869, 318)
        Me.Name = "frmQA_Attribute_Generate_Specification"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Generate Specification || QA | QA Attribute Maintenance | QA Attribute Generate " & _
    "Specification"
        CType(Me.dgSpecificationItemDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblQAAttributes As Label
    Friend WithEvents dgSpecificationItemDetails As DataGridView
    Friend WithEvents cboSpecification As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents chkSelectAll As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cboProductGroup As ComboBox
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdCancle As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents optAmberValues As RadioButton
    Friend WithEvents optGreenValues As RadioButton
    Friend WithEvents dtpValidFrom As DateTimePicker
    Friend WithEvents dtpValidTo As DateTimePicker
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents cboCustomer As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtReference As TextBox
    Friend WithEvents Label2 As Label
End Class
