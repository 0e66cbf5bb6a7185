' Lets a user look up a pallet by its number and change when it was booked in. The search handler
' checks the input, loads the pallet and fills the date and time pickers. The save handler reads
' those pickers, checks limits and the pallet's history, then saves and logs. The two handlers
' share the Pallet property, and CurrentUser must be set first through this form's ShowDialog or
' Show. Save stays disabled until a search succeeds.
Imports DalviTra

Public Class frmBookedInDateAdjustment

    Public Sub New()

        InitializeComponent()

        ' The handlers have no Handles clause, so these lines are their only wiring to the
        ' buttons.
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler cmdPalletSearch.Click, AddressOf cmdPalletSearch_Click

    End Sub

#Region "Properties"

    Private Property CurrentUser As User

    ''' <summary>
    ''' Holds the pallet from the last search that passed every check. It is Nothing otherwise, and
    ''' cmdSave_Click does nothing while it is Nothing.
    ''' </summary>
    Private Property Pallet As Pallet

#End Region

#Region "Public Methods"
    Public Overloads Function ShowDialog(_CurrentUser As User) As DialogResult

        ' Set before the form opens; calling the parameterless ShowDialog or Show leaves
        ' CurrentUser as Nothing.
        Me.CurrentUser = _CurrentUser

        Return MyBase.ShowDialog()

    End Function
    Public Overloads Sub Show(_CurrentUser As User)

        Me.CurrentUser = _CurrentUser

        MyBase.Show()

    End Sub
#End Region

#Region "Handlers"
    ''' <summary>
    ''' Finds the pallet by the number typed and offers its booked in date (its created date while
    ''' it has none) for change. Only a pallet received on a consignment is booked in.
    ''' </summary>
    Private Sub cmdPalletSearch_Click(sender As Object, e As EventArgs)
        Try
            ' Everything is cleared before validating, so a failed search leaves no earlier pallet
            ' that could still be saved.
            Pallet = Nothing
            cmdSave.Enabled = False
            dtpBookedInDateDate.Enabled = False
            dtpBookedInDateTime.Enabled = False

            Dim Number As Integer
            ' Text that is not an integer fails TryParse, and values such as 0 or -5 fail the
            ' second test.
            If Not Integer.TryParse(txtPalletNumber.Text.Trim, Number) OrElse Number <= 0 Then
                MessageBox.Show(My.Resources.Strings.EnterAValidNumber, My.Resources.Strings.EnterAValidNumberCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim Found As New Pallet(Number)
            ' A pallet whose ID is Guid.Empty is treated as not found.
            If Found.ID = Guid.Empty Then
                MessageBox.Show(String.Format(My.Resources.Strings.PalletNotFound, Number), My.Resources.Strings.PalletNotFoundCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If Found.ConsignmentLine = Guid.Empty Then
                MessageBox.Show(String.Format(My.Resources.Strings.NonConsignmentPalletWarning, Number), My.Resources.Strings.NonConsignmentPalletWarning_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Pallet = Found
            ' If BookedInDate is Nothing, the pallet's CreatedDate is shown instead.
            Dim BookedIn As Date = If(Found.BookedInDate, Found.CreatedDate)
            ' The date picker gets the value at midnight and the time picker the full value,
            ' because save takes only the date part of one and the time of day of the other.
            dtpBookedInDateDate.Value = BookedIn.Date
            dtpBookedInDateTime.Value = BookedIn
            dtpBookedInDateDate.Enabled = True
            dtpBookedInDateTime.Enabled = True
            cmdSave.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Stock_Adjustments.frmBookedInDateAdjustment.cmdPalletSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the date and time chosen as the pallet's booked in date and logs the change. The new
    ''' date may be neither in the future nor before the pallet was created, and a pallet's booked
    ''' in date is adjusted once only.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs)
        Try
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.PleaseReenterCredentials, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If Pallet Is Nothing Then Exit Sub

            ' For example, a day at 00:00 from the date picker plus 14:30 from the time picker
            ' gives that day at 14:30.
            Dim NewDate As Date = dtpBookedInDateDate.Value.Date.Add(dtpBookedInDateTime.Value.TimeOfDay)
            If NewDate > Now Then
                MessageBox.Show(My.Resources.Strings.PalletBookedInDate_CannotMoveForward, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If NewDate < Pallet.CreatedDate Then
                MessageBox.Show(String.Format(My.Resources.Strings.PalletBookedInDate_CannotMoveBackwards, Pallet.CreatedDate), Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' This matches history rows on the same task text that the log call below writes, so
            ' that log entry is what enforces the once-only rule.
            If DalviTra.Pallet.History(Pallet.ID).Rows.Cast(Of DataRow).Any(Function(Entry) Entry("Task").ToString = My.Resources.Strings.PalletBookedInDateAdjustmentTask) Then
                MessageBox.Show(String.Format(My.Resources.Strings.PalletBookedInDate_CannotMoveTwice, Pallet.Number), Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' The old value is kept for the log message and is Nothing if the pallet was never
            ' booked in.
            Dim OldDate As Date? = Pallet.BookedInDate
            Pallet.BookedInDate = NewDate
            Dim Result As WELTERA_Functions.Save_Return_Struct = Pallet.Save(CurrentUser)
            ' Only a Failed status stops here; every other status goes on to logging.
            If Result.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                MessageBox.Show(Result.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Pallet.Log(CurrentUser, String.Format(My.Resources.Strings.PalletBookedInDateAdjustmentLog, OldDate, NewDate), My.Resources.Strings.PalletBookedInDateAdjustmentTask)

            ' Setting OK lets a caller of ShowDialog know the date was changed.
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Stock_Adjustments.frmBookedInDateAdjustment.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

End Class
