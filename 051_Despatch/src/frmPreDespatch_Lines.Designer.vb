<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreDespatch_Lines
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreDespatch_Lines))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdReleasePallets = New System.Windows.Forms.Button()
        Me.cmdViewPallets = New System.Windows.Forms.Button()
        Me.cmdPositiveRelease = New System.Windows.Forms.Button()
        Me.cmdPickPallets = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.dgPreDespatchLines = New System.Windows.Forms.DataGridView()
        Me.btnPrintDeliveryNote = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgPreDespatchLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.btnPrintDeliveryNote)
        Me.Panel1.Controls.Add(Me.cmdReleasePallets)
        Me.Panel1.Controls.Add(Me.cmdViewPallets)
        Me.Panel1.Controls.Add(Me.cmdPositiveRelease)
        Me.Panel1.Controls.Add(Me.cmdPickPallets)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(872, 119)
        Me.Panel1.TabIndex = 3
        '
        'cmdReleasePallets
        '
        Me.cmdReleasePallets.BackColor = System.Drawing.Color.LightGreen
        Me.cmdReleasePallets.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReleasePallets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReleasePallets.Image = My.Resources.Resources.Add
        Me.cmdReleasePallets.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdReleasePallets.Location = New System.Drawing.Point(418, 53)
        Me.cmdReleasePallets.Name = "cmdReleasePallets"
        Me.cmdReleasePallets.Size = New System.Drawing.Size(134, 50)
        Me.cmdReleasePallets.TabIndex = 17
        Me.cmdReleasePallets.Text = "LOAD PALLETS"
        Me.cmdReleasePallets.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdReleasePallets.UseVisualStyleBackColor = False
        '
        'cmdViewPallets
        '
        Me.cmdViewPallets.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdViewPallets.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdViewPallets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewPallets.Image = My.Resources.Resources.Search
        Me.cmdViewPallets.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdViewPallets.Location = New System.Drawing.Point(145, 53)
        Me.cmdViewPallets.Name = "cmdViewPallets"
        Me.cmdViewPallets.Size = New System.Drawing.Size(127, 50)
        Me.cmdViewPallets.TabIndex = 16
        Me.cmdViewPallets.Text = "VIEW PALLETS"
        Me.cmdViewPallets.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdViewPallets.UseVisualStyleBackColor = False
        '
        'cmdPositiveRelease
        '
        Me.cmdPositiveRelease.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdPositiveRelease.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPositiveRelease.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPositiveRelease.Image = My.Resources.Resources.print
        Me.cmdPositiveRelease.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPositiveRelease.Location = New System.Drawing.Point(278, 53)
        Me.cmdPositiveRelease.Name = "cmdPositiveRelease"
        Me.cmdPositiveRelease.Size = New System.Drawing.Size(134, 50)
        Me.cmdPositiveRelease.TabIndex = 15
        Me.cmdPositiveRelease.Text = "POSITIVE RELEASE"
        Me.cmdPositiveRelease.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPositiveRelease.UseVisualStyleBackColor = False
        '
        'cmdPickPallets
        '
        Me.cmdPickPallets.BackColor = System.Drawing.Color.LightGreen
        Me.cmdPickPallets.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPickPallets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPickPallets.Image = My.Resources.Resources.Add
        Me.cmdPickPallets.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPickPallets.Location = New System.Drawing.Point(12, 53)
        Me.cmdPickPallets.Name = "cmdPickPallets"
        Me.cmdPickPallets.Size = New System.Drawing.Size(127, 50)
        Me.cmdPickPallets.TabIndex = 14
        Me.cmdPickPallets.Text = "ASSIGN PALLETS"
        Me.cmdPickPallets.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPickPallets.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(872, 38)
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
        Me.lblTitle.Size = New System.Drawing.Size(166, 23)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "PRE-DESPATCH"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(770, 53)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'dgPreDespatchLines
        '
        Me.dgPreDespatchLines.AllowUserToAddRows = False
        Me.dgPreDespatchLines.AllowUserToDeleteRows = False
        Me.dgPreDespatchLines.AllowUserToResizeColumns = False
        Me.dgPreDespatchLines.AllowUserToResizeRows = False
        Me.dgPreDespatchLines.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgPreDespatchLines.BackgroundColor = System.Drawing.Color.White
        Me.dgPreDespatchLines.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPreDespatchLines.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgPreDespatchLines.Location = New System.Drawing.Point(0, 119)
        Me.dgPreDespatchLines.MultiSelect = False
        Me.dgPreDespatchLines.Name = "dgPreDespatchLines"
        Me.dgPreDespatchLines.ReadOnly = True
        Me.dgPreDespatchLines.RowHeadersVisible = False
        Me.dgPreDespatchLines.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgPreDespatchLines.Size = New System.Drawing.Size(872, 192)
        Me.dgPreDespatchLines.TabIndex = 4
        '
        'btnPrintDeliveryNote
        '
        Me.btnPrintDeliveryNote.BackColor = System.Drawing.Color.PowderBlue
        Me.btnPrintDeliveryNote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintDeliveryNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintDeliveryNote.Image = My.Resources.Resources.print
        Me.btnPrintDeliveryNote.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnPrintDeliveryNote.Location = New System.Drawing.Point(647, 53)
        Me.btnPrintDeliveryNote.Name = "btnPrintDeliveryNote"
        Me.btnPrintDeliveryNote.Size = New System.Drawing.Size(117, 50)
        Me.btnPrintDeliveryNote.TabIndex = 18
        Me.btnPrintDeliveryNote.Text = "DELIVERY NOTE"
        Me.btnPrintDeliveryNote.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnPrintDeliveryNote.UseVisualStyleBackColor = False
        '
        'frmPreDespatch_Lines
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(872, 311)
        Me.Controls.Add(Me.dgPreDespatchLines)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(714, 350)
        Me.Name = "frmPreDespatch_Lines"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pre-Despatch Lines"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgPreDespatchLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdPickPallets As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents dgPreDespatchLines As System.Windows.Forms.DataGridView
    Friend WithEvents cmdPositiveRelease As System.Windows.Forms.Button
    Friend WithEvents cmdViewPallets As System.Windows.Forms.Button
    Friend WithEvents cmdReleasePallets As System.Windows.Forms.Button
    Friend WithEvents btnPrintDeliveryNote As Button
End Class
