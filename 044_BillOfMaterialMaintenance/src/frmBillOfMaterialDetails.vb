' Edits one bill-of-material line of a product: its product group, its material, and either a
' produce percentage or a number of units, depending on the product's BOMPercentage flag. The
' caller opens the form through the shadowing ShowDialog, which sets the line and product before
' Load runs. Load fills the group list and then calls the group-change handler, which
' booIsFormLoad holds back until then, to fill the material list for the configured usage mode.
' LoadData then caps the percentage or units at what the other lines, summed from the grid on
' frmBillOfMaterialProduct, leave free. Save validates the input, converts grams back to kilograms
' and stores the line.
Imports System.Windows.Forms
Imports EvtaVio
Imports DalviTra
Imports DalviTra.Settings
Imports DalviTra.Extensions
Imports Common_Tasks
Imports DalviTra.Functions

Public Class frmBillOfMaterialDetails
    Protected BillOfMaterial As Bill_Of_Material
    Protected ProductGroup As Product_Group
    Protected ProductID As Guid
    ''' <summary>
    ''' Raw material usage mode read from settings. It is read again in Load and in the group
    ''' handler, and the handler compares it case-insensitively with PREALLOCATIONBATCH,
    ''' AUTOALLOCATIONBATCH and AUTOORDERALLOCATIONBATCH.
    ''' </summary>
    Protected ProcessMode As String = String.Empty
    ''' <summary>
    ''' Stays False until Load has bound the group list, so the handler does nothing for the
    ''' SelectedValueChanged events raised by that binding.
    ''' </summary>
    Protected booIsFormLoad As Boolean = False
    ''' <summary>
    ''' Units of measure listed for "Produce". Load, LoadData and Save look up its 'Kg(s)' row to
    ''' decide whether units are entered in grams and stored in kilograms.
    ''' </summary>
    Protected dtUnitOfMeasures As DataTable

    ''' <summary>
    ''' Load reads BillOfMaterial and ProductID, so the form must be opened through this overload. A
    ''' Guid.Empty ID means a new line, which is tied to the given product before the dialog shows.
    ''' </summary>
    Public Shadows Function ShowDialog(ID As Guid, ProductID_ As Guid) As System.Windows.Forms.DialogResult
        BillOfMaterial = New Bill_Of_Material(ID)
        ProductID = ProductID_
        If ID = Guid.Empty Then
            BillOfMaterial.Product = ProductID
        End If
        ShowDialog = MyBase.ShowDialog()
    End Function
    Private Sub frmBillOfMaterialDetails_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed on close, so each edit needs a new instance.
        Me.Dispose()
    End Sub
    Private Sub frmBillOfMaterialDetails_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim oProduct As Product
        Try
            dtUnitOfMeasures = Unit_Of_Measure.List("Produce")
            oProduct = New Product(ProductID)
            If oProduct.BOMPercentage Then
                lblBillOfMaterialMethod.Text = "Percentage Split"
                numProducePercentage.Visible = True
                lblProducePercentage.Visible = True
                numProduceUnits.Visible = False
                lblProduceUnits.Visible = False
                lblGrams.Visible = False
                lblByPackWarning.Visible = False
            Else
                lblBillOfMaterialMethod.Text = "By Units"
                numProducePercentage.Visible = False
                lblProducePercentage.Visible = False
                numProduceUnits.Visible = True
                lblProduceUnits.Visible = True
                lblGrams.Visible = True
                lblByPackWarning.Visible = True
            End If
            lblProduct.Text = New Product(ProductID).Name
            ' The current line's product group is passed to the list call before LoadData selects
            ' it in the combo.
            cboProductGroup.DataSource = Product_Group.ProductGroups(True, , BillOfMaterial.ProductGroup, True)
            cboProductGroup.ValueMember = "ID"
            cboProductGroup.DisplayColumns = "Name"
            ProcessMode = DalviTra.Settings.Setting("Production_Raw_Materual_Usage_Mode", False)
            booIsFormLoad = True
            ' Fills the material list now that the groups are bound. On this first call Tag is
            ' still Nothing, so Convert.ToDecimal gives 0 for the percentage bounds until LoadData
            ' sets Tag.
            cboPrductGroup_SelectedValueChanged(Me, e)
            ProcessMode = DalviTra.Settings.Setting("Production_Raw_Materual_Usage_Mode", False)
            ' Products measured by units are only accepted when the mode contains ORDER, e.g.
            ' AUTOORDERALLOCATIONBATCH. In other modes an error is shown and the form closes.
            If Not ProcessMode.ToUpper.Contains("ORDER") AndAlso oProduct.BOMPercentage = False Then
                MessageBox.Show(My.Resources.Strings.Product_BOM_Units_Error_Body, My.Resources.Strings.Product_BOM_Units_Error_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End If
            LoadData()
            ' Group and material can only be chosen for a new line. An existing line keeps both,
            ' so only its quantity can change.
            If BillOfMaterial.ID = Guid.Empty Then
                cboProductGroup.Enabled = True
                cboMaterial.Enabled = True
            Else
                cboMaterial.Enabled = False
                cboProductGroup.Enabled = False
            End If
        Catch ex As Exception
            ' Exceptions rethrown by LoadData and the group handler arrive here with the failing
            ' method's name appended after a carriage return.
            MessageBox.Show(ex.Message, "Bill_Of_Materials_Maintenance.frmBillOfMaterialDetails.frmBillOfMaterialDetails.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmBillOfMaterials.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim oProduct As Product
        Dim oProductGroup As Product_Group
        Try
            If cboMaterial.SelectedValue Is Nothing Then
                MessageBox.Show(My.Resources.Strings.No_Material, My.Resources.Strings.Material_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Refuses a second line with the same product, material and group. Nothing is saved
            ' and the form stays open.
            If Bill_Of_Material.BOMExists(BillOfMaterial.Product, New Guid(cboMaterial.SelectedValue.ToString), New Guid(cboProductGroup.SelectedValue.ToString)) Then
                MessageBox.Show(My.Resources.Strings.Duplicate_Record_Body, My.Resources.Strings.Duplicate_Record_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            oProduct = New Product(ProductID)
            BillOfMaterial.Product = ProductID
            BillOfMaterial.Material = New Guid(cboMaterial.SelectedValue.ToString)
            BillOfMaterial.LastModifiedBy = frmBillOfMaterials.CurrentUser.ID
            BillOfMaterial.ProductGroup = New Guid(cboProductGroup.SelectedValue.ToString)
            BillOfMaterial.ProducePercentage = numProducePercentage.Value
            If oProduct.BOMPercentage = False Then
                ' Units are entered in grams for products measured in Kg(s): 750 in the box is
                ' stored as 0.75. If the list has no 'Kg(s)' row, indexing the empty Select result
                ' throws and the Catch reports it.
                If oProduct.UnitOfMeasure = New Guid(dtUnitOfMeasures.Select("Name = 'Kg(s)'")(0)("ID").ToString) Then
                    BillOfMaterial.Units = numProduceUnits.Value / 1000
                Else
                    BillOfMaterial.Units = numProduceUnits.Value
                End If
            Else
                ' Percentage products keep no units.
                BillOfMaterial.Units = 0
            End If
            oProductGroup = New Product_Group(New Guid(cboProductGroup.SelectedValue.ToString))
            ' A zero quantity is rejected after the fields are assigned but before Save, so
            ' nothing reaches storage. Both modes use the zero percent message.
            If oProduct.BOMPercentage Then
                If numProducePercentage.Value = 0 Then
                    MessageBox.Show(My.Resources.Strings.Zero_Percent_Error_Body, My.Resources.Strings.Zero_Percent_Error_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Else
                If numProduceUnits.Value = 0 Then
                    MessageBox.Show(My.Resources.Strings.Zero_Percent_Error_Body, My.Resources.Strings.Zero_Percent_Error_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            BillOfMaterial.Save()
            ' Setting DialogResult closes the modal form with OK. Every Exit Sub above leaves it
            ' open for correction.
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_Of_Materials_Maintenance.frmBillOfMaterialDetails.frmBillOfMaterialDetails.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmBillOfMaterials.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Selects the stored group and material, then sets the bounds of the active quantity control.
    ''' Failures are rethrown with this method's name for Load to report.
    ''' </summary>
    Protected Sub LoadData()
        Dim oProduct As Product
        Try
            If BillOfMaterial.ProductGroup <> Guid.Empty Then
                cboProductGroup.SelectedValue = BillOfMaterial.ProductGroup
                cboMaterial.SelectedValue = BillOfMaterial.Material
            End If
            oProduct = New Product(ProductID)
            If oProduct.BOMPercentage Then
                ' The totals come from the DataTable behind the grid's DataView. Compute therefore
                ' sums every row of the table, not only the rows the view shows.
                If frmBillOfMaterialProduct.dgMaterials.Rows.Count > 0 Then
                    ' The free share is 100 minus all lines, and this line's own share is added
                    ' back using its stored fraction times 100. Example: lines totalling 60, this
                    ' one stored as 0.25, gives 100 - 60 + 25 = 65.
                    numProducePercentage.Maximum = 100 - CType(CType(frmBillOfMaterialProduct.dgMaterials.DataSource, DataView).Table.Compute("SUM([Produce %])", String.Empty), Decimal)
                    numProducePercentage.Maximum += BillOfMaterial.ProducePercentage * 100
                    ' Tag keeps the computed maximum so the group handler can reapply it after
                    ' changing the bounds.
                    numProducePercentage.Tag = numProducePercentage.Maximum
                    If numProducePercentage.Maximum = 0 Then
                        MessageBox.Show(My.Resources.Strings.BOM_Fully_Allocated_Body, My.Resources.Strings.BOM_Fully_Allocated_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Me.Close()
                        Exit Sub
                    End If
                    numProducePercentage.Minimum = 1
                    ' A new line (stored percentage 0) starts at the full free share. An existing
                    ' line shows its stored fraction times 100.
                    numProducePercentage.Value = Convert.ToDecimal(IIf(BillOfMaterial.ProducePercentage = 0, numProducePercentage.Maximum, BillOfMaterial.ProducePercentage * 100))
                    ' Rerun with Tag now set, so the mode-specific percentage bounds use the real
                    ' maximum.
                    cboPrductGroup_SelectedValueChanged(Me, New EventArgs)
                    ' The handler has rebuilt the material list, so the line's own material is chosen again.
                    cboMaterial.SelectedValue = BillOfMaterial.Material
                Else
                    ' With no other lines, PREALLOCATIONBATCH pins the first line at exactly 100
                    ' percent. Other modes allow 1 to 100.
                    If ProcessMode.ToUpper = "PREALLOCATIONBATCH" Then
                        numProducePercentage.Maximum = 100
                        numProducePercentage.Minimum = 100
                        numProducePercentage.Tag = 100
                    Else
                        numProducePercentage.Maximum = 100
                        numProducePercentage.Minimum = 1
                        numProducePercentage.Tag = 100
                    End If
                End If
            Else
                Dim decUnitsInUse As Decimal = 0
                If frmBillOfMaterialProduct.dgMaterials.Rows.Count > 0 Then
                    decUnitsInUse = CType(CType(frmBillOfMaterialProduct.dgMaterials.DataSource, DataView).Table.Compute("SUM([Units])", String.Empty), Decimal)
                    If oProduct.UnitOfMeasure() = New Guid(dtUnitOfMeasures.Select("Name = 'Kg(s)'")(0)("ID").ToString) Then
                        numProduceUnits.Maximum = ((oProduct.Unit - decUnitsInUse) + BillOfMaterial.Units) * 1000
                    Else
                        numProduceUnits.Maximum = (oProduct.Unit - decUnitsInUse) + BillOfMaterial.Units
                    End If
                Else
                    If oProduct.UnitOfMeasure() = New Guid(dtUnitOfMeasures.Select("Name = 'Kg(s)'")(0)("ID").ToString) Then
                        numProduceUnits.Maximum = oProduct.Unit * 1000

                    Else
                        numProduceUnits.Maximum = oProduct.Unit
                    End If
                End If
                ' The stored units are shown only when they lie within the control's bounds.
                ' Otherwise the control and the label keep their values.
                If BillOfMaterial.Units >= numProduceUnits.Minimum And BillOfMaterial.Units <= numProduceUnits.Maximum Then
                    If oProduct.UnitOfMeasure = New Guid(dtUnitOfMeasures.Select("Name = 'Kg(s)'")(0)("ID").ToString) Then
                        numProduceUnits.Value = BillOfMaterial.Units * 1000
                        lblGrams.Text = My.Resources.Strings.Grams
                    Else
                        numProduceUnits.Value = BillOfMaterial.Units
                        lblGrams.Text = My.Resources.Strings.Each_
                    End If
                End If
            End If

        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "Bill_Of_Material_Maintenance.frmBillOfMaterialDetails.LoadData"))
        End Try

    End Sub
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
    End Sub
    ''' <summary>
    ''' Rebuilds the material list for the selected group according to the usage mode, then
    ''' reapplies the percentage bounds from Tag. It is called directly by Load and LoadData as well
    ''' as by the combo.
    ''' </summary>
    Private Sub cboPrductGroup_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedValueChanged
        Dim oProduct As Product
        Try
            If Not booIsFormLoad Then Exit Sub
            Dim dtMaterials As DataTable
            Dim drNewRow As DataRow
            ProcessMode = DalviTra.Settings.Setting("Production_Raw_Materual_Usage_Mode", False)
            oProduct = New Product(ProductID)
            ' Pre-allocation offers only the "ANY" entry, whose ID is Guid.Empty, whatever group
            ' is chosen.
            If ProcessMode.ToUpper = "PREALLOCATIONBATCH" Then
                dtMaterials = New DataTable
                cboMaterial.DataSource = dtMaterials
                dtMaterials.Columns.Add("Name")
                dtMaterials.Columns.Add("ID")
                drNewRow = CType(cboMaterial.DataSource, DataTable).NewRow
                drNewRow.Item("ID") = Guid.Empty
                drNewRow.Item("Name") = "ANY"
                CType(cboMaterial.DataSource, DataTable).Rows.InsertAt(drNewRow, 0)
                cboMaterial.ValueMember = "ID"
                cboMaterial.DisplayColumns = "Name"
            End If
            ' Auto modes list the group's materials with "ANY" inserted first. In any other mode
            ' the material list is left unchanged.
            If ProcessMode.ToUpper = "AUTOALLOCATIONBATCH" Or ProcessMode.ToUpper = "AUTOORDERALLOCATIONBATCH" Then
                dtMaterials = DalviTra.Bill_Of_Material.MaterialList(New Guid(cboProductGroup.SelectedValue.ToString))
                drNewRow = dtMaterials.NewRow
                drNewRow.Item("ID") = Guid.Empty
                drNewRow.Item("Name") = "ANY"
                dtMaterials.Rows.InsertAt(drNewRow, 0)
                cboMaterial.DataSource = dtMaterials
                cboMaterial.DisplayColumns = "Name"
                cboMaterial.ValueMember = "ID"
            End If
            If ProcessMode.ToUpper = "PREALLOCATIONBATCH" Then
                ' Pre-allocation fixes the percentage at the stored maximum by making minimum,
                ' maximum and value equal.
                numProducePercentage.Minimum = Convert.ToDecimal(numProducePercentage.Tag)
                numProducePercentage.Maximum = Convert.ToDecimal(numProducePercentage.Tag)
                numProducePercentage.Value = Convert.ToDecimal(numProducePercentage.Tag)
            ElseIf ProcessMode.ToUpper = "AUTOALLOCATIONBATCH" Or ProcessMode.ToUpper = "AUTOORDERALLOCATIONBATCH" Then
                numProducePercentage.Minimum = 1
                numProducePercentage.Maximum = Convert.ToDecimal(numProducePercentage.Tag)
                ' A value still at the minimum of 1 is raised to the full free share. Any other
                ' value the user entered is kept, within the new maximum.
                If numProducePercentage.Value = 1 Then numProducePercentage.Value = Convert.ToDecimal(numProducePercentage.Tag)
            End If

        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "Bill_Of_Material_Maintenance.frmBillOfMaterialDetails.cboPrductGroup_SelectedValueChanged"))
        End Try
    End Sub
End Class
