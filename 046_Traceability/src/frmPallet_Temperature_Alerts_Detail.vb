' Modal dialog where a user reviews one pallet temperature alert, writes a comment and chooses
' whether the alert stays active. Callers open it through the ShowDialog overload, which stores
' the user and the alert in fields before the form loads. The Load handler then fills the labels
' from the alert and from the pallet's current environmental reading. Save needs a non-empty
' comment. It writes the comment, the user ID and the active flag back to the alert, saves it, and
' logs an override entry against the pallet. Errors in load, save or closing are shown in a
' message box and logged with the current user.
Partial Public Class frmPallet_Temperature_Alerts_Detail
    Protected User As DalviTra.User
    Protected Pallet_Temperature_Alert As DalviTra.Pallet_Temperature_Alert

    Public Sub New()
        InitializeComponent()
        ' Load runs only after ShowDialog has set the User and alert fields, which this handler
        ' reads.
        AddHandler Me.Load, AddressOf frmPallet_Temperature_Alerts_Detail_Load
    End Sub

    ''' <summary>
    ''' Use this overload rather than the base ShowDialog, or both fields are Nothing when Load runs
    ''' and Load's catch reports the failure.
    ''' </summary>
    Overloads Function ShowDialog(ByVal User_ As Global.DalviTra.User, Pallet_Temperature_Alert_ As Global.DalviTra.Pallet_Temperature_Alert) As System.Windows.Forms.DialogResult
        Me.Pallet_Temperature_Alert = Pallet_Temperature_Alert_
        Me.User = User_
        Return MyBase.ShowDialog()
    End Function

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Dispose()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' Only the length is tested, so a comment of spaces is accepted. An empty comment
            ' shows a message and leaves the dialog open, because DialogResult is not set.
            If txtComments.Text.Length > 0 Then
                Pallet_Temperature_Alert.Comments = txtComments.Text
                ' The current user's ID is stored whether the checkbox leaves the alert active or
                ' not.
                Pallet_Temperature_Alert.DisabledBy = User.ID
                Pallet_Temperature_Alert.CurrentlyActive = chkActive.Checked
                Pallet_Temperature_Alert.Save(1)
                ' The pallet's ID, number and quantity are then overwritten with the alert's
                ' values, so the log entry carries the alert's figures.
                Dim Pallet_ As New DalviTra.Pallet(Pallet_Temperature_Alert.Pallet)
                ' Loaded again by ID only to supply the name shown in the log text.
                Dim User_overIdden As New DalviTra.User(User.ID)
                Pallet_.ID = Pallet_Temperature_Alert.Pallet
                Pallet_.Number = Pallet_Temperature_Alert.PalletNumber
                Pallet_.CurrentQuantity = Pallet_Temperature_Alert.PalletQuantity
                Pallet_.Log(User, "Pallet Temperature Overriden By - :" & User_overIdden.Name, "Pallet Temperature Override", "")

                ' Setting DialogResult closes the modal form and returns OK to the caller. Cancel
                ' disposes the form without setting it.
                DialogResult = Windows.Forms.DialogResult.OK
            Else
                MessageBox.Show(My.Resources.Strings.Pallet_Temp_Alerts_Comments_Body, My.Resources.Strings.Pallet_Temp_Alerts_Comments_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceability.Forms.frmPallet_Temperature_Alerts_Detail.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub frmPallet_Temperature_Alerts_Detail_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            Me.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceability.Forms.frmPallet_Temperature_Alerts_Detail.frmPallet_Temperature_Alerts_Detail_FormClosing", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the alert: the pallet and its product, the temperature that raised it and the
    ''' pallet's current temperature.
    ''' </summary>
    Private Sub frmPallet_Temperature_Alerts_Detail_Load(sender As Object, e As EventArgs)
        Try
            lblPallet.Text = String.Format("{0} {1}", My.Resources.Strings.Pallet.ToUpper, Pallet_Temperature_Alert.PalletNumber)
            lblPalletNumber.Text = Pallet_Temperature_Alert.PalletNumber.ToString
            lblProductCode.Text = Pallet_Temperature_Alert.ProductCode
            lblProductName.Text = Pallet_Temperature_Alert.ProductName
            ' The "0.0" format keeps one decimal place, so 7 shows as "7.0".
            lblTempOnAlert.Text = Pallet_Temperature_Alert.Temperature.ToString("0.0")
            Dim Reading As DalviTra.Pallet.EnvriomentalData? = New DalviTra.Pallet(Pallet_Temperature_Alert.Pallet).CurrentEnvriomentalData()
            ' When the pallet has no reading, the label is left blank instead of showing a value.
            lblCurrentTemperature.Text = If(Reading.HasValue, Reading.Value.Temperature.ToString("0.0"), String.Empty)
            chkActive.Checked = Pallet_Temperature_Alert.CurrentlyActive
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceability.Forms.frmPallet_Temperature_Alerts_Detail.frmPallet_Temperature_Alerts_Detail_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        End Try
    End Sub
End Class
