' Lists product labels in a grid and lets Admin, Production or QA users add, edit, search and
' delete them. Callers pass the user in through ShowDialog or Show, which store it in a shared
' property. Load then checks that the user is present, holds a role and has the LabelChecks
' license before anything is loaded. LoadData rebuilds a DataView from Product_Label.List, binds
' it, then hides Guid columns and stretches a spacer column. New, Edit and Delete reload the grid
' after a successful change, while Search only filters the current view; each handler catches its
' own exceptions, shows them with the method path and logs them against the current user.
Imports Common_Tasks.DataGridView
Imports DalviTra
Imports DalviTra.WELTERA_Functions
Imports System.Text
Imports PritaRia

Public Class frmProduct_Labels
    Protected dvProductLabels As DataView
    ''' <summary>
    ''' Shared, so every instance of this form sees whichever user was stored last.
    ''' </summary>
    Private Shared _CurrentUser As DalviTra.User
    Public Shared Property CurrentUser() As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal Value As DalviTra.User)
            _CurrentUser = Value
        End Set
    End Property
    ''' <summary>
    ''' Stores the user before showing so the Load handler can check it; opening the form without
    ''' these overloads leaves CurrentUser as it was, which Load rejects if it is Nothing.
    ''' </summary>
    Public Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function
    Shadows Sub Show(ByVal User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub
    Private Sub frmQA_Facility_Checks_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub frmProduct_Labels_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub frmProduct_Labels_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            If Debugger.IsAttached Then
                Dim e2 As New DalviTra.Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If
            If CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Close is followed by Exit Sub so no further checks or loading run on a form that
                ' is already closing.
                Me.Close()
                Exit Sub
            Else
                ' And evaluates all three role checks; the user is turned away only when none of
                ' Admin, Production or QA is held.
                If (Not CurrentUser.IsInRole("Admin") And Not CurrentUser.IsInRole("Production") And Not CurrentUser.IsInRole("QA")) Then
                    MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me.Close()
                    Exit Sub
                End If
            End If
            ' Applies to every admitted user.
            If Not PritaRia.Licensed_Modules.LabelChecks Then
                MessageBox.Show(PritaRia.Licensed_Modules.Not_Licensed_Module_Message, "License", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If
            ' The first load is triggered by calling the checkbox handler directly, since
            ' CheckedChanged only fires once the box is toggled.
            chkEnabled_CheckedChanged(Me, e)
            ' Attached here rather than with Handles, so the grid gets the key handler only after
            ' the user has passed every check above.
            AddHandler dgProductLabels.KeyUp, AddressOf DataGrid_KeyUp
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Labels.frmProduct_Labels_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnabled.CheckedChanged
        Try
            Call LoadData(chkEnabled.Checked)
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Labels.chkEnabled_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(CurrentUser, ex)
        End Try


    End Sub
    Protected Sub LoadData(ByVal Enabled As Boolean)
        Try

            ' The labels listed follow chkEnabled.Checked at the moment of the call.
            dvProductLabels = New DataView(DalviTra.Product_Label.List(chkEnabled.Checked, Nothing, Nothing))
            ' Extra unbound column added to each freshly listed table so AddFormatColumns can make
            ' it absorb the leftover grid width.
            dvProductLabels.Table.Columns.Add("Spacer")
            ' Binding a new view drops any RowFilter set by Search, so a reload after New, Edit or
            ' Delete shows the unfiltered list.
            dgProductLabels.DataSource = dvProductLabels
            dgProductLabels.Focus()
            AddFormatColumns()
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Labels.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Sub AddFormatColumns()
        Try
            ' Skips the spacer setup when binding produced no columns.
            If dgProductLabels.Columns IsNot Nothing AndAlso dgProductLabels.Columns.Count > 0 Then
                dgProductLabels.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgProductLabels.Columns("Spacer").HeaderText = String.Empty
            End If
            For Each ChangeColumn As DataGridViewColumn In dgProductLabels.Columns
                ' ID is a Guid column and so is hidden here, yet Edit and Delete still read it
                ' through Cells("ID").
                If ChangeColumn.ValueType Is GetType(Guid) Then
                    ChangeColumn.Visible = False 'Hide the Guid Columns
                End If
            Next
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Labels.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            Dim ProductLabel As New Product_Label
            If frmProduct_Label_Details.ShowDialog(CurrentUser, ProductLabel) = Windows.Forms.DialogResult.OK Then
                Call LoadData(True)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Labels.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try

            ' With an empty grid the button does nothing; with rows but no current row, the first
            ' row is edited.
            If dgProductLabels.Rows.Count > 0 Then
                Dim ProductLabel As Product_Label
                If Not IsNothing(dgProductLabels.CurrentRow) Then
                    ' The cell value goes through ToString into the Guid constructor; a value that
                    ' does not parse throws and is reported by the Catch below.
                    ProductLabel = New Product_Label(New Guid(dgProductLabels.CurrentRow.Cells("ID").Value.ToString))
                Else
                    ProductLabel = New Product_Label(New Guid(dgProductLabels.Rows(0).Cells("ID").Value.ToString))
                End If
                If frmProduct_Label_Details.ShowDialog(CurrentUser, ProductLabel) = Windows.Forms.DialogResult.OK Then
                    LoadData(True)
                End If
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Labels.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim strSearch As New StringBuilder
        Try
            Me.Cursor = Cursors.WaitCursor

            If Not dgProductLabels.DataSource Is Nothing Then
                Dim dv As DataView = DirectCast(dgProductLabels.DataSource, DataView)
                ' Search builds a filter expression from the view and the typed text; the filter
                ' stays in place until LoadData replaces the view.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Labels.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub dgProductLabels_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgProductLabels.CellDoubleClick
        Try

            ' Reuses the Edit path so double-click and the Edit button pick the same row and
            ' reload the same way.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Labels.dgProductLabels_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try

            If dgProductLabels.Rows.Count > 0 Then
                Dim ProductLabelID As Guid
                If Not IsNothing(dgProductLabels.CurrentRow) Then
                    ProductLabelID = New Guid(dgProductLabels.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ProductLabelID = New Guid(dgProductLabels.Rows(0).Cells("ID").Value.ToString)
                End If
                ' The ID is captured before asking, so the confirmation applies to the row that
                ' was selected when the button was pressed.
                If MessageBox.Show("Delete Label ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    Dim FG = New Product_Label(ProductLabelID)
                    FG.Delete()
                    ' Reloading after the delete refreshes the grid from Product_Label.List rather
                    ' than removing the row locally.
                    LoadData(True)
                    MessageBox.Show("Product Label as been deleted/deactivated", "Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Labels.frmProduct_Labels.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Runs whether or not the user confirmed, restoring the cursor set inside the Yes
            ' branch.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

End Class
