''' <summary>
''' Edits one production line in a modal dialog. The caller opens it through the ShowDialog overload
''' with the line's ID, which loads a DalviTra.Production_Line before the form appears. On Load the
''' lookup combos are filled, each with a leading "none" row whose value is Guid.Empty, the
''' active-line count is read, and the controls are filled from the line unless its ID is
''' Guid.Empty. Saving checks the name, the licence limit and a deactivation confirmation, copies
''' the controls back to the line, calls Save and sets DialogResult to OK. The form disposes itself
''' on Cancel or on any close.
''' </summary>
Public Class frmProduction_Line_Details

#Region "Global Variables"
    ''' <summary>
    ''' Load and cmdSave_Click both read this field, and only the ShowDialog(ID) overload sets it,
    ''' so the form has to be opened through that overload.
    ''' </summary>
    Protected Production_Line As DalviTra.Production_Line
    ''' <summary>
    ''' This is the row count of Production_Line.List(True), read once on Load and compared with the
    ''' licence maximum in cmdSave_Click. It is not refreshed while the dialog stays open.
    ''' </summary>
    Protected intNumberOfActiveLines As Integer = 0
#End Region

#Region "Overloaded Methods"
    Overloads Function ShowDialog(ID As Guid) As System.Windows.Forms.DialogResult
        ' Load treats a line whose ID is Guid.Empty as new: it shows blank controls and leaves the
        ' number editable.
        Production_Line = New DalviTra.Production_Line(ID)
        Return MyBase.ShowDialog()
    End Function
#End Region

#Region "Control Events"
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' This closes the dialog without copying anything into Production_Line.
        Me.Dispose()
    End Sub

    Private Sub frmProduction_Line_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed after every close, including after a save, so the caller must not
        ' reuse this instance once ShowDialog has returned.
        Me.Dispose()
    End Sub

    Private Sub frmProduction_Line_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            'This sets the value of the remote sensor
            cboRemoteSensor.DataSource = DalviTra.External.Remote_Sensor.List(True, My.Resources.Strings.Remote_Environmental_Sensor_Result_Type)
            ' Inserting at index 0 makes NONE the first item, and its Guid.Empty ID is the value
            ' Save stores when no sensor is chosen.
            Dim sensorNewRow = DirectCast(cboRemoteSensor.DataSource, DataTable).NewRow()
            sensorNewRow("ID") = Guid.Empty
            sensorNewRow("DeviceName") = "NONE"
            DirectCast(cboRemoteSensor.DataSource, DataTable).Rows.InsertAt(sensorNewRow, 0)
            cboRemoteSensor.DisplayMember = "DeviceName"
            cboRemoteSensor.ValueMember = "ID"

            'This sets the value of the remote counter
            cboRemoteCounterSensor.DataSource = DalviTra.External.Remote_Sensor.List(True, My.Resources.Strings.Remote_Counter_Result_Type)
            ' The counter combo gets the same NONE row with Guid.Empty, for the same reason.
            Dim counterNewRow = DirectCast(cboRemoteCounterSensor.DataSource, DataTable).NewRow()
            counterNewRow("ID") = Guid.Empty
            counterNewRow("DeviceName") = "NONE"
            DirectCast(cboRemoteCounterSensor.DataSource, DataTable).Rows.InsertAt(counterNewRow, 0)
            cboRemoteCounterSensor.DisplayMember = "DeviceName"
            cboRemoteCounterSensor.ValueMember = "ID"

            'Set QA Check types
            Dim table As DataTable = DalviTra.QA_Check_Type.List(True, False)
            ' The "no check" row is added before the table is bound, so the copy made below
            ' includes it as well.
            Dim newRow As DataRow = table.NewRow()
            newRow("Name") = My.Resources.Strings.No_QA_Check
            newRow("ID") = Guid.Empty
            table.Rows.InsertAt(newRow, 0)
            cboQAStartUpCheck.DataSource = table
            cboQAStartUpCheck.DisplayColumns = "Name"
            cboQAStartUpCheck.ValueMember = "ID"

            ' With a copy, each combo has its own table and binding position, so choosing a
            ' start-up check does not also move the finish-check selection.
            cboQAFinish_check.DataSource = table.Copy()
            cboQAFinish_check.DisplayColumns = "Name"
            cboQAFinish_check.ValueMember = "ID"

            'Get a list of all available weighing machine plugins for use
            'on the Weighing_Machine_Finished Combo
            Dim WeighingMachinePlugins As DataTable = DalviTra.Plugin.List(True, "CHECKWEIGHER")
            Dim newRow2 As DataRow = WeighingMachinePlugins.NewRow()
            ' Guid.Empty labelled NoCheckweigher is the plugin value stored when no checkweigher
            ' is wanted.
            newRow2("ID") = Guid.Empty
            newRow2("Name") = My.Resources.Strings.NoCheckweigher
            WeighingMachinePlugins.Rows.InsertAt(newRow2, 0)
            cboWeighingMachine_FinishedType.DataSource = WeighingMachinePlugins
            cboWeighingMachine_FinishedType.ValueMember = "ID"
            cboWeighingMachine_FinishedType.DisplayMember = "Name"

            'Get the number of active lines
            intNumberOfActiveLines = DalviTra.Production_Line.List(True).Rows.Count

            'Populate from consus data layer
            If Production_Line.ID = Guid.Empty Then
                lblProductionLine.Text = "NEW PRODUCTION LINE"
                chkEnabled.Checked = True
                ' A new line starts at 0 and stays editable, because the number can only be chosen
                ' before the first save.
                numLine.Value = 0
            Else
                lblProductionLine.Text = Production_Line.Name
                txtName.Text = Production_Line.Name
                chkEnabled.Checked = Production_Line.Enabled
                ' A stored Guid.Empty selects the leading "no check" row added above.
                cboQAStartUpCheck.SelectedValue = Production_Line.QAStartUpCheck
                cboQAFinish_check.SelectedValue = Production_Line.QAFinishCheck
                numLine.Value = Production_Line.Number
                ' The number of a saved line is fixed, and cmdSave_Click also writes Number only
                ' for new lines.
                numLine.Enabled = False
                txtWeighingMachine_Finished.Text = Production_Line.WeighingMachine_Finished
                cboWeighingMachine_FinishedType.SelectedValue = Production_Line.WeighingMachine_FinishedType
                txtPrinterAddress.Text = Production_Line.LabelPrinterAddress
                cboRemoteSensor.SelectedValue = Production_Line.Sensor
                chkGradingLine.Checked = Production_Line.Grading
                cboRemoteCounterSensor.SelectedValue = Production_Line.Counter
            End If
        Catch ex As Exception
            ' After an error here the dialog stays open, with only the controls that were filled
            ' before the failure.
            MessageBox.Show(ex.Message, "Production_Line_Maintenance.frmProduction_Line_Details.frmProduction_Line_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmProduction_Lines.CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try
            ' This is the same empty-name test that cmdSave_Click uses to refuse saving.
            If txtName.Text.Length > 0 Then
                imgName_Left.Image = My.Resources.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.Resources.GreenLight_Right
            Else
                imgName_Left.Image = My.Resources.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Line_Maintenance.frmProduction_Line_Details.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmProduction_Lines.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' A line needs a name: the red light is the only feedback and the dialog stays open.
            If txtName.Text.Length = 0 Then
                Exit Sub
            End If

            ' A line that becomes active counts against the number of lines the licence allows.
            If chkEnabled.Checked And (Production_Line.ID = Guid.Empty OrElse Not Production_Line.Enabled) Then
                If intNumberOfActiveLines >= DalviTra.Licensed_Modules.MaxProductionLines Then
                    MessageBox.Show(My.Resources.Strings.License_Body, My.Resources.Strings.License_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If

            ' Setting an active line inactive deletes its outstanding production orders, so it is
            ' saved only when the user answers Yes.
            If Not chkEnabled.Checked And Production_Line.ID <> Guid.Empty And Production_Line.Enabled Then
                If MessageBox.Show(My.Resources.Strings.OutstandingProductionOrders, My.Resources.Strings.OutstandingProductionOrders_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            Production_Line.Name = txtName.Text
            Production_Line.Enabled = chkEnabled.Checked
            ' Each combo's ValueMember is its ID column, so SelectedValue holds that row's Guid,
            ' or Guid.Empty for the "none" rows.
            Production_Line.QAStartUpCheck = CType(cboQAStartUpCheck.SelectedValue, Guid)
            Production_Line.QAFinishCheck = CType(cboQAFinish_check.SelectedValue, Guid)
            ' The number is only chosen for a new line.
            If Production_Line.ID = Guid.Empty Then
                Production_Line.Number = CInt(numLine.Value)
            End If
            Production_Line.WeighingMachine_Finished = txtWeighingMachine_Finished.Text
            Production_Line.WeighingMachine_FinishedType = CType(cboWeighingMachine_FinishedType.SelectedValue, Guid)
            Production_Line.LabelPrinterAddress = txtPrinterAddress.Text
            Production_Line.Sensor = CType(cboRemoteSensor.SelectedValue, Guid)
            Production_Line.Grading = chkGradingLine.Checked
            Production_Line.Counter = CType(cboRemoteCounterSensor.SelectedValue, Guid)
            ' If Save throws, DialogResult stays unset and the dialog remains open, but
            ' Production_Line already holds the edited values.
            Production_Line.Save()

            ' Setting DialogResult closes the modal dialog, ShowDialog returns OK, and FormClosed
            ' then disposes the form.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Line_Maintenance.frmProduction_Line_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmProduction_Lines.CurrentUser, ex)
        End Try
    End Sub
#End Region

End Class
