''' <summary>
''' A dialog that loads scanned pallets onto one despatch line. The caller passes the user, the line
''' and its despatch through the ShowDialog overload. The form's Load handler reads that line, so it
''' fails if the base ShowDialog is used instead. The operator enters a pallet number, and a search
''' validates the pallet and enables saving. Saving writes a despatch-pallet record, reloads the
''' line's quantities and resets the form for the next scan. The dialog closes itself once the
''' despatched quantity reaches the required quantity. Reset switches the form's AcceptButton, so
''' Enter runs search while scanning and save once a pallet is found.
''' </summary>
Public Class frmPallet_Despatch_Pallet
    Protected CurrentUser As DalviTra.User

    Protected objPallet As DalviTra.Pallet
    Protected objDespatch As DalviTra.Despatch
    Protected objDespatchLine As DalviTra.Despatch_Detail
    Protected objMixedProductQty As New Dictionary(Of String, Decimal)

    Public Sub New()
        InitializeComponent()
        ' The search and save subs have no Handles clause, so these two lines are their only
        ' wiring; without them the buttons do nothing.
        AddHandler cmdSearch.Click, AddressOf cmdSearch_Click
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    ''' <summary>
    ''' Overloads hides the base ShowDialog. The fields are set before MyBase.ShowDialog because
    ''' Load runs inside that call and reads objDespatchLine.
    ''' </summary>
    Public Overloads Function ShowDialog(User_ As DalviTra.User, DespatchLines_ As DalviTra.Despatch_Detail, Despatch_ As DalviTra.Despatch) As DialogResult

        objDespatchLine = DespatchLines_
        objDespatch = Despatch_
        CurrentUser = User_

        Return MyBase.ShowDialog
    End Function
    Private Sub frmPallet_Despatch_Lines_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Closing always reports OK, whether the line was fully loaded or the operator cancelled.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Dispose()

    End Sub

    Private Sub frmPallet_Despatch_Pallet_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try

            Reset()

            ' Shows the quantity still needed, for example 20 required and 12 despatched shows 8.
            ' The value goes into Text through implicit conversion.
            lblRequiredQty.Text = objDespatchLine.QuantityRequired - objDespatchLine.DespatchedQuantity

            Dim objProduct As New DalviTra.Product(objDespatchLine.Product)
            lblDespatchPallet.Text = objProduct.Name.ToString()

            ' When this setting is on, the position input is hidden. Save still reads numLocation
            ' at whatever value it holds.
            If DalviTra.Settings.Setting("Despatch_Auto_Create", False) Then
                numLocation.Visible = False
                lblVehicleLocationLabel.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Despatch_Pallet.frmPallet_Despatch_Pallet_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmPallets.CurrentUser, ex)
        End Try

    End Sub
    Protected Sub Reset()
        Try
            ' These controls stay disabled until a search succeeds, so a save can only follow a
            ' validated pallet.
            numLocation.Enabled = False
            cmdSave.Enabled = False

            lblCurrentQty.Text = String.Empty
            lblLocation.Text = String.Empty
            lblProduct.Text = String.Empty
            lblSource.Text = String.Empty

            txtPallet.Text = String.Empty
            txtPallet.Enabled = True

            ' While scanning, Enter triggers the search.
            Me.AcceptButton = Me.cmdSearch

            txtPallet.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Despatch_Pallets.Reset", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Try
            ' The first Cancel clears a typed or found pallet. A second Cancel, with the box
            ' empty, closes the dialog.
            If txtPallet.Text.Length > 0 Then
                Reset()
                txtPallet.Focus()
            Else
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Despatch_Pallets.cmdCancel_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Find the scanned pallet and check it may go on this line: it exists, is on stock, is not on
    ''' a production line or another despatch, is the line's product, and (asked) its depot date
    ''' has not passed.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs)
        Try
            ' Empty or non-numeric input is ignored without a message.
            If txtPallet.Text.Length = 0 OrElse Not IsNumeric(txtPallet.Text) Then Exit Sub

            ' The number is held here and put back because Reset clears the textbox.
            Dim Number As String = txtPallet.Text
            Reset()
            txtPallet.Text = Number

            objPallet = New DalviTra.Pallet(CInt(Number))
            ' An empty ID means no pallet was loaded for that number.
            If objPallet.ID = Guid.Empty Then
                MessageBox.Show("This pallet does not exist.", "Pallet Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                objPallet = Nothing
                Exit Sub
            End If
            ' The status is compared by ID against the ONSTOCK status of the PALLET type.
            If objPallet.Status <> New DalviTra.Status("ONSTOCK", "PALLET").ID Then
                MessageBox.Show("This pallet is not on stock.", "Off Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
                objPallet = Nothing
                Exit Sub
            End If
            If objPallet.ProductionLine <> Guid.Empty Then
                MessageBox.Show(My.Resources.Strings.PalletOnLine, My.Resources.Strings.PalletOnLine_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                objPallet = Nothing
                Exit Sub
            End If
            ' Passing Nothing for the first filter lists links by pallet only, so any row means
            ' the pallet is already on some despatch.
            If DalviTra.Despatch_Pallet.List(Nothing, objPallet.ID).Rows.Count > 0 Then
                MessageBox.Show("This pallet is already on a despatch.", "Pallet Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                objPallet = Nothing
                Exit Sub
            End If
            If objPallet.Product <> objDespatchLine.Product Then
                MessageBox.Show("This pallet is not the product of the despatch line.", "Pallet Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                objPallet = Nothing
                Exit Sub
            End If
            ' Only the date part is compared, so a pallet whose depot date is today passes without
            ' asking. Answering Yes lets an expired pallet continue.
            If objPallet.DepotDate.HasValue AndAlso objPallet.DepotDate.Value.Date < Today Then
                If MessageBox.Show(My.Resources.Strings.Pallet_DepotDate_Expired_Question, My.Resources.Strings.Depot_Date_Header, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    objPallet = Nothing
                    Exit Sub
                End If
            End If

            Dim objProduct As New DalviTra.Product(objPallet.Product)
            lblCurrentQty.Text = objPallet.CurrentQuantity.ToString
            lblProduct.Text = objProduct.Name
            ' The location and source labels are filled only when the pallet has those references;
            ' otherwise they stay empty from Reset.
            If objPallet.ColdStore <> Guid.Empty Then lblLocation.Text = New DalviTra.Coldstore(objPallet.ColdStore).Name
            If objPallet.ConsignmentHeader <> Guid.Empty Then lblSource.Text = New DalviTra.Consignment(objPallet.ConsignmentHeader).ConsNo.ToString

            ' Locking the box keeps the shown number matched to objPallet, and Enter now saves.
            txtPallet.Enabled = False
            numLocation.Enabled = True
            cmdSave.Enabled = True
            Me.AcceptButton = Me.cmdSave
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Despatch_Pallet.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Put the found pallet on the despatch line at its vehicle position; the line's despatched
    ''' quantity follows. Once the line is fully loaded the dialog closes.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs)
        Try
            ' This guard means a save without a validated pallet does nothing.
            If objPallet Is Nothing Then Exit Sub

            Dim LoadedPallet As New DalviTra.Despatch_Pallet()
            LoadedPallet.LineID = objDespatchLine.ID
            LoadedPallet.Pallet = objPallet.ID
            ' CInt rounds the numeric control's decimal value to a whole vehicle position.
            LoadedPallet.Position = CInt(numLocation.Value)
            LoadedPallet.Save(CurrentUser)
            objPallet.Log(CurrentUser, String.Format("Pallet loaded onto despatch {0}", objDespatch.Number), "Pallet Despatched", "")

            ' The line is rebuilt from its ID so the remaining quantity and the close check use
            ' fresh values instead of the copy taken before the save.
            objDespatchLine = New DalviTra.Despatch_Detail(objDespatchLine.ID)
            lblRequiredQty.Text = objDespatchLine.QuantityRequired - objDespatchLine.DespatchedQuantity
            objPallet = Nothing
            ' objPallet is cleared before Reset so a second Save press cannot load the same pallet
            ' twice.
            Reset()

            ' For example, 20 required and 20 despatched closes the dialog, and so does any
            ' over-load. Otherwise the dialog stays open for the next scan.
            If objDespatchLine.DespatchedQuantity >= objDespatchLine.QuantityRequired Then Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Despatch_Pallet.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True unless some pallet lacks positive release, the AutoDespatchOnLastPalletLoaded
    ''' setting reads TRUE, and either the operator declines or the supervisor override is refused.
    ''' When the setting is not TRUE, it returns True even with failing pallets.
    ''' </summary>
    Private Function CheckWholeDespatchForPositiveRelease() As Boolean
        Dim NoOverrideOK As Boolean = True
        Try
            Dim PalletsInDespatch As List(Of DalviTra.Pallet) = objDespatch.CheckPalletsPassedPositiveRelease()
            If PalletsInDespatch Is Nothing OrElse PalletsInDespatch.Count > 0 Then
                Dim PalletsAsText As String = Environment.NewLine
                For Each Pallet As DalviTra.Pallet In PalletsInDespatch
                    ' Builds the list of pallet numbers, one per line, for the message.
                    PalletsAsText += Pallet.Number.ToString + Environment.NewLine
                Next
                If DalviTra.Settings.Setting("AutoDespatchOnLastPalletLoaded", False).ToUpper = "TRUE" Then
                    ' Yes goes on to ask for a supervisor override; No rejects the despatch.
                    If MessageBox.Show(String.Format(My.Resources.Strings.PalletsMissingValidPositiveRelease, PalletsAsText, Environment.NewLine), My.Resources.Strings.PalletsMissingValidPositiveReleaseCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                        If New Despatch.frmDespatch_Supervisor_Override().ShowDialog(String.Format(My.Resources.Strings.DespatchNo, objDespatch.Number), My.Resources.Strings.DespatchPositiveReleaseOverride) = Windows.Forms.DialogResult.Yes Then
                            'Make sure that the override is logged for QA
                            Dim NewPositiveReleaseOverride_Log As New DalviTra.QA_Positive_Release_Override_Log
                            ' The override log is tied to the despatch line of the first listed
                            ' pallet, found through that pallet's despatch-pallet link.
                            NewPositiveReleaseOverride_Log.DespatchDetailID = New DalviTra.Despatch_Detail(New DalviTra.Despatch_Pallet(PalletsInDespatch(0)).LineID).ID
                            NewPositiveReleaseOverride_Log.EnteredBy = CurrentUser.ID
                            NewPositiveReleaseOverride_Log.Notes = ""
                            NewPositiveReleaseOverride_Log.Save()
                            MessageBox.Show(My.Resources.Strings.SupervisorOverrideAccepted, My.Resources.Strings.Override, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show(My.Resources.Strings.DespatchNoPositiveRelease, My.Resources.Strings.DespatchNoPositiveReleaseCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' A refused override makes the check fail.
                            NoOverrideOK = False
                        End If
                    Else
                        MessageBox.Show(My.Resources.Strings.DespatchNoPositiveRelease, My.Resources.Strings.DespatchNoPositiveReleaseCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        NoOverrideOK = False
                    End If
                End If
            End If
            Return NoOverrideOK
        Catch ex As Exception
            ' The message is wrapped with the method name, and the original exception is kept as
            ' the inner exception.
            Throw New Exception(String.Format("{0} - {1}", ex.Message, "CheckWholeDespatchForPositiveRelease"), ex)
        End Try
    End Function

End Class
