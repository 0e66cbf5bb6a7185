Imports DalviTra
Public Class frmProduction_Line_Allocation_Maintenance_Detail

#Region "Variables"

    Private Property CurrentUser As DalviTra.User
    Private Property Allocation As DalviTra.Production_Line_Person_Allocations
    Public Property lstCostingsDatesEffectedByChanges As List(Of DateTime) = New List(Of DateTime)

#End Region

    Public Sub New()

        InitializeComponent()

        ' Wired here rather than with Handles; adding Handles too would run each handler twice.
        AddHandler Me.Load, AddressOf frmPeople_Allocation_Maintenance_Detail_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click

    End Sub

#Region "Forms"


    ' Show the People Allocation form modally to current form
    Public Overloads Function ShowDialog(ByVal _Owner As Form, _CurrentUser As DalviTra.User, ByVal _Allocation As Production_Line_Person_Allocations) As DialogResult


#Region "Assign Passed Variables"
        ' Assigned before the base ShowDialog because Load is raised during that call and needs
        ' these values.
        CurrentUser = _CurrentUser
        Allocation = _Allocation
#End Region

#Region "Set Form Location"

        ' With CenterParent, the form is centred on this owner.
        Me.Owner = _Owner

#End Region
        Return MyBase.ShowDialog()


    End Function


    ' Show the People Allocation form owned by the current form
    Public Overloads Sub Show(ByVal _Owner As Form, _CurrentUser As DalviTra.User, ByVal _Allocation As Production_Line_Person_Allocations)


#Region "Assign Passed Variables"
        CurrentUser = _CurrentUser
        Allocation = _Allocation
#End Region

#Region "Set Form Location"

        Me.Owner = _Owner

#End Region
        MyBase.Show()


    End Sub


#End Region

#Region "Form Specific Code"

    ' Named as the constructor wires it. The lists are filled, then an existing allocation is shown;
    ' its person and line stay fixed, since an update only changes the times and lunch minutes.
    Private Sub frmPeople_Allocation_Maintenance_Detail_Load(sender As Object, e As EventArgs)

        Try

            cboPerson.ValueMember = "ID"
            cboPerson.DisplayMember = "Full Name"
            cboPerson.DataSource = Person.List(True, Allocation.Person)

            cboProductionLine.ValueMember = "ID"
            cboProductionLine.DisplayMember = "Name"
            cboProductionLine.DataSource = Production_Line.List(True)

            If Allocation.ID <> Guid.Empty Then

                cboPerson.SelectedValue = Allocation.Person
                cboProductionLine.SelectedValue = Allocation.ProductionLine
                cboPerson.Enabled = False
                cboProductionLine.Enabled = False

                dtpStartDate.Value = Allocation.StartDate
                dtpStartTime.Value = Allocation.StartDate

                If Allocation.EndDate.HasValue Then
                    dtpFinishDate.Value = Allocation.EndDate.Value
                    dtpFinishTime.Value = Allocation.EndDate.Value
                End If
                chkStillActive.Checked = Not Allocation.EndDate.HasValue

                numLunchBreakMinutes.Value = Allocation.LunchMinutes

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProduction_Line_Allocation_Maintenance_Detail.frmPeople_Allocation_Maintenance_Detail_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ' The start and finish are each taken from their date picker and time picker. The save is
    ' refused when the finish is not after the start or the times overlap another allocation of
    ' the person. The days touched are listed for the labour costing recalculation.
    Private Sub cmdSave_Click(sender As Object, e As EventArgs)

        Try

            If cboPerson.SelectedValue Is Nothing OrElse cboProductionLine.SelectedValue Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Required_Body, My.Resources.Strings.Required_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim PersonID As New Guid(cboPerson.SelectedValue.ToString)
            Dim StartDate As Date = dtpStartDate.Value.Date.Add(New TimeSpan(dtpStartTime.Value.Hour, dtpStartTime.Value.Minute, dtpStartTime.Value.Second))
            Dim EndDate As Date? = Nothing
            If Not chkStillActive.Checked Then EndDate = dtpFinishDate.Value.Date.Add(New TimeSpan(dtpFinishTime.Value.Hour, dtpFinishTime.Value.Minute, dtpFinishTime.Value.Second))

            If EndDate.HasValue AndAlso StartDate >= EndDate.Value Then
                MessageBox.Show(My.Resources.Strings.DatesCannotOverlap, My.Resources.Strings.DatesCannotOverlap_Caption, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If

            If Not Production_Line_Person_Allocations.ValidateProdutionLineDates(PersonID, Allocation.ID, StartDate, EndDate) Then
                MessageBox.Show(My.Resources.Strings.DatesCannotOverlapSQL, My.Resources.Strings.DatesCannotOverlap_Caption, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If

            Dim lstDates As New List(Of DateTime) From {StartDate.Date}
            If Allocation.ID = Guid.Empty Then
                Allocation.Person = PersonID
                Allocation.ProductionLine = New Guid(cboProductionLine.SelectedValue.ToString)
                Allocation.EnteredBy = CurrentUser.ID
                Allocation.Action = Production_Line_Person_Allocations.ModeType.Add
            Else
                lstDates.Add(Allocation.StartDate.Date)
            End If
            If EndDate.HasValue Then lstDates.Add(EndDate.Value.Date)

            Allocation.StartDate = StartDate
            Allocation.EndDate = EndDate
            Allocation.LunchMinutes = CInt(numLunchBreakMinutes.Value)

            ' This form is passed as the sender, so the lunch minutes entered here are kept rather
            ' than worked out again by the data layer.
            Allocation.Save(CurrentUser, Me)

            For Each dtm In lstDates
                If Not lstCostingsDatesEffectedByChanges.Contains(dtm) Then lstCostingsDatesEffectedByChanges.Add(dtm)
            Next

            DialogResult = DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProduction_Line_Allocation_Maintenance_Detail.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub chkStillActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkStillActive.CheckedChanged

        ' Finish date and time only apply once the allocation has ended. This runs only when the
        ' box changes, so the panel starts enabled until it is first ticked.
        pnlFinishDatetime.Enabled = Not chkStillActive.Checked

    End Sub

#End Region

End Class
