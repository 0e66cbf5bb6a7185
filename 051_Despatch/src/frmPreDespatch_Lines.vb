Imports DalviTra
Imports DalviTra.Functions

Partial Public Class frmPreDespatch_Lines
    'Form Object Fields
    Private CurrentUser As User
    Private PreDespatch As PreDespatch_Header
    'Form Fields
    Private PalletsPresent As Boolean = False

#Region "frmPreDespatch_Lines:: Overrides: ShowDialog() & Show() Methods"
    ''' <summary>
    ''' The user and header must be set before MyBase.ShowDialog, because the Load handler fires
    ''' inside that call and reads PreDespatch.ID.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal _Parent As Form, ByVal _CurrentUser As User, ByVal _PreDespatch As PreDespatch_Header) As System.Windows.Forms.DialogResult
        Me.Owner = _Parent
        ' Copying the parent's border style and window state makes this form open the same way,
        ' for example maximised when the parent is.
        Me.FormBorderStyle = _Parent.FormBorderStyle
        Me.WindowState = _Parent.WindowState
        'Initialise the User form field.
        CurrentUser = _CurrentUser
        'Initialise the PreDespatch form field.
        PreDespatch = _PreDespatch
        Return MyBase.ShowDialog()
    End Function
    ''' <summary>
    ''' Show does the same set-up as ShowDialog but returns at once. Load still runs before the form
    ''' appears.
    ''' </summary>
    Public Overloads Sub Show(ByVal _Parent As Form, ByVal _CurrentUser As User, ByVal _PreDespatch As PreDespatch_Header)
        Me.Owner = _Parent
        Me.FormBorderStyle = _Parent.FormBorderStyle
        Me.WindowState = _Parent.WindowState
        'Initialise the User form field.
        CurrentUser = _CurrentUser
        'Initialise the PreDespatch form field.
        PreDespatch = _PreDespatch
        MyBase.Show()
    End Sub
#End Region

#Region "frmPreDespatch_Lines:: Form Load Handler"
    Private Sub frmPreDespatch_Lines_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            LoadData()

            CheckIfPalletsPresent()

            ' The handler is attached in Load, which runs once per form instance, so it is not
            ' attached twice.
            AddHandler dgPreDespatchLines.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Lines.Load"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "frmPreDespatch_Lines:: Form Data Retreival"
    Private Sub LoadData()
        Try
            'Populate the dgPreDespatchLines DataGrid.
            dgPreDespatchLines.DataSource = PreDespatch_Line.List(Nothing, PreDespatch.ID, Nothing)
            'Add Formatting to the DataGridView.
            AddFormatToColumns()
            'Check if Pallets are Present
            CheckIfPalletsPresent()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' This sends one pallet query per grid row. All three pallet buttons share the same flag, so
    ''' pallets on any line enable them, even when the selected line has none.
    ''' </summary>
    Private Sub CheckIfPalletsPresent()
        Try
            PalletsPresent = False
            For Each _Row As DataGridViewRow In dgPreDespatchLines.Rows
                ' Each row's hidden ID cell must hold a Guid string. An empty cell throws here,
                ' and the calling handler reports the error.
                Dim PreDespatchLine As New PreDespatch_Line(New Guid(_Row.Cells("ID").Value.ToString))
                If PreDespatch_Pallet.List(PreDespatchLine.ID).Rows.Count > 0 Then
                    PalletsPresent = True
                End If
            Next
            cmdViewPallets.Enabled = PalletsPresent
            cmdReleasePallets.Enabled = PalletsPresent
            cmdPositiveRelease.Enabled = PalletsPresent
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub AddFormatToColumns()
        Try
            'Make all Primary ID Columns for all the Ojects Invisible.
            For Each _Column As DataGridViewColumn In dgPreDespatchLines.Columns
                ' The ID columns are hidden, not removed, because the click handlers read
                ' Cells("ID").
                If _Column.ValueType Is GetType(Guid) Then _Column.Visible = False
            Next
            'Add and fill the Spacer Column to take up any unused space on the far right of the table. Leave at 0 width to simulate (+) Expand sign.
            If dgPreDespatchLines.Columns("Spacer") Is Nothing Then
                Dim SpacerColumn As New DataGridViewTextBoxColumn()
                SpacerColumn.Name = "Spacer"
                SpacerColumn.HeaderText = String.Empty
                SpacerColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgPreDespatchLines.Columns.Add(SpacerColumn)
                SpacerColumn.DisplayIndex = dgPreDespatchLines.Columns.Count - 1
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "frmPreDespatch_Lines:: Control/Button Event Handlers"

    Private Sub cmdPickPallets_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPickPallets.Click
        Try
            'Determine if there are any rows in the DataGridView.
            If (dgPreDespatchLines.Rows IsNot Nothing AndAlso dgPreDespatchLines.Rows.Count > 0) Then
                'Check the DataGridView CurrentRow.
                Dim dgr As DataGridViewRow
                ' With no current row, the first line is used, so the action always targets some
                ' line.
                If dgPreDespatchLines.CurrentRow IsNot Nothing Then
                    dgr = dgPreDespatchLines.CurrentRow
                Else
                    dgr = dgPreDespatchLines.Rows(0)
                End If
                'Determine if the Row is  not Nothing and if we can load the Grid Id into the value.
                Dim ID As Guid
                ' TryParse skips a row whose ID is not a Guid instead of throwing. The next check
                ' still needs a non-empty Product.
                If dgPreDespatchLines.Rows(dgr.Index) IsNot Nothing AndAlso Guid.TryParse(dgPreDespatchLines.Rows(dgr.Index).Cells("ID").Value.ToString, ID) Then

                    'Create the new DespatchLine based upon the datagrid value.
                    Dim LoadPallets As New PreDespatch_Line(ID)

                    ' Verify the user can access this area
                    If PreDespatch_Line.Verify_User_Access(CurrentUser, LoadPallets, Functions.Access_Levels.Warehouse) = False Then
                        MessageBox.Show("The current user does not have access to this area", "Restricted Access")
                        Exit Sub
                    End If

                    'Determine if a valid Product has been selected.
                    If LoadPallets.Product <> Guid.Empty Then
                        'Show the Load Assignment Dialog.
                        Using PalletsForm As New frmPreDespatch_Lines_Pallets()
                            If PalletsForm.ShowDialog(CurrentUser, LoadPallets) <> Windows.Forms.DialogResult.Cancel Then
                                'Load the Grid with Data.
                                LoadData()
                            End If
                        End Using
                    End If
                End If
            End If
            'Check if any pallets are present.
            CheckIfPalletsPresent()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Lines.cmdPickPallets_Click"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdPositiveRelease_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPositiveRelease.Click
        Try
            'Set the Mouse to a Wait Cursor.
            Cursor = Cursors.WaitCursor
            'Determine if there are any rows in the DataGridView.
            If (dgPreDespatchLines.Rows IsNot Nothing AndAlso dgPreDespatchLines.Rows.Count > 0) Then
                'Check the DataGridView CurrentRow.
                Dim dgr As DataGridViewRow
                If dgPreDespatchLines.CurrentRow IsNot Nothing Then
                    dgr = dgPreDespatchLines.CurrentRow
                Else
                    dgr = dgPreDespatchLines.Rows(0)
                End If
                'Determine if we can load the Grid Id into the value.
                Dim ID As Guid
                If Guid.TryParse(dgPreDespatchLines.Rows(dgr.Index).Cells("ID").Value.ToString, ID) Then

                    'Create the new Line based upon the datagrid value.
                    Dim _PreDespatchLine As New PreDespatch_Line(ID)
                    'Determine if a valid Product has been selected.
                    If _PreDespatchLine.Product <> Guid.Empty Then

                        'Determine if any Pallets are attached to this Line.
                        If PreDespatch_Pallet.List(_PreDespatchLine.ID).Rows.Count > 0 Then
                            'Show the Positive Release Form.
                            Dim PositiveRelease As New Positive_Release.frmPositive_Release()
                            ' Owner is passed rather than Me, so the release form belongs to this
                            ' form's parent.
                            PositiveRelease.ShowDialog(Owner, CurrentUser, _PreDespatchLine, False)
                        End If
                    End If
                End If
            End If
            'Check if any pallets are present.
            CheckIfPalletsPresent()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Lines.cmdPositiveRelease_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            'Reset Cursor to Arrow.
            Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub cmdViewPallets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdViewPallets.Click
        Try
            'Determine if there are any rows in the DataGridView.
            If (dgPreDespatchLines.Rows IsNot Nothing AndAlso dgPreDespatchLines.Rows.Count > 0) Then
                'Check the DataGridView CurrentRow.
                Dim dgr As DataGridViewRow
                If dgPreDespatchLines.CurrentRow IsNot Nothing Then
                    dgr = dgPreDespatchLines.CurrentRow
                Else
                    dgr = dgPreDespatchLines.Rows(0)
                End If
                'Determine if we can load the Grid Id into the value.
                Dim ID As Guid
                If Guid.TryParse(dgPreDespatchLines.Rows(dgr.Index).Cells("ID").Value.ToString, ID) Then

                    'Create the new Line based upon the datagrid value.
                    Dim Line As New PreDespatch_Line(ID)
                    'Determine if a valid Product has been selected.
                    If Line.Product <> Guid.Empty Then
                        'Show the Remove Pallets Form.
                        Dim _RemovePalletsForm As New frmPreDespatch_Lines_RemovePallets()
                        _RemovePalletsForm.ShowDialog(CurrentUser, Line)
                        _RemovePalletsForm.Dispose()
                        'Reload the Lines.
                        LoadData()
                    End If
                End If
            End If
            'Check if any pallets are present.
            CheckIfPalletsPresent()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Lines.cmdViewPallets_Click"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgPreDespatchLines_CellDoubleClick(ByVal sender As Object, e As DataGridViewCellEventArgs) Handles dgPreDespatchLines.CellDoubleClick
        Try
            ' The pick handler ignores e and uses CurrentRow, so a double-click anywhere acts on
            ' the selected line.
            cmdPickPallets_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Lines.dgPreDespatchLines_CellDoubleClick"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' LOAD PALLETS: every pallet picked for the pre-despatch is put on its despatch line and
    ''' logged on the pallet, once the despatch is on a manifest other than the default one.
    ''' </summary>
    Private Sub cmdReleasePallets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReleasePallets.Click
        Try
            Dim Despatch As New DalviTra.Despatch(PreDespatch.Despatch)
            If Not VerifyHaulierManifest(sender, Despatch) Then Exit Sub

            Cursor = Cursors.WaitCursor
            For Each _Row As DataGridViewRow In dgPreDespatchLines.Rows
                Dim Line As New PreDespatch_Line(New Guid(_Row.Cells("ID").Value.ToString))
                For Each PalletRow As DataRow In PreDespatch_Pallet.List(Line.ID).Rows
                    Dim PickedPallet As New PreDespatch_Pallet(New Guid(PalletRow("ID").ToString))
                    ' A pallet already on a despatch is not loaded twice.
                    If Despatch_Pallet.List(Nothing, PickedPallet.Pallet).Rows.Count = 0 Then
                        Dim LoadedPallet As New Despatch_Pallet()
                        LoadedPallet.LineID = Line.DespatchLine
                        LoadedPallet.Pallet = PickedPallet.Pallet
                        LoadedPallet.Save(CurrentUser)
                        Call New Pallet(PickedPallet.Pallet).Log(CurrentUser, String.Format("{0} {1}", My.Resources.Strings.Pallet_Predespatch_Log_Entry, Despatch.Number), My.Resources.Strings.Pallet_Predespatch_Log_Task)
                    End If
                Next
            Next

            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Lines.cmdReleasePallets_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Prints the despatch's delivery note once the despatch is on a manifest other than the
    ''' default one.
    ''' </summary>
    Private Sub btnPrintDeliveryNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintDeliveryNote.Click
        Try
            Dim Despatch As New DalviTra.Despatch(PreDespatch.Despatch)
            If Not VerifyHaulierManifest(sender, Despatch) Then Exit Sub

            Cursor = Cursors.WaitCursor
            Despatch_Documents.PrintDeliveryNote(Me, Despatch, True)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Lines.btnPrintDeliveryNote_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Protected Function VerifyHaulierManifest(sender As Object, Despatch As DalviTra.Despatch) As Boolean
        Dim ReturnResult As Boolean = False
        Try
            ' Returns True only when the check is off or the despatch does not use the default
            ' manifest. AndAlso means the default manifest setting is read only when the check is
            ' on. If that setting does not parse as a Guid, the Catch shows the error and the
            ' function returns False.
            If CBool(Settings.Setting("AskManifestQuestionsBeforeLoading", False)) AndAlso
            Despatch.Manifest = New Guid(Settings.Setting("Haulier_Manifest_Default", False)) Then
                MessageBox.Show(My.Resources.Strings.Default_Manifest_Not_Allowed, My.Resources.Strings.Default_Manifest_Not_Allowed_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Dim ManifestSelector As New frmHaulier_Manifect_Selector()
                ' After a new manifest is chosen, ReturnResult stays False, so the caller should
                ' stop. The action runs again through the button's own click handler, which
                ' re-checks the now-changed manifest.
                If ManifestSelector.ShowDialog(CurrentUser, Despatch) = Windows.Forms.DialogResult.Yes Then

                    ' Only these two buttons are re-run. For any other sender, the check returns
                    ' False and nothing is retried.
                    If sender Is cmdReleasePallets Then
                        cmdReleasePallets_Click(sender, New System.EventArgs())
                    End If

                    If sender Is btnPrintDeliveryNote Then
                        btnPrintDeliveryNote_Click(sender, New System.EventArgs())
                    End If

                End If
                ManifestSelector.Dispose()
            Else
                ReturnResult = True
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Lines.VerifyHaulierManifest"))
            Log.Exception(CurrentUser, ex)
        End Try
        Return ReturnResult
    End Function


#End Region

End Class
