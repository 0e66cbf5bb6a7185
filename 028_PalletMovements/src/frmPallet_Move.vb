' A modal dialog that moves one pallet into a cold store or onto a production line, or takes it
' out of both. The ShowDialog overload loads the pallet and stores the user before the base dialog
' opens. Load reads those fields to fill the labels and both pickers. The save handler acts on the
' checked option. Each branch clears the other location, saves, and writes the move log only after
' a successful save. The production-line branch can require a supervisor override and send an
' email.
Imports DalviTra.Functions
Public Class frmPallet_Move

#Region "Variables"
    Protected CurrentUser As DalviTra.User
    Protected objPallet As DalviTra.Pallet
#End Region

#Region "Setup"
    ''' <summary>
    ''' Callers must use this overload rather than the base ShowDialog. It fills objPallet and
    ''' CurrentUser before the base call raises Load, and Load dereferences both.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Pallet_ As System.Guid) As System.Windows.Forms.DialogResult
        objPallet = New DalviTra.Pallet(Pallet_)
        CurrentUser = User_

        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' The form disposes itself on close, so callers should use the returned DialogResult rather
    ''' than the form's controls afterwards.
    ''' </summary>
    Private Sub frmPallet_Move_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
#End Region

#Region "Form Functions"
    Private Sub frmPallet_Move_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Dim objProduct As New DalviTra.Product(objPallet.Product)
            ' For example, pallet 1234 of a product named Beef gives "Pallet: 1234 - Beef".
            Me.lblPallet.Text = String.Format("{0}{1}{2}{3}", "Pallet: ", objPallet.Number, " - ", objProduct.Name)

            ' The production line is tested first, so a pallet with both IDs set is shown as on
            ' the line. With neither set, the label is blank.
            If objPallet.ProductionLine <> Guid.Empty Then
                Dim objProductionLine As New DalviTra.Production_Line(objPallet.ProductionLine)
                Me.lblCurrentLocation.Text = String.Format("Line {0}", objProductionLine.Name)
            ElseIf objPallet.ColdStore <> Guid.Empty Then
                Dim objColdStore As New DalviTra.Coldstore(objPallet.ColdStore)
                Me.lblCurrentLocation.Text = String.Format("Cold Store {0}", objColdStore.Name)
            Else
                Me.lblCurrentLocation.Text = String.Empty
            End If

            ' Each picker shows Name and returns ID as SelectedValue. cmdSave_Click casts that ID
            ' to a Guid.
            Me.cboColdStore.DataSource = DalviTra.Coldstore.List(True, Nothing)
            Me.cboColdStore.DisplayMember = "Name"
            Me.cboColdStore.ValueMember = "ID"

            Me.cboProductionLine.DataSource = DalviTra.Production_Line.List(True, Nothing)
            Me.cboProductionLine.DisplayMember = "Name"
            Me.cboProductionLine.ValueMember = "ID"

            ' Called directly so the picker visibility matches whichever option starts checked.
            Me.optColdStore_CheckedChanged(Me, e)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Move.frmPallet_Move_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both option buttons. Any state other than cold store checked, including neither
    ''' option checked, shows the production-line picker.
    ''' </summary>
    Private Sub optColdStore_CheckedChanged(sender As Object, e As EventArgs) Handles optColdStore.CheckedChanged, optProductionLine.CheckedChanged
        Try
            If Me.optColdStore.Checked Then
                Me.cboColdStore.Visible = True
                Me.cboProductionLine.Visible = False
            Else
                Me.cboColdStore.Visible = False
                Me.cboProductionLine.Visible = True
                ' The line picker is placed at a fixed point, 16,244, each time it is shown.
                Me.cboProductionLine.Location = New System.Drawing.Point(16, 244)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Move.optColdStore_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' One of three branches runs: cold store, production line, or neither checked (remove from all
    ''' areas). Any Exit Sub leaves the dialog open, with the in-memory pallet possibly already
    ''' changed.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim authorisingUser As DalviTra.User
        Try
            If Me.optColdStore.Checked Then
                ' With no selection, Nothing is assigned rather than a cast value.
                objPallet.ColdStore = If(Me.cboColdStore.SelectedValue Is Nothing, Nothing, CType(Me.cboColdStore.SelectedValue, System.Guid))
                Dim RawMaterialUsedStore As String = DalviTra.Settings.Setting("Raw_Material_Used_Store".ToUpper, False)
                ' The store is matched by the Guid's string form against the setting text.
                ' Declining the prompt leaves without saving. Accepting writes the off-stock log
                ' before the save runs.
                If objPallet.ColdStore.ToString = RawMaterialUsedStore Then
                    If MessageBox.Show(My.Resources.Strings.Raw_Materil_Used_Store_Body, My.Resources.Strings.Raw_Materil_Used_Store_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        Exit Sub
                    Else
                        objPallet.Log(CurrentUser, My.Resources.Strings.Raw_Material_Used_Store_Off_Stock, "Pallet Off Stock", "")

                    End If
                End If
                ' The line is cleared so the pallet is recorded in only one place.
                objPallet.ProductionLine = System.Guid.Empty
                Dim objColdStore As New DalviTra.Coldstore(objPallet.ColdStore)
                Dim reponse = objPallet.Save(CurrentUser.ID, False, False)
                ' On FAILED the reason is shown and the move log is not written.
                If reponse.Status = DalviTra.WELTERA_Functions.Save_Return_Status.FAILED Then
                    MessageBox.Show(reponse.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                objPallet.Log(CurrentUser, String.Format("Pallet moved to {0} cold store", objColdStore.Name.ToString), "Pallet Moved", "")
            ElseIf Me.optProductionLine.Checked Then
                ' The cold store is cleared just below, mirroring the cold-store branch.
                objPallet.ProductionLine = If(cboProductionLine.SelectedValue Is Nothing, Nothing, CType(cboProductionLine.SelectedValue, System.Guid))
                objPallet.ColdStore = System.Guid.Empty

                Dim objProductionLine As New DalviTra.Production_Line(objPallet.ProductionLine)

                Dim temperatureOverride As Boolean = False
                Dim overrideMessage As String = String.Empty

                'Raw material temperature Alert override
                Dim EnviromentalSensorTPS As Boolean
                ' A missing or non-boolean setting leaves the flag False, which skips the
                ' temperature check entirely.
                Boolean.TryParse(DalviTra.Settings.Setting("EnviromentalSensor_TPS_RawMaterial", False), EnviromentalSensorTPS)
                If EnviromentalSensorTPS Then

                    Dim tempAlert As DalviTra.Pallet_Temperature_Alert = New DalviTra.Pallet_Temperature_Alert(objPallet)
                    ' The move is blocked only when an alert record exists (non-empty ID) and is
                    ' still active. Answering No, or cancelling the supervisor dialog, exits
                    ' without saving.
                    If tempAlert.ID <> Guid.Empty AndAlso tempAlert.CurrentlyActive Then
                        If MessageBox.Show(My.Resources.Strings.PalletTempAlertToProductionLine, My.Resources.Strings.PalletTempAlertToProductionLine_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            Dim frm As New Interfaces.frmSupervisorOverride
                            If frm.ShowDialog(False, CurrentUser, True, "") = DialogResult.OK Then
                                temperatureOverride = True
                                ' The reason and authorising user are kept for the log and email,
                                ' which are sent only after a successful save.
                                overrideMessage = frm.Reason
                                authorisingUser = frm.AuthorisingUser
                            Else
                                Exit Sub
                            End If
                        Else
                            Exit Sub
                        End If
                    End If
                End If

                Dim Reponse = objPallet.Save(CurrentUser.ID, False, False)
                If Reponse.Status = DalviTra.WELTERA_Functions.Save_Return_Status.FAILED Then
                    MessageBox.Show(Reponse.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else


                    ' The override entry is logged under the authorising supervisor, not the
                    ' operator who is moving the pallet.
                    If temperatureOverride Then
                        objPallet.Log(authorisingUser, String.Format(My.Resources.Strings.TempOverrideMessage, objProductionLine.Name, overrideMessage), My.Resources.Strings.TempOverrideTopic, "")

                        If DalviTra.Settings.Setting("TempreatureAlertOverrideRecipient", True).Trim <> String.Empty Then
                            Dim Email As New DalviTra.Email
                            Email.ConnectionString = DalviTra.Database_Connection.ConnectionString
                            Email.HTML = True
                            For Each address In DalviTra.Settings.Setting("TempreatureAlertOverrideRecipient", True).Split(";"c)
                                If address.Contains("@") = True Then
                                    Email.Recipients.Add(address)
                                End If
                            Next
                            Email.Body = DalviTra.Template.TemplateValue("TempreatureAlertOverrideEmail")
                            ' The body template is filled as {0} pallet number, {1} authoriser
                            ' name, {2} line name, {3} reason. The subject takes only {0}, the
                            ' pallet number.
                            Email.Body = String.Format(Email.Body, objPallet.Number, authorisingUser.Name, objProductionLine.Name, overrideMessage)
                            Email.Subject = DalviTra.Template.TemplateValue("TempreatureAlertOverrideEmailSubject")
                            Email.Subject = String.Format(Email.Subject, objPallet.Number)
                            Email.Send()
                        End If
                    End If

                    objPallet.Log(CurrentUser, String.Format("Pallet moved to {0} production line", objProductionLine.Name.ToString), "Pallet Moved", "")
                End If
            Else
                ' With neither option checked, both locations are cleared so the pallet is in no
                ' area.
                objPallet.ProductionLine = System.Guid.Empty
                objPallet.ColdStore = System.Guid.Empty
                Dim reponse = objPallet.Save(CurrentUser.ID, False, False)
                If reponse.Status = DalviTra.WELTERA_Functions.Save_Return_Status.FAILED Then
                    MessageBox.Show(reponse.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                objPallet.Log(CurrentUser, "Pallet removed from all areas", "Pallet Moved", "")
            End If

            ' Setting DialogResult closes the modal dialog, and ShowDialog returns OK to the
            ' caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ' Any exception is shown and logged, and the dialog stays open without a result.
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Move.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub
#End Region

End Class
