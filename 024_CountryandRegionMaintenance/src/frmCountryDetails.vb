''' <summary>
''' Shows one country's name, ISO codes and enabled flag in a modal dialog, and saves only the
''' enabled flag back to that country. The ShowDialog overload stores the country and user before
''' the form loads, and Load reads them. A successful save returns OK and closes the dialog. A
''' failure is shown and logged, and the dialog stays open.
''' </summary>
Public Class frmCountryDetails

    Protected User As DalviTra.User
    Protected Country As DalviTra.Country

    ''' <summary>
    ''' Use this overload rather than the base ShowDialog. Otherwise Country is Nothing when Load
    ''' runs, and Load ends in its error handler.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Country_ As DalviTra.Country) As DialogResult

        'Assign variables
        Country = Country_
        User = User_

        'Show Dialog
        Return MyBase.ShowDialog()

    End Function

    Private Sub frmCountryDetails_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself on close, so callers should not reuse the instance after
        ' ShowDialog returns.
        MyBase.Dispose()
    End Sub

    '----------------------------------------------------------------------
    'Load
    '----------------------------------------------------------------------
    Private Sub frmCountryDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            lblCountry.Text = Country.Name
            ' The name and ISO boxes are filled for display only; Save copies back just the
            ' checkbox.
            txtCountry.Text = Country.Name
            txtIso2.Text = Country.ISO2
            txtIso3.Text = Country.ISO3
            chkEnabled.Checked = Country.Enabled
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and-region_Maintenance.frmCountryDetails_Load.frmCountryDetails_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmCountries.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Country.Enabled = chkEnabled.Checked
            Country.Save()
            'Close
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and-region_Maintenance.frmCountryDetails_Load.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmCountries.CurrentUser, ex)
        End Try
    End Sub
End Class
