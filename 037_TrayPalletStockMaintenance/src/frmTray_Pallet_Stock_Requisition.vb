''' <summary>
''' Records a stock requisition for either a pallet type or a tray type. The caller passes the user
''' through the Show or ShowDialog overload, the Load handler fills the supplier list, and
''' LoadDetails fills the type list to match whichever option button is checked, reloading it when
''' either option changes. Saving raises the chosen type's stored quantity by the entered amount,
''' saves it, then writes a stock log entry holding the supplier, batch number, notes and the new
''' total. Each handler catches exceptions, shows the message and logs it against CurrentUser.
''' </summary>
Public Class frmTray_Pallet_Stock_Requisition

#Region "Declarations"

    ''' <summary>
    ''' Set only by the overloads below; save reads its ID for the audit fields.
    ''' </summary>
    Protected Property CurrentUser As DalviTra.User

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Stores the user before the base dialog opens, so Load and save see it; the result is OK only
    ''' after a successful save.
    ''' </summary>
    Overloads Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
        CurrentUser = User

        Return MyBase.ShowDialog()
    End Function


    Overloads Sub Show(ByVal User As DalviTra.User)
        CurrentUser = User

        MyBase.Show()
    End Sub

#End Region

#Region "Private Methods"

    Private Sub frmTray_Pallet_Stock_Requisition_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            cboSupplier.DataSource = DalviTra.Supplier.List(True, False, False, Nothing, False)
            cboSupplier.DisplayMember = "Name"
            cboSupplier.ValueMember = "ID"

            LoadDetails()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Requisition.Load")
            DalviTra.Log.Exception(CurrentUser, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Both lists show Name and hold ID, which save turns into a Guid. If neither option is
    ''' checked, cboType keeps its previous list.
    ''' </summary>
    Private Sub LoadDetails()
        Try
            If optPallet.Checked Then
                cboType.DataSource = DalviTra.PalletType.List()
                cboType.DisplayMember = "Name"
                cboType.ValueMember = "ID"
            ElseIf optTray.Checked Then
                cboType.DataSource = DalviTra.TrayType.List(True, Nothing)
                cboType.DisplayMember = "Name"
                cboType.ValueMember = "ID"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Requisition.LoadDetails")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A switch between the options can raise this for both buttons; each run reads the current
    ''' checked state, so the final list is the same.
    ''' </summary>
    Private Sub optModeCheckedChanged(Sender As Object, e As EventArgs) Handles optTray.CheckedChanged, optPallet.CheckedChanged
        Try
            LoadDetails()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Requisition.optModeCheckedChanged")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' Batch is checked first, so if both fields are missing only the batch message
            ' appears.
            If txtBatchNo.Text.Trim <> String.Empty And numQuantity.Value <> 0 Then
                Dim palletType As DalviTra.PalletType = Nothing
                Dim trayType As DalviTra.TrayType = Nothing

                ' The Decimal value is rounded to Integer here, to even on a tie, so 2.5 becomes
                ' 2.
                Dim requisitionQuantity As Integer = numQuantity.Value

                ' Resolved before any stock change is saved.
                Dim supplierName As String = New DalviTra.Supplier(New Guid(cboSupplier.SelectedValue.ToString)).Name

                If optPallet.Checked Then
                    palletType = New DalviTra.PalletType(New Guid(cboType.SelectedValue.ToString))
                    ' Adds to the stored total, so 40 in stock plus a requisition of 10 saves 50.
                    palletType.Quantity += requisitionQuantity
                    palletType.LastModifiedBy = CurrentUser.ID
                    palletType.Save()
                ElseIf optTray.Checked Then
                    trayType = New DalviTra.TrayType(New Guid(cboType.SelectedValue.ToString))
                    trayType.Quantity += requisitionQuantity
                    trayType.LastModifiedBy = CurrentUser.ID
                    trayType.Save()
                End If

                ' Written after the stock save, so if this fails the new quantity stays saved and
                ' the form stays open.
                Dim log As New DalviTra.Logs_TrayPalletStock()

                log.EnteredBy = CurrentUser.ID
                log.Message = My.Resources.Strings.Requisition
                log.Message_Additional = String.Format(My.Resources.Strings.Requisition_FullMessage, requisitionQuantity.ToString, supplierName, txtBatchNo.Text, txtNotes.Text)

                If optPallet.Checked Then
                    log.Pallet = palletType.ID
                    ' Holds the new total (50 in the example above); the requisition amount itself
                    ' is only in Message_Additional.
                    log.Quantity = palletType.Quantity
                ElseIf optTray.Checked Then
                    log.Tray = trayType.ID
                    log.Quantity = trayType.Quantity
                End If

                log.Save()

                ' Setting DialogResult closes a modal dialog.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            ElseIf txtBatchNo.Text.Trim = String.Empty Then
                MessageBox.Show(String.Format(My.Resources.Strings.Generic_Field_Required, lblBatchNo.Text), My.Resources.Strings._Error, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf numQuantity.Value = 0 Then
                MessageBox.Show(String.Format(My.Resources.Strings.Generic_Field_Required, lblQuantity.Text), My.Resources.Strings._Error, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Requisition.cmdSave_Click")
            DalviTra.Log.Exception(CurrentUser, ex)

        End Try
    End Sub

#End Region


End Class
