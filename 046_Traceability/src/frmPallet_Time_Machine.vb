' A modal dialog lets a user move a pallet's booked-in time within the day it was booked in, no
' later than now. The caller passes the pallet and user through the ShowDialog overload, which
' stores them before Load runs. Load fills the allowed-range pickers. Save checks the new time
' against that range, saves and logs it, then updates the pallet in memory. Errors are shown and
' logged against the current user.
Imports DalviTra

Public Class frmPallet_Time_Machine

    Protected Pallet As Pallet
    Protected Pallet_Time_Machine As Pallet_Time_Machine
    Protected CurrentUser As User

    Public Sub New()

        InitializeComponent()

        ' Load reads Pallet, so the form must be opened through the ShowDialog overload below, not
        ' the base one.
        AddHandler Me.Load, AddressOf frmPallet_Time_Machine_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click

    End Sub

    Public Overloads Function ShowDialog(Pallet_ As Pallet, CurrentUser_ As User) As DialogResult

        Me.Pallet = Pallet_
        Me.CurrentUser = CurrentUser_

        ' The fields are set before this call because it raises Load, which reads them.
        Return MyBase.ShowDialog()

    End Function

    Private Sub frmPallet_Time_Machine_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the pallet and the window its receipt time may move within: the day it was booked
    ''' in, up to now at the latest.
    ''' </summary>
    Private Sub frmPallet_Time_Machine_Load(sender As Object, e As EventArgs)
        Try
            Pallet_Time_Machine = New Pallet_Time_Machine(Pallet.Number)
            lblPalletNumber.Text = Pallet.Number.ToString

            Dim BookedIn As DateTime = Pallet.BookedInDate.Value
            ' This is the last second of the booked-in day. For example, a booking at 10/03 14:20
            ' gives 10/03 23:59:59, and if that is still in the future, now becomes the limit.
            Dim Latest As DateTime = BookedIn.Date.AddDays(1).AddSeconds(-1)
            If Latest > Now Then Latest = Now
            dtpEarliest_Time_Allowed.Value = BookedIn.Date
            dtpLatest_Time_Allowed.Value = Latest
            dtpNewTime.Value = BookedIn

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceability.frmPallet_Time_Machine.frmPallet_Time_Machine_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the pallet's receipt to the new time on the day it was booked in, notes the change in
    ''' its history and answers Yes.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs)
        Try
            ' Only the picker's time of day is used, so the date never changes. Picking 09:15 for
            ' a pallet booked 10/03 14:20 gives 10/03 09:15.
            Dim NewTime As DateTime = Pallet.BookedInDate.Value.Date.Add(dtpNewTime.Value.TimeOfDay)
            If NewTime < dtpEarliest_Time_Allowed.Value OrElse NewTime > dtpLatest_Time_Allowed.Value Then
                MessageBox.Show(String.Format("The new time must be between {0:HH:mm} and {1:HH:mm}", dtpEarliest_Time_Allowed.Value, dtpLatest_Time_Allowed.Value),
                                "Time not allowed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Pallet_Time_Machine.Pallet = Pallet.ID
            Pallet_Time_Machine.PalletNumber = Pallet.Number
            Pallet_Time_Machine.BookedInDate = NewTime
            Pallet_Time_Machine.Save()
            ' The history entry is written before BookedInDate is overwritten, so the message
            ' still shows the old time.
            Pallet.Log(CurrentUser, String.Format("Receipt time changed from {0:dd/MM/yyyy HH:mm} to {1:dd/MM/yyyy HH:mm}", Pallet.BookedInDate.Value, NewTime), "Time Machine")
            Pallet.BookedInDate = NewTime

            ' Setting DialogResult closes the modal form with Yes. On a rejected time or an error,
            ' the dialog stays open.
            DialogResult = DialogResult.Yes

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceability.frmPallet_Time_Machine.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
