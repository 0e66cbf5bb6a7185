' Lists product specification headers for a chosen product group in a grid and lets the user add,
' edit, disable and filter them. Callers open the form through the Show or ShowDialog overloads,
' which store the user and call LoadDetails before the base form is shown, so the grid is filled
' before the Load event runs its licence and role checks. LoadDetails is the single refresh path:
' the group combo, the active checkbox and each button handler call it again after a change. The
' stored user is shared by every handler for saving and error logging.
Option Explicit On
Option Strict On
Imports DalviTra
Imports DalviTra.WELTERA_Functions
Imports DalviTra.Product_Specification_Header
Imports DalviTra.Product_Group
Imports Common_Tasks.DataGridView
Imports System.ComponentModel

Public Class frmSpecifications

#Region "Form Level Variables & Constants"

    ''' <summary>
    ''' Set only through the Show or ShowDialog overloads; the Load event treats Nothing here as an
    ''' invalid start-up.
    ''' </summary>
    Private _CurrentUser As User
    Protected Property CurrentUser() As User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As User)
            _CurrentUser = value
        End Set
    End Property

#End Region

#Region "Overrides"
    ''' <summary>
    ''' If LoadDetails fails, the error is shown and logged, but the dialog still opens.
    ''' </summary>
    Public Overloads Function ShowDialog(User As User) As DialogResult
        Try
            Me.CurrentUser = User
            LoadDetails()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmSpecifications.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Unlike ShowDialog, a failure in LoadDetails skips MyBase.Show, so the form is never
    ''' displayed.
    ''' </summary>
    Public Overloads Sub Show(User As User)
        Try
            CurrentUser = User
            LoadDetails()

            MyBase.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmSpecifications.Show", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Control Events"
    ''' <summary>
    ''' Runs inside MyBase.Show or ShowDialog, after CurrentUser is set and LoadDetails has already
    ''' run.
    ''' </summary>
    Private Sub frmSpecifications_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Not PritaRia.Licensed_Modules.CustomerSpecifications Then
                MessageBox.Show(PritaRia.Licensed_Modules.Not_Licensed_Module_Message, "License", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            If CurrentUser Is Nothing Then
                'display warning message and close
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()

            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("QA") Or CurrentUser.IsInRole("production") Or CurrentUser.IsInRole("purchase")) Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
            End If

            ' Uses the shared key handler from Common_Tasks.DataGridView.
            AddHandler dgSpecifications.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmSpecifications.frmSpecifications_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Protected Sub LoadDetails()
        Try

            ' The group list is bound only on the first load; later refreshes keep the existing
            ' items and the current selection.
            If cboProductGroups.Items.Count = 0 Then

                cboProductGroups.DataSource = ProductGroups(Nothing, False, Nothing, True)
                cboProductGroups.DisplayColumns = "Name"
                cboProductGroups.ValueMember = "ID"

            End If

            ' With no group selected, the grid keeps whatever it showed before.
            If cboProductGroups.SelectedValue Is Nothing Then
                'No product group selected
            Else
                Dim dv As New DataView(Product_Specification_Header.List(chkActive.Checked, New Guid(cboProductGroups.SelectedValue.ToString)))

                ' Clearing the source first drops the columns generated for the previous view, so
                ' the new view's columns are generated afresh.
                dgSpecifications.DataSource = Nothing
                dgSpecifications.DataSource = dv

                With dgSpecifications
                    ' The unbound Spacer column survives the rebinding. On later loads it already
                    ' exists and is only moved back to the last display position, because newly
                    ' generated columns would otherwise appear after it.
                    If .Columns.Contains("Spacer") Then
                        .Columns("Spacer").DisplayIndex = .ColumnCount - 1
                    Else
                        .Columns.Add("Spacer", String.Empty)
                        .Columns("Spacer").DisplayIndex = .ColumnCount - 1
                        .Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        .Columns("Spacer").HeaderText = String.Empty
                        .Columns("Spacer").ReadOnly = True
                    End If

                    'Set the properties of the columns based on the type
                    For Each dgCol As DataGridViewColumn In .Columns
                        If dgCol.ValueType Is GetType(System.Decimal) Then
                            dgCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            dgCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        ElseIf dgCol.ValueType Is GetType(System.Int32) Then
                            dgCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            dgCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        ElseIf dgCol.ValueType Is GetType(System.Guid) Then
                            dgCol.Visible = False
                        End If
                    Next
                End With
            End If

        Catch ex As Exception
            ' Callers display this message, so the method name is appended to it. The inner
            ' exception passed on is ex itself.
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "Product_Specification.frmSpecifications.LoadDetails"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Also handles the active checkbox, so toggling it reloads the list with the new flag.
    ''' </summary>
    Private Sub cboProductGroups_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductGroups.SelectedValueChanged, chkActive.CheckedChanged
        Try

            LoadDetails()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmSpecifications.cboProductGroups_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click

        Try
            ' An empty group list means LoadDetails has no group to list, so the new-specification
            ' dialog is not opened.
            If cboProductGroups.Items.Count = 0 Then
                MessageBox.Show("No product groups in the list", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else

                ' Uses the default form instance and refreshes only when that dialog returns OK.
                If frmProduct_Specification.ShowDialog(CurrentUser) = DialogResult.OK Then

                    LoadDetails()

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmSpecifications.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Also runs on a grid double-click. The list is reloaded whatever the edit dialog returns.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click, dgSpecifications.CellDoubleClick
        Try

            Dim pgID As Guid


            If dgSpecifications.RowCount > 0 Then
                ' The row's hidden ID column supplies the key used to load the full header.
                pgID = New Guid(dgSpecifications.CurrentRow.Cells("ID").Value.ToString)
                Dim pSpec As New Product_Specification_Header(pgID, False)
                frmProduct_Specification.ShowDialog(CurrentUser, pSpec)
                LoadDetails()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmSpecifications.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            If dgSpecifications.RowCount > 0 Then
                Dim pgID = New Guid(dgSpecifications.CurrentRow.Cells("ID").Value.ToString)
                ' The row is not removed. The header is reloaded, its Enabled flag is cleared, and
                ' it is saved under the current user's ID before the grid refreshes.
                Dim pSpec As New Product_Specification_Header(pgID, False) With {
                        .Enabled = False
                    }
                pSpec.Save(CurrentUser.ID)
                LoadDetails()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmSpecifications.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor


            ' The cast holds because LoadDetails binds only a DataView. Any later LoadDetails call
            ' binds a new view, so the filter is dropped.
            If Not dgSpecifications.DataSource Is Nothing Then
                Dim dvSearch As DataView = CType(dgSpecifications.DataSource, DataView)
                dvSearch.RowFilter = Search(dvSearch, txtSearch.Text)
            End If

            txtSearch.Focus()
        Catch ex As Exception
            ' Unlike the other handlers, this one shows the message with the method name on a new
            ' line and uses no caption.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Product_Specification.frmSpecifications.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            ' Resetting the cursor in Finally restores it even when the search throws.
            Cursor = Cursors.Arrow
        End Try
    End Sub


#End Region

End Class
