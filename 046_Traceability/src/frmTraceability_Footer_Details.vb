' Edits one traceability footer's text and date range in a modal dialog. The caller passes the
' user and footer through the ShowDialog overload. Load fills the controls from that footer, and
' Save checks the dates, writes them back to the same footer object, saves it and returns OK.
Imports DalviTra

Partial Public Class frmTraceability_Footer_Details
    Protected User As DalviTra.User
    Protected Traceability_Footer As DalviTra.Traceability_Footer

    Public Sub New()
        InitializeComponent()
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    ''' <summary>
    ''' Shows form
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Traceability_Footer_ As DalviTra.Traceability_Footer) As DialogResult
        ' Both fields must be set before the base ShowDialog raises Load, because Load reads the
        ' footer.
        Traceability_Footer = Traceability_Footer_
        User = User_
        Return MyBase.ShowDialog()
    End Function
    Private Sub frmTraceability_Footer_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' An empty ID marks a footer not yet saved, so the controls keep their designer
            ' defaults and only the heading changes.
            If (Traceability_Footer.ID = Guid.Empty) Then
                lblFooter.Text = My.Resources.Strings.New_Footer
            Else
                txtFooter.Text = Traceability_Footer.Footer_Text
                dtpDateFrom.Value = Traceability_Footer.DateFrom
                dtpDateTo.Value = Traceability_Footer.DateTo
                lblFooter.Text = My.Resources.Strings.ExistingFooter
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Footers.frmTraceability_Footer_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call Log.Exception(User, ex)
        End Try
    End Sub
    Private Sub frmTraceability_Footer_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Saves the footer for its dates, which must run forwards and must not overlap another
    ''' footer's, and answers OK.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs)
        Try
            ' Only calendar dates are compared, so equal days pass. For example, from the 10th to
            ' the 5th is refused and the dialog stays open.
            If dtpDateTo.Value.Date < dtpDateFrom.Value.Date Then
                MessageBox.Show(My.Resources.Strings.ToDate_Before_FromDate_Body, My.Resources.Strings.ToDate_Before_FromDate_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            For Each Existing As DataRow In DalviTra.Traceability_Footer.List(dtpDateFrom.Value.Date, dtpDateTo.Value.Date).Rows
                ' A returned row carrying this footer's own ID is the record being edited, so
                ' editing a footer never clashes with its own saved range.
                If New Guid(Existing("ID").ToString) <> Traceability_Footer.ID Then
                    MessageBox.Show(My.Resources.Strings.Existing_Date_Range_Body, My.Resources.Strings.Existing_Date_Range_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Next

            Traceability_Footer.Footer_Text = txtFooter.Text
            ' Times are dropped so the stored range holds whole days, matching the checks above.
            Traceability_Footer.DateFrom = dtpDateFrom.Value.Date
            Traceability_Footer.DateTo = dtpDateTo.Value.Date
            Traceability_Footer.LastModifiedBy = User.ID
            Traceability_Footer.Save()

            ' Setting DialogResult closes the modal form and hands OK back to the caller of
            ' ShowDialog.
            DialogResult = DialogResult.OK

        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Traceability.frmTraceability_Footer_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call Log.Exception(User, ex)
        End Try
    End Sub
End Class
