' Dialog that lists the pallets on one despatch line and lets the user edit only each pallet's
' Position. Callers use the ShowDialog overload so the user, line and view-mode flag are set
' before Load reads them. Load binds the grid to the line's pallet list. Save walks the bound
' table, reloads each pallet by ID and saves only the ones whose Position changed, then closes
' with OK.
Imports DalviTra

Public Class frmDespatch_Pallets
    Protected CurrentUser As User
    Protected DespatchLine As Despatch_Detail
    Protected booViewModeOnly As Boolean


    ''' <summary>
    ''' Overloads the Form.ShowDialog method
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal CurrentUser_ As User, ByVal Detail As Despatch_Detail, ByVal booViewModeOnly_ As Boolean) As DialogResult
        'Set Properties
        CurrentUser = CurrentUser_
        ' Load reads DespatchLine.ID, so this must be set before MyBase.ShowDialog runs.
        DespatchLine = Detail
        booViewModeOnly = booViewModeOnly_

        'Show Form
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmDespatch_Pallets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            dgPallets.DataSource = Despatch_Pallet.List(DespatchLine.ID, Nothing)

            For Each tcl As DataGridViewColumn In dgPallets.Columns
                ' The name is upper-cased before comparing, so only a column named Position in any
                ' casing stays editable.
                If tcl.Name.ToUpper <> "POSITION" Then
                    tcl.ReadOnly = True
                    tcl.DefaultCellStyle.BackColor = Color.MistyRose
                End If
            Next tcl

            ' A missing column name here throws, and the Catch below shows and logs it.
            dgPallets.Columns("Pallet1").HeaderText = My.Resources.Strings.Pallet
            dgPallets.Columns("AllocatedTime").HeaderText = My.Resources.Strings.AllocatedTime

            dgPallets = Common_Tasks.DataGridView.Format(dgPallets)

            dgPallets.Columns("Number").Visible = False
            dgPallets.Columns("CurrentQuantity").Visible = False

            ' View mode makes the whole grid read-only and disables saving.
            If booViewModeOnly = True Then
                cmdSave.Enabled = False
                dgPallets.ReadOnly = True
            End If
            AddHandler dgPallets.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatch_Pallets.Load"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            For Each tdr As DataRow In CType(dgPallets.DataSource, DataTable).Rows
                Dim PD As New Despatch_Pallet(New Guid(tdr("ID").ToString))
                ' For example, a stored Position of 2 against a grid value of 3 is saved, while an
                ' equal value is skipped. If a row throws, the pallets saved before it stay saved,
                ' and DialogResult is not set, so the form stays open.
                If PD.Position <> Convert.ToInt32(tdr("Position")) Then
                    PD.Position = Convert.ToInt32(tdr("Position"))
                    PD.Save(CurrentUser)
                End If

            Next tdr
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatch_Pallets.cmdSave_Click"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
