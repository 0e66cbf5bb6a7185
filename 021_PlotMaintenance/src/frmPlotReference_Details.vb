''' <summary>
''' Edits one plot reference in a modal dialog: a ShowDialog overload either loads an existing
''' reference and its plot by ID or starts from new objects, then shows the form. On Load, a
''' reference with a non-empty ID is rebuilt from that ID and its values are copied into the
''' controls, while an empty ID marks it as new. The reference and name boxes switch red or green
''' indicator images as they change, and Save refuses to proceed while either is blank. Otherwise
''' Save copies the control values into the reference, stamps the current user and saves it. Each
''' handler reports a failure in a message box and logs it against CurrentUser, so ShowDialog must
''' set CurrentUser first.
''' </summary>
Public Class frmPlotReference_Details
    Inherits Form

    Protected CurrentUser As DalviTra.User

    Protected PlotReference As DalviTra.Plot_Reference
    Protected Plot As DalviTra.Plot

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the reference and its plot from their IDs. The Plot parameter hides the field of the
    ''' same name, so Me is needed to reach the field.
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User, ID As Guid, Plot As Guid) As DialogResult
        CurrentUser = User
        PlotReference = New DalviTra.Plot_Reference(ID)
        Me.Plot = New DalviTra.Plot(Plot)
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Starts from new objects, and Load then decides by the reference's ID whether to treat it as
    ''' new.
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User) As DialogResult
        CurrentUser = User
        PlotReference = New DalviTra.Plot_Reference
        Plot = New DalviTra.Plot
        Return MyBase.ShowDialog()
    End Function

    Private Sub txtReference_TextChanged(sender As Object, e As EventArgs) Handles txtReference.TextChanged
        Try
            ' The text is trimmed, so whitespace-only input such as "   " counts as blank and
            ' shows red lights; cmdSave uses the same test.
            If txtReference.Text.Trim.Length > 0 Then
                imgReference_Left.Image = My.Resources.GreenLight_Left
                imgReference_Right.Image = My.Resources.GreenLight_Right
            Else
                imgReference_Left.Image = My.Resources.RedLight_Left
                imgReference_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Plot_Maintenance.frmPlotReference_Details.txtReference_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try
            If txtName.Text.Trim.Length > 0 Then
                imgRefName_Left.Image = My.Resources.GreenLight_Left
                imgRefName_Right.Image = My.Resources.GreenLight_Right
            Else
                imgRefName_Left.Image = My.Resources.RedLight_Left
                imgRefName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Plot_Maintenance.frmPlotReference_Details.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Disposes after every close, including the close made by cmdCancel.
    ''' </summary>
    Private Sub frmPlotReference_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmPlotReference_Details_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If PlotReference.ID = Guid.Empty Then
                PlotReference = New DalviTra.Plot_Reference
                Me.lblPlotReferenceName.Text = "NEW PLOT REFERENCE"
            Else
                ' Builds the reference again from its ID before LoadData copies its fields into
                ' the controls. New references skip LoadData, so their controls keep their
                ' designer values.
                PlotReference = New DalviTra.Plot_Reference(PlotReference.ID)
                Me.lblPlotReferenceName.Text = PlotReference.Reference
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Plot_Maintenance.frmPlotReference_Details.frmPlotReference_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' Blank inputs leave without any message, and the dialog stays open.
            If Me.txtReference.Text.Trim.Length = 0 Then Exit Sub
            If Me.txtName.Text.Trim.Length = 0 Then Exit Sub

            PlotReference.PlotID = Plot.ID
            ' Values are stored exactly as typed, without trimming.
            PlotReference.Reference = Me.txtReference.Text
            PlotReference.Name = Me.txtName.Text
            PlotReference.Enabled = Me.chkEnabled.Checked
            PlotReference.EarliestHarvestDate = Me.dtpEarliestHarvestDate.Value
            PlotReference.LatestHarvestDate = Me.dtpLatestHarvestDate.Value

            PlotReference.LastModifiedBy = CurrentUser.ID
            PlotReference.Save()

            ' Setting DialogResult on a modal form closes it and returns OK to the ShowDialog
            ' caller. If an exception is thrown before this line, the form stays open.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Plot_Maintenance.frmPlotReference_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            ' Assigning these text boxes raises their TextChanged handlers, so the indicator
            ' lights match the loaded values.
            Me.txtReference.Text = PlotReference.Reference
            Me.txtName.Text = PlotReference.Name
            Me.chkEnabled.Checked = PlotReference.Enabled
            Me.dtpEarliestHarvestDate.Value = PlotReference.EarliestHarvestDate
            Me.dtpLatestHarvestDate.Value = PlotReference.LatestHarvestDate
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Plot_Maintenance.frmPlotReference_Details.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
