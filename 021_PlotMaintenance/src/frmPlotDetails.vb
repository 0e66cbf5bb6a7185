' Edits one plot record in a modal Windows Forms dialog, for an existing plot, a blank plot, or a
' new plot under a given supplier. Each ShowDialog overload sets CurrentUser, Plot and Supplier
' before the base ShowDialog raises Load. Load binds the field and product-group combos, reloads
' an existing plot and copies it into the controls through LoadData. Changing the product group
' rebuilds the variety list, and red or green light images beside each input show whether it has a
' value. Save copies the controls back into Plot and saves it; handler errors are shown and
' logged, not rethrown.
Imports System.Windows.Forms
Imports DalviTra
Imports Common_Tasks

Public Class frmPlotDetails

#Region " Declarations "
    ''' <summary>
    ''' Used to stamp LastModifiedBy on save and passed with every logged exception.
    ''' </summary>
    Protected CurrentUser As User
    ''' <summary>
    ''' The record being edited; set by ShowDialog, rebuilt by Load when it has an ID, and written
    ''' back by cmdSave_Click.
    ''' </summary>
    Protected Plot As Plot
    Protected Field As Field
    Protected ProductGroup As Product_Group
    Protected PlotReference As Plot_Reference
    ''' <summary>
    ''' Its ID filters the field list; when it is Nothing, Load binds nothing.
    ''' </summary>
    Protected Supplier As Supplier
#End Region

#Region "Creation"
    ''' <summary>
    ''' Show dialog for an existing plot
    ''' </summary>
    ''' <param name="User"></param>
    ''' <param name="ID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog(ByVal User As User, ByVal ID As Guid) As DialogResult
        Try
            CurrentUser = User
            Plot = New DalviTra.Plot(ID)
            ' Builds the supplier from the plot's own supplier ID, so the field list matches the
            ' plot's supplier.
            Supplier = New DalviTra.Supplier(Plot.Supplier)

            ' The fields above must be set before this call, because it raises Load, which reads
            ' them.
            Return MyBase.ShowDialog()

        Catch ex As Exception
            ' Rethrows with the method tag on a new line after the message, keeping the original
            ' as the inner exception.
            Throw New Exception(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Plot_Maintenance.frmPlotDetails.ShowDialog(ID)"), ex)
        End Try
    End Function
    ''' <summary>
    ''' Show dialog for a new plot
    ''' </summary>
    ''' <param name="User"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult
        Try
            CurrentUser = User
            Plot = New Plot
            Supplier = New Supplier

            Return MyBase.ShowDialog()

        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Plot_Maintenance.frmPlotDetails.ShowDialog(ID)"), ex)
        End Try
    End Function
    ''' <summary>
    ''' Show dialog for a given supplier
    ''' </summary>
    ''' <param name="User"></param>
    ''' <param name="Supplier"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog(ByVal User As User, ByVal Supplier As Supplier) As DialogResult
        Try
            CurrentUser = User
            Plot = New Plot
            ' Links the new plot to the given supplier; a Nothing supplier throws here and is
            ' wrapped below.
            Plot.Supplier = Supplier.ID

            ' Me is needed because the parameter shadows the field of the same name.
            Me.Supplier = Supplier

            Return MyBase.ShowDialog()

        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Plot_Maintenance.frmPlotDetails.ShowDialog(Supplier)"), ex)
        End Try
    End Function

    Private Sub frmPlotDetails_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposing on close means an instance cannot be shown again once it has closed.
        Me.Dispose()
    End Sub

    Private Sub frmPlotDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Every overload sets Supplier, so this guard only skips setup when it was left as
            ' Nothing.
            If Me.Supplier IsNot Nothing Then
                'Load Field Combo
                cboField.DataSource = DalviTra.Field.List(True, Supplier.ID)
                cboField.ValueMember = "ID"
                ' DisplayColumns takes a semicolon-separated list, so the field combo shows two
                ' columns.
                cboField.DisplayColumns = "Field;Name"


                'Load Groups Combo - Only groups that have no variety or variety list is not empty
                cboProductGroup.DataSource = Product_Group.ProductGroups(True, False, Plot.ProductGroupID, True)
                cboProductGroup.ValueMember = "ID"
                cboProductGroup.DisplayColumns = "Name"

                ' An empty Guid marks a plot that has not been saved yet, so there is nothing to
                ' load and no references to open.
                If Plot.ID = Guid.Empty Then
                    lblPlotName.Text = "NEW PLOT"

                    'Hide references button
                    cmdPlotRef.Visible = False
                Else
                    ' Rebuilds the plot from its ID, replacing the instance that ShowDialog
                    ' created.
                    Plot = New Plot(Plot.ID)

                    lblPlotName.Text = Plot.Name

                    'Show references button
                    cmdPlotRef.Visible = True

                    ' Runs after both combos have data sources, because setting SelectedValue
                    ' needs the items to be bound already.
                    LoadData()
                End If

                'Set up traffic lights
                'Check load values and set up lights
                If cboField.SelectedValue IsNot Nothing Then
                    'Change lights accordingly
                    imgField_Left.Image = My.Resources.GreenLight_Left
                    imgField_Right.Image = My.Resources.GreenLight_Right
                Else
                    imgField_Left.Image = My.Resources.RedLight_Left
                    imgField_Right.Image = My.Resources.RedLight_Right
                End If

                If cboProductGroup.SelectedValue IsNot Nothing Then
                    'Change lights accordingly
                    imgProductGroup_Left.Image = My.Resources.GreenLight_Left
                    imgProductGroup_Right.Image = My.Resources.GreenLight_Right
                Else
                    imgProductGroup_Left.Image = My.Resources.RedLight_Left
                    imgProductGroup_Right.Image = My.Resources.RedLight_Right
                End If

                ' At load, the variety combo has items only if the product-group change handler
                ' has already filled it.
                If cboVariety.SelectedValue IsNot Nothing Then
                    'Change lights accordingly
                    imgVariety_Left.Image = My.Resources.GreenLight_Left
                    imgVariety_Right.Image = My.Resources.GreenLight_Right
                Else
                    imgVariety_Left.Image = My.Resources.RedLight_Left
                    imgVariety_Right.Image = My.Resources.RedLight_Right
                End If


            End If

        Catch ex As Exception
            ' The form stays open after a load error, with whatever controls were filled before
            ' it.
            MessageBox.Show(ex.Message, "Plot_Maintenance.frmPlotDtails.frmPlotDetails_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Events"

    Private Sub txtPlotCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlotCode.TextChanged
        Try
            ' Trimmed first, so a code of only spaces, such as "  ", still shows red.
            If txtPlotCode.Text.Trim.Length > 0 Then
                'Change lights accordingly
                imgPlotCode_Left.Image = My.Resources.GreenLight_Left
                imgPlotCode_Right.Image = My.Resources.GreenLight_Right
            Else
                imgPlotCode_Left.Image = My.Resources.RedLight_Left
                imgPlotCode_Right.Image = My.Resources.RedLight_Right
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Plot_Maintenance.frmPlotDtails.txtPlotCode_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtPlotName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlotName.TextChanged
        Try
            If txtPlotName.Text.Trim.Length > 0 Then
                'Change lights accordingly
                imgPlotName_Left.Image = My.Resources.GreenLight_Left
                imgPlotName_Right.Image = My.Resources.GreenLight_Right
            Else
                imgPlotName_Left.Image = My.Resources.RedLight_Left
                imgPlotName_Right.Image = My.Resources.RedLight_Right
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Plot_Maintenance.frmPlotDtails.txtPlotName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try

            ' Returns silently with the dialog still open when any combo has no selection. The
            ' variety "None" row has the value Guid.Empty, which is not Nothing, so it passes.
            If cboField.SelectedValue Is Nothing Then Exit Sub
            If cboProductGroup.SelectedValue Is Nothing Then Exit Sub
            If cboVariety.SelectedValue Is Nothing Then Exit Sub


            'Save to Field
            Plot.FieldID = CType(cboField.SelectedValue, Guid)

            'Save to Product Group
            Plot.ProductGroupID = CType(cboProductGroup.SelectedValue, Guid)

            ' Code and name are copied as typed; their lights are visual only and block nothing
            ' here.
            Plot.Code = txtPlotCode.Text
            Plot.Name = txtPlotName.Text
            Plot.Acreage = numAcreage.Value
            Plot.Enabled = chkEnabled.Checked
            Plot.LastModifiedBy = CurrentUser.ID

            Dim pgid As Guid

            'Save to Variety
            If Guid.TryParse(cboVariety.SelectedValue.ToString, pgid) = True Then
                Plot.Variety = pgid
            Else
                ' Caught below, so the user sees this message and the dialog stays open.
                Throw New Exception("No variety selected")
            End If

            'Save to start / end dates
            Plot.StartDate = dtpStartDate.Value
            Plot.EndDate = dtpEndDate.Value

            'Save to DB
            Plot.Save()

            ' After Plot.Save succeeds, setting DialogResult closes the modal form with OK, and
            ' FormClosed then disposes it.
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Plot_Maintenance.frmPlotDetails.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: setting the product group raises SelectedValueChanged, which rebuilds the
    ''' variety list before the variety value is selected a few lines later.
    ''' </summary>
    Protected Sub LoadData()
        Try
            cboField.SelectedValue = Plot.FieldID
            cboProductGroup.SelectedValue = Plot.ProductGroupID
            txtPlotCode.Text = Plot.Code
            txtPlotName.Text = Plot.Name
            chkEnabled.Checked = Plot.Enabled
            cboVariety.SelectedValue = Plot.Variety
            dtpStartDate.Value = Plot.StartDate
            dtpEndDate.Value = Plot.EndDate
            ' A NumericUpDown rejects a value outside its minimum and maximum; that error lands in
            ' the catch below.
            numAcreage.Value = Plot.Acreage

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Plot_Maintenance.frmPlotDtails.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdPlotRef_Click(sender As Object, e As EventArgs) Handles cmdPlotRef.Click
        Try
            ' Only reachable for a saved plot, because Load hides this button when the ID is
            ' empty.
            frmPlotReferences.ShowDialog(CurrentUser, Plot.ID)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Plot_Maintenance.frmPlotDetails.cmdEdit_Click"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles SelectedValueChanged despite its name, so it also fires when the value changes
    ''' because data is bound or set in code.
    ''' </summary>
    Private Sub cboProductGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedValueChanged
        Try
            ' The type check skips calls made before ValueMember is set, when SelectedValue is
            ' still a whole row rather than a Guid.
            If cboProductGroup.SelectedValue IsNot Nothing AndAlso cboProductGroup.SelectedValue.GetType Is GetType(Guid) Then


                'Populate variety
                Dim VarietyList As DataTable = Variety.List(True, New Guid(cboProductGroup.SelectedValue.ToString))
                ' Adds a "None" row with an empty Guid at index 0, so a product group without
                ' varieties still offers one choice.
                Dim row As DataRow = VarietyList.NewRow
                row("ID") = Guid.Empty
                row("Name") = "None"
                VarietyList.Rows.InsertAt(row, 0)

                ' Binding picks a current item, normally the "None" row first, so the variety
                ' light below usually turns green.
                cboVariety.DataSource = VarietyList
                cboVariety.DisplayColumns = "Name"
                cboVariety.ValueMember = "ID"

            End If


            ' Refreshed here too, because rebinding the list can change the selection without the
            ' user touching the variety combo.
            If cboVariety.SelectedValue IsNot Nothing Then
                'Change lights accordingly
                imgVariety_Left.Image = My.Resources.GreenLight_Left
                imgVariety_Right.Image = My.Resources.GreenLight_Right
            Else
                imgVariety_Left.Image = My.Resources.RedLight_Left
                imgVariety_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Plot_Maintenance.frmPlotDetails.cboProductGroup_SelectedIndexChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboVariety_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboVariety.SelectedValueChanged
        Try
            ' Green whenever any row, including "None", is selected; red only while the combo has
            ' no selection.
            If cboVariety.SelectedValue IsNot Nothing Then
                'Change lights accordingly
                imgVariety_Left.Image = My.Resources.GreenLight_Left
                imgVariety_Right.Image = My.Resources.GreenLight_Right
            Else
                imgVariety_Left.Image = My.Resources.RedLight_Left
                imgVariety_Right.Image = My.Resources.RedLight_Right
            End If


        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Plot_Maintenance.frmPlotDetails.cboVariety_SelectedIndexChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
