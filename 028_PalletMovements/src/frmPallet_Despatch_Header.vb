Imports DalviTra
Imports Despatch
Imports System.Text

''' <summary>
''' Lists despatch or sales orders for staff in the Admin or Despatch role and opens the
''' pallet-loading lines for the selected one, gated by the manifest audit when that setting is on.
''' </summary>
Public Class frmPallet_Despatch_Header

#Region "Variables"
    Protected CurrentUser As User
    Protected objPallet As Pallet
    Protected dtDespatches As DataTable = New DataTable

    Protected dvDespatches As DataView
    Protected booIsFormLoaded As Boolean = False

#End Region

#Region "Constructor & Dispose Methods"

    ''' <summary>
    ''' Display the form as modal showing dialog with a current user.
    ''' </summary>
    ''' <param name="User_">The user to display as current.</param>
    Public Overloads Function ShowDialog(User_ As User) As DialogResult
        ' The user is stored before showing because Load checks it for access.
        Me.CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Show the form with the specified user as current user.
    ''' </summary>
    ''' <param name="User_">Current user.</param>
    Public Overloads Function Show(User_ As User) As DialogResult
        'Store the user
        Me.CurrentUser = User_

        'Show the dialog
        Return MyBase.ShowDialog
    End Function

    ''' <summary>
    ''' The form is disposed once closed, so an instance cannot be shown a second time.
    ''' </summary>
    Private Sub frmPallet_Despatch_Header_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

#End Region

#Region "Form Loading"

    Private Sub frmPallet_Despatch_Header_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            If Me.CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"),
                                "Invalid start up",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf (Not Me.CurrentUser.IsInRole("Admin") And Not Me.CurrentUser.IsInRole("Despatch")) Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"),
                                "Access Denied",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            LoadData()
            If DalviTra.Settings.Setting("Despatch_Auto_Create", False) Then
                lblDespatch.Text = "SALES ORDERS"
            End If
            ' Must be set before AddFormatColumns, which does nothing while this flag is False.
            booIsFormLoaded = True
            AddFormatColumns()
            AddHandler dgDespatches.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Move.frmPallet_Despatch_Header_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Data"
    ''' <summary>
    ''' The despatches still to load (NEW or in PROGRESS); with Despatch_Auto_Create on, the open
    ''' sales orders instead, whose despatch is made as their pallets are loaded.
    ''' </summary>
    Protected Sub LoadData()
        Try
            If CBool(DalviTra.Settings.Setting("Despatch_Auto_Create", False)) Then
                dtDespatches = Sales_Order.List(Nothing, Nothing, String.Format("{0},{1}", New Status("NEW", "SalesOrder").ID, New Status("PROGRESS", "SalesOrder").ID))
                ' The order list gives the status code as StatusID; the grid hides it as StatusCode.
                dtDespatches.Columns("StatusID").ColumnName = "StatusCode"
            Else
                dtDespatches = DalviTra.Despatch.List(Nothing, Nothing, String.Format("{0},{1}", New Status("NEW", "Despatch").ID, New Status("PROGRESS", "Despatch").ID))
            End If

            dvDespatches = New DataView(dtDespatches)
            dgDespatches.DataSource = dvDespatches
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Pallet_Movements.frmPallet_Despatch_Header.LoadData"))
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Form Events"
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim MyCriteria As New StringBuilder
        Try
            Me.Cursor = Cursors.WaitCursor

            If dgDespatches.DataSource IsNot Nothing Then
                Dim dvSource As DataView = CType(dgDespatches.DataSource, DataView)
                ' The filter is applied to the view bound to the grid, so the underlying rows are
                ' kept and a new search replaces the previous filter.
                dvSource.RowFilter = WELTERA_Functions.Search(dvSource, txtSearch.Text)
            End If

            ' Focus returns to the box, and because cmdSearch is the AcceptButton, pressing Enter
            ' searches again.
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Pallet_Movements.frmPallet_Despatch_Header.cmdSearch_Click"))
            Log.Exception(Me.CurrentUser, ex)
        Finally
            ' Reset in Finally so the wait cursor is cleared even when the search fails.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    'ADDS EXTRA FORMATTING TO GRID COLUMNS
    Protected Sub AddFormatColumns()
        Try
            If booIsFormLoaded = True Then
                For Each dgColumn As DataGridViewColumn In dgDespatches.Columns
                    ' Guid key columns stay bound so their values can be read, but are hidden from
                    ' staff.
                    If dgColumn.ValueType Is GetType(Guid) Then
                        dgColumn.Visible = False
                    ElseIf dgColumn.ValueType Is GetType(Decimal) Or dgColumn.ValueType Is GetType(Int32) Or dgColumn.ValueType Is GetType(Date) Then
                        dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                Next
                ' StatusCode must exist in the loaded data; if it does not, the exception is
                ' caught and shown, and the remaining formatting is skipped.
                dgDespatches.Columns("StatusCode").Visible = False
                ' In sales-order mode the Number column is hidden, matching the heading set on
                ' load.
                If DalviTra.Settings.Setting("Despatch_Auto_Create", False) Then
                    dgDespatches.Columns("Number").Visible = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Pallet_Movements.frmPallet_Despatch_Header.AddFormatColumns"))
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    'LOADS THE PALLETS DETAILS
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If dgDespatches.Rows.Count > 0 Then
                Dim MyDespatchHeaderToEditID As Guid
                ' With no current row the first row is used, so SELECT always acts on some order
                ' while the grid has rows.
                If Not IsNothing(dgDespatches.CurrentRow) Then
                    ' The ID cell must hold text that parses as a Guid; anything else throws and
                    ' is reported by the Catch below.
                    MyDespatchHeaderToEditID = New Guid(dgDespatches.CurrentRow.Cells("ID").Value.ToString)
                Else
                    MyDespatchHeaderToEditID = New Guid(dgDespatches.Rows(0).Cells("ID").Value.ToString)
                End If

                ' The audit and default-manifest checks run only when this setting is on;
                ' otherwise the lines open straight away.
                If DalviTra.Settings.Setting("AskManifestQuestionsBeforeLoading", False) Then                    ' Only check this if we are in pallet loading for despatches, otherwise don't bother.
                    If MyDespatchHeaderToEditID <> Guid.Empty Then

                        Dim MyDespatch As New DalviTra.Despatch(MyDespatchHeaderToEditID)                                ' Create a despatch object 
                        Dim MyCurrentHaulier_Manifest As New Haulier_Manifest(MyDespatch.Manifest)            ' Create a manifest object assigning to the current despatch manifest
                        Dim MyDefaultHaulier_Manifest As Haulier_Manifest                                     ' Create the default loading manifest object
                        Dim MyHauliers As DataTable = Haulier_Manifest.List(False, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)                                     ' Get a list of all Hauliers_Manifests
                        For Each row As DataRow In MyHauliers.Rows()       ' Iterate through each row in the hauliers

                            ' Check the date - Recently created manifests have no date and will be set to an error date. Need to avoid them
                            If CDate(row("Despatch Date")) < CDate("2000/01/01") Then
                                MyDefaultHaulier_Manifest = New Haulier_Manifest(New Guid(row("ID").ToString))
                                Exit For

                            End If
                        Next

                        ' An order with no manifest, or on the default manifest, is refused here,
                        ' so pallets are never loaded onto the default one.
                        If MyCurrentHaulier_Manifest.ID <> Guid.Empty AndAlso (MyDefaultHaulier_Manifest Is Nothing OrElse MyCurrentHaulier_Manifest.ID <> MyDefaultHaulier_Manifest.ID) Then        ' Check if the current manifest is not the loading manifest
                            Dim MyHaulier_Manifest_Questions_Answers As DataTable                       ' Create a new data table to retrieve audit questions on it
                            MyHaulier_Manifest_Questions_Answers = Despatch_Questions_Answers.List(MyCurrentHaulier_Manifest.ID)        ' Retrieve all questions answers and if there are any
                            ' The questionnaire is shown only while the manifest has no recorded
                            ' answers, so once any answer is saved it is not asked again.
                            If (MyHaulier_Manifest_Questions_Answers.Rows Is Nothing) OrElse (MyHaulier_Manifest_Questions_Answers.Rows.Count < 1) Then            ' Manifest hasn't been audited yet
                                Dim frmMyManifestAudit As New frmDespatch_Audit_Custom
                                If CBool(DalviTra.Settings.Setting("AskManifestQuestionsSecondSet", False)) Then
                                    'This is for customers who want to audit both ends of the despatch process
                                    If frmMyManifestAudit.ShowDialog(CurrentUser, MyCurrentHaulier_Manifest, False, False) <> DialogResult.OK Then
                                        ' Closing the audit without OK stops here, so the loading
                                        ' lines stay closed until the audit is completed.
                                        MessageBox.Show(My.Resources.Strings.ManifestQuestionNotCompleteBody,
                                            My.Resources.Strings.CannotLoadPalletsToDefaultManifestCaption,
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Error)
                                        Exit Sub
                                    End If
                                Else
                                    'This would be for customers who only want to audit one end of the despatch process
                                    If frmMyManifestAudit.ShowDialog(CurrentUser, MyCurrentHaulier_Manifest, False, Nothing) <> DialogResult.OK Then
                                        MessageBox.Show(My.Resources.Strings.ManifestQuestionNotCompleteBody,
                                            My.Resources.Strings.CannotLoadPalletsToDefaultManifestCaption,
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Error)
                                        Exit Sub
                                    End If

                                End If

                            End If
                        Else
                            MessageBox.Show(My.Resources.Strings.CannotLoadPalletsToDefaultManifestBody, My.Resources.Strings.CannotLoadPalletsToDefaultManifestCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                End If

                ' The grid reloads only when the lines form returns OK; on any other result the
                ' list is left as it was.
                If frmPallet_Despatch_Lines.ShowDialog(CurrentUser, MyDespatchHeaderToEditID) = DialogResult.OK Then LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Pallet_Movements.frmPallet_Despatch_Header.cmdEdit_Click"))
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgDespatches_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgDespatches.CellDoubleClick
        Try
            ' Double-clicking goes through the same path as SELECT, so the same audit and manifest
            ' checks apply.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Pallet_Movements.frmPallet_Despatch_Header.dgDespatches_CellDoubleClick"))
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged

    End Sub

    Private Sub dgDespatches_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgDespatches.CellContentClick
    End Sub
#End Region

End Class
