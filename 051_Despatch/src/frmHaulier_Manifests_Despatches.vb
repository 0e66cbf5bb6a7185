' Shows the despatches on one haulier manifest in a grid and lets the user open one for editing.
' The caller uses the ShowDialog overload that takes a user and a manifest; it stores both before
' the base dialog opens, because the Load handler reads the manifest to set the title and fill the
' grid. LoadData rethrows any error, so the event handler that called it shows the message and
' logs it. After an edit, the grid is reloaded only when the detail form returns OK.
Option Explicit On
Option Strict On

Public Class frmHaulier_Manifests_Despatches

#Region "Form control Variables"

    Public CurrentUser As DalviTra.User
    Public Manifest As DalviTra.Haulier_Manifest

#End Region

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmHaulier_Manifests_Despatches_Load
    End Sub

#Region "Form / Form control Events"

    ''' <summary>
    ''' Shadows, not Overrides, so only this overload sets Manifest before Load reads it.
    ''' </summary>
    Public Shadows Function ShowDialog(_CurrentUser As DalviTra.User, _Manifest As DalviTra.Haulier_Manifest) As DialogResult
        Try
            CurrentUser = _CurrentUser
            Manifest = _Manifest
        Catch _ex As Exception
            MessageBox.Show(_ex.Message, "Despatch.frmHaulier_Manifests_Despatches.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, _ex)
        End Try

        Return MyBase.ShowDialog()
    End Function

    Private Sub frmHaulier_Manifests_Despatches_Load(sender As Object, e As EventArgs)
        Try
            lblManifest.Text = String.Format("MANIFEST {0} DESPATCHES", Manifest.ManifestNumber)
            LoadData()
        Catch _ex As Exception
            MessageBox.Show(_ex.Message, "Despatch.frmHaulier_Manifests_Despatches.frmHaulier_Manifests_Despatches_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, _ex)
        End Try
    End Sub

    Private Sub LoadData()
        Try
            ' Only the fifth argument is supplied, the manifest ID, and every other argument is
            ' Nothing.
            dgDespatches.DataSource = DalviTra.Despatch.List(Nothing, Nothing, Nothing, Nothing, Manifest.ID, Nothing, Nothing)

            AddFormatToColumns()

        Catch _ex As Exception
            Throw _ex
        End Try
    End Sub

    Private Sub AddFormatToColumns()
        Try
            ' Hide the identifier columns
            For Each _column As DataGridViewColumn In dgDespatches.Columns
                ' The Guid columns stay in the data source, so cmdEdit_Click can still read the ID
                ' cell even though the column is hidden.
                If _column.ValueType Is GetType(Guid) Then
                    _column.Visible = False
                End If
            Next

            ' LoadData runs again after each edit, so this check stops a second spacer being
            ' added. The Fill mode makes the spacer take up the leftover width.
            If dgDespatches.Columns("Spacer") Is Nothing Then
                Dim SpacerColumn As New DataGridViewTextBoxColumn()
                SpacerColumn.Name = "Spacer"
                SpacerColumn.HeaderText = String.Empty
                SpacerColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                SpacerColumn.ValueType = GetType(String)
                dgDespatches.Columns.Add(SpacerColumn)
            End If

        Catch _ex As Exception
            Throw _ex
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            ' If no row is current, the first row is edited. An empty grid does nothing.
            If dgDespatches.Rows.Count > 0 Then
                Dim _Despatch As DalviTra.Despatch
                If dgDespatches.CurrentRow Is Nothing Then
                    _Despatch = New DalviTra.Despatch(New Guid(dgDespatches.Rows.Item(0).Cells.Item("ID").Value.ToString))
                Else
                    _Despatch = New DalviTra.Despatch(New Guid(dgDespatches.CurrentRow.Cells("ID").Value.ToString))
                End If

                Dim _frmDespatch_Details As New frmDespatch_Details
                ' Only an OK result requeries the list, so a cancelled edit leaves the grid as it
                ' was.
                If _frmDespatch_Details.ShowDialog(CurrentUser, _Despatch, False, False, False) = DialogResult.OK Then
                    LoadData()
                End If
            End If

        Catch _ex As Exception
            MessageBox.Show(_ex.Message, "Despatch.frmHaulier_Manifests_Despatches.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, _ex)
        End Try
    End Sub

    Private Sub dgDespatches_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgDespatches.CellDoubleClick
        Try
            ' Editing uses the current row rather than e.RowIndex, so a header double-click also
            ' opens an edit.
            cmdEdit_Click(sender, e)

        Catch _ex As Exception
            MessageBox.Show(_ex.Message, "Despatch.frmHaulier_Manifests_Despatches.dgDespatches_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, _ex)
        End Try
    End Sub

#End Region

End Class
