<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomer_Returns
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomer_Returns))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dtpRequiredDateTo = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboDeliveryNote = New System.Windows.Forms.ComboBox
        Me.dtpRequiredDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboCustomer = New System.Windows.Forms.ComboBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblCustomerReturns = New System.Windows.Forms.Label
        Me.dgPallets = New System.Windows.Forms.DataGridView
        Me.cmdReturnStock = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboDepot = New System.Windows.Forms.ComboBox
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgPallets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.cboDepot)
        Me.Panel1.Controls.Add(Me.dtpRequiredDateTo)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.cboDeliveryNote)
        Me.Panel1.Controls.Add(Me.dtpRequiredDateFrom)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboCustomer)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1040, 126)
        Me.Panel1.TabIndex = 0
        '
        'dtpRequiredDateTo
        '
        Me.dtpRequiredDateTo.Location = New System.Drawing.Point(220, 104)
        Me.dtpRequiredDateTo.Name = "dtpRequiredDateTo"
        Me.dtpRequiredDateTo.Size = New System.Drawing.Size(131, 20)
        Me.dtpRequiredDateTo.TabIndex = 90
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.DimGray
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(217, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 13)
        Me.Label4.TabIndex = 89
        Me.Label4.Text = "Required Date To"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(379, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 88
        Me.Label3.Text = "Delivery Note"
        '
        'cboDeliveryNote
        '
        Me.cboDeliveryNote.FormattingEnabled = True
        Me.cboDeliveryNote.Location = New System.Drawing.Point(382, 63)
        Me.cboDeliveryNote.Name = "cboDeliveryNote"
        Me.cboDeliveryNote.Size = New System.Drawing.Size(133, 21)
        Me.cboDeliveryNote.TabIndex = 87
        '
        'dtpRequiredDateFrom
        '
        Me.dtpRequiredDateFrom.Location = New System.Drawing.Point(220, 64)
        Me.dtpRequiredDateFrom.Name = "dtpRequiredDateFrom"
        Me.dtpRequiredDateFrom.Size = New System.Drawing.Size(131, 20)
        Me.dtpRequiredDateFrom.TabIndex = 86
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.DimGray
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(217, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "Required Date From"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 84
        Me.Label1.Text = "Customer"
        '
        'cboCustomer
        '
        Me.cboCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(12, 63)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(177, 21)
        Me.cboCustomer.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblCustomerReturns)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1037, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblCustomerReturns
        '
        Me.lblCustomerReturns.AutoSize = True
        Me.lblCustomerReturns.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCustomerReturns.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomerReturns.ForeColor = System.Drawing.Color.White
        Me.lblCustomerReturns.Location = New System.Drawing.Point(3, 9)
        Me.lblCustomerReturns.Name = "lblCustomerReturns"
        Me.lblCustomerReturns.Size = New System.Drawing.Size(218, 23)
        Me.lblCustomerReturns.TabIndex = 80
        Me.lblCustomerReturns.Text = "CUSTOMER RETURNS"
        '
        'dgPallets
        '
        Me.dgPallets.AllowUserToAddRows = False
        Me.dgPallets.AllowUserToDeleteRows = False
        Me.dgPallets.AllowUserToResizeRows = False
        Me.dgPallets.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgPallets.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgPallets.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgPallets.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgPallets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPallets.Location = New System.Drawing.Point(12, 132)
        Me.dgPallets.MultiSelect = False
        Me.dgPallets.Name = "dgPallets"
        Me.dgPallets.RowHeadersVisible = False
        Me.dgPallets.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgPallets.Size = New System.Drawing.Size(994, 250)
        Me.dgPallets.TabIndex = 88
        '
        'cmdReturnStock
        '
        Me.cmdReturnStock.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReturnStock.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdReturnStock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReturnStock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReturnStock.Image = My.Resources.Resources.save_small
        Me.cmdReturnStock.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdReturnStock.Location = New System.Drawing.Point(442, 405)
        Me.cmdReturnStock.Name = "cmdReturnStock"
        Me.cmdReturnStock.Size = New System.Drawing.Size(134, 50)
        Me.cmdReturnStock.TabIndex = 89
        Me.cmdReturnStock.Text = "RETURN STOCK"
        Me.cmdReturnStock.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdReturnStock.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.DimGray
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(12, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 13)
        Me.Label5.TabIndex = 92
        Me.Label5.Text = "Depot"
        '
        'cboDepot
        '
        Me.cboDepot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepot.FormattingEnabled = True
        Me.cboDepot.Location = New System.Drawing.Point(12, 102)
        Me.cboDepot.Name = "cboDepot"
        Me.cboDepot.Size = New System.Drawing.Size(177, 21)
        Me.cboDepot.TabIndex = 91
        '
        'frmCustomer_Returns
        '
        Me.AcceptButton = Me.cmdReturnStock
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 476)
        Me.Controls.Add(Me.cmdReturnStock)
        Me.Controls.Add(Me.dgPallets)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCustomer_Returns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stock || Stock_Adjustments | Customer Returns"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgPallets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cboCustomer As System.Windows.Forms.ComboBox
    Friend WithEvents lblCustomerReturns As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpRequiredDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboDeliveryNote As System.Windows.Forms.ComboBox
    Friend WithEvents dgPallets As System.Windows.Forms.DataGridView
    Friend WithEvents cmdReturnStock As System.Windows.Forms.Button
    Friend WithEvents dtpRequiredDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboDepot As System.Windows.Forms.ComboBox
End Class
