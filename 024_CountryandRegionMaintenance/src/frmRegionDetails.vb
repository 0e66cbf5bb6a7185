' A modal dialog that shows one region of a country for editing and saves it. Callers use the
' ShowDialog overload to supply the user, country and region before the form loads. Load fills the
' controls, typing in the name box switches indicator images, and Save copies the controls back
' into the region and calls its Save. A region whose ID is Guid.Empty is handled as new, and after
' saving it the user may add another without closing the dialog. Errors are shown in a message box
' and logged against the user.
Imports Common_Tasks
Public Class frmRegionDetails

#Region "Variables And Structures"
    Protected User As DalviTra.User
    Protected Country As DalviTra.Country
    Protected Regions As DalviTra.Region
#End Region

#Region "Overrides"
    ''' <summary>
    ''' Stores the three objects before the base ShowDialog runs, because the Load handler reads
    ''' Country and Regions as soon as the form opens.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Country_ As DalviTra.Country, ByVal Region_ As DalviTra.Region) As DialogResult

        Country = Country_
        Regions = Region_
        User = User_

        Return MyBase.ShowDialog

    End Function
#End Region

#Region "Form Events "
    Private Sub frmRegionDetails_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Any close, including Cancel, leaves the caller with OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Dispose()

    End Sub
    Private Sub frmRegionDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            lblCountry.Text = Country.Name

            ' An empty ID marks a new region, so the name stays blank and Enabled defaults to
            ' checked.
            If Regions.ID = Guid.Empty Then

                chkEnabled.Checked = True

            Else
                txtRegion.Text = Regions.Name
                chkEnabled.Checked = Regions.Enabled
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmRegionDetails.frmRegionDetails_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)

        End Try
    End Sub
    Private Sub txtSupplierCode_TextChanged(sender As Object, e As EventArgs) Handles txtRegion.TextChanged
        Try

            ' Green lights when the name has at least one character (spaces count), red when it is
            ' empty.
            If txtRegion.Text.Length > 0 Then

                Me.imgRegionCode_Left.Image = My.Resources.GreenLight_Left
                Me.imgRegionCode_Right.Image = My.Resources.GreenLight_Right

            Else

                Me.imgRegionCode_Left.Image = My.Resources.RedLight_Left
                Me.imgRegionCode_Right.Image = My.Resources.RedLight_Right

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmRegionDetails.txtSupplierCode_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)

        End Try
    End Sub

#Region "Command Buttons"
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim Update As Boolean = False

        Try


            ' Decided before Save runs, so the message shown below depends on whether the region
            ' was new when the form opened.
            If Regions.ID = Guid.Empty Then
                Update = False
            Else
                Update = True
            End If

            Regions.Country = Country.ID
            Regions.Enabled = chkEnabled.Checked
            Regions.Name = txtRegion.Text

            Regions.Save()

            If Not Update Then

                If MessageBox.Show(My.Resources.Strings.Add_Region_Body, My.Resources.Strings.Add_Region_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    Me.txtRegion.Text = String.Empty
                    ' Swaps in a new region with an empty name for the next entry; Enabled keeps
                    ' its last value and Country is set again on the next save.
                    Regions = New DalviTra.Region
                    Me.txtRegion.Focus()

                Else
                    ' Setting DialogResult on a modal form closes it, which also runs the
                    ' FormClosed handler.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If

            Else

                MessageBox.Show(My.Resources.Strings.Region_Updated_Body, My.Resources.Strings.REgion_Updated_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.OK

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmRegionDetails.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        End Try
    End Sub
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        Me.Dispose()
        Me.Close()

    End Sub

#End Region


#End Region



End Class
