' Lists sites in a grid and lets a user in the Admin or farming role search, add, edit and delete
' them. The Show and ShowDialog overloads store the user before the base form opens, so the Load
' handler can check roles; without a user the form closes itself. LoadData fills the shared
' dvSites view from the site list, adds a Spacer column, binds the view and then calls
' AddFormatColumns to size and hide columns. Search narrows the bound view through its RowFilter,
' while New, Edit and Delete act on a site object or the details dialog and then call LoadData
' again.
Imports System.Text

Public Class frmSites
    ''' <summary>
    ''' Backing field for CurrentUser; it stays Nothing unless an overload or the setter fills it,
    ''' and then Load closes the form.
    ''' </summary>
    Private _CurrentUser As DalviTra.User

    Protected OperationSite As DalviTra.Site

    ''' <summary>
    ''' View bound to dgSites; LoadData replaces it on each reload, so a search filter is dropped
    ''' after any add, edit or delete.
    ''' </summary>
    Dim dvSites As New DataView

#Region "Properties"
    ''' <summary>
    ''' The  user currently logged into consus
    ''' </summary>
    ''' <returns></returns>
    Property CurrentUser As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property
#End Region

#Region "Shows"
    ''' <summary>
    ''' Callers must use these overloads so that CurrentUser is set. Without a user, Load refuses
    ''' the form.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Shadows Sub Show(ByVal User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub
#End Region

#Region "form Events"

    Private Sub frmSites_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Not CurrentUser.IsInRole("Admin") And Not CurrentUser.IsInRole("farming") Then
                MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            Me.LoadData()

            ' The shared key handler is attached only after the role checks pass and the data is
            ' bound, so a refused form never wires it.
            AddHandler dgSites.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Site_Maintenance.frmSites.frmSites_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Load errors are shown and logged rather than rethrown, and the Finally restores the
            ' cursor also after the early Exit Sub paths.
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub frmSites_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close frees the form even when it was opened modally, so this instance
        ' can't be shown again.
        Me.Dispose()
    End Sub
#End Region

#Region "Data Functions"


    Protected Sub LoadData()
        Try
            dvSites = New DataView(DalviTra.Site.List())
            ' The Spacer column is added before binding, so that the grid makes a column for it
            ' (Mono's grid takes no column added later) and AddFormatColumns can size it to Fill
            ' and take up the grid width left over by the data columns.
            dvSites.Table.Columns.Add("Spacer")
            dgSites.DataSource = dvSites
            dgSites.Select()

            ' Formatting runs after binding because it works on the grid columns generated from
            ' the view.
            AddFormatColumns()
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "Site_Maintenance.frmSites.LoadData")
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try
            'set the sizemode on the "spacer" column to fill and remove the column name
            If dgSites.Rows.Count > 0 Then
                dgSites.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgSites.Columns("Spacer").HeaderText = String.Empty
            End If

#Region "Hide extra data columns. Base database tables have no column headings, properties use same format as columns."
            'hide all the guid columns
            For Each column As DataGridViewColumn In dgSites.Columns
                ' Columns are chosen by value type, not by name, so each Guid column stays bound
                ' but hidden; edit and delete still read the ID cell from the row.
                If column.ValueType Is GetType(System.Guid) Then
                    column.Visible = False
                End If
            Next
#End Region

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "Site_Maintenance.frmSites.AddFormatColumns")
        End Try
    End Sub
#End Region

#Region "Form Item events"
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim sbWhere As New StringBuilder
        Try
            Me.Cursor = Cursors.WaitCursor

            'filter the list based on the params
            If dgSites.DataSource IsNot Nothing Then
                Dim dv As DataView = CType(dgSites.DataSource, DataView)
                ' The search helper turns the text into a filter expression for this view; since
                ' it is the bound dvSites, the grid narrows in place.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If

            txtSearch.Focus()
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "Site_Maintenance.frmSites.cmdSearch_Click")
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If dgSites.Rows.Count > 0 Then
                Dim ID As Guid
                ' Without a current row the first row is used; the ID cell is converted through
                ' its string form, so it must parse as a Guid.
                If Not IsNothing(dgSites.CurrentRow) Then ID = New Guid(dgSites.CurrentRow.Cells("ID").Value.ToString) Else ID = New Guid(dgSites.Rows(0).Cells("ID").Value.ToString)

                If MessageBox.Show(My.Resources.Strings.Delete_Site_Body, My.Resources.Strings.Delete_Site_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor

                    ' The site is built from its ID, deleted, and the grid reloaded, all only
                    ' after the user confirms.
                    Dim obj As New DalviTra.Site(ID)
                    obj.Delete()
                    Me.LoadData()
                End If
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "Site_Maintenance.frmSites.cmdDelete_Click")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Dim obj As New DalviTra.Site
            ' A new, unsaved site goes to the details dialog; the list reloads only on OK, so a
            ' cancelled dialog leaves the grid and its filter unchanged.
            If frmSite_Details.ShowDialog(CurrentUser, obj) = DialogResult.OK Then
                Me.LoadData()
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "Site_Maintenance.frmSites.cmdNew_Click")
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            If dgSites.Rows.Count > 0 Then
                Dim obj As DalviTra.Site
                If Not IsNothing(dgSites.CurrentRow) Then
                    obj = New DalviTra.Site(New Guid(dgSites.CurrentRow.Cells("ID").Value.ToString))
                Else
                    obj = New DalviTra.Site(New Guid(dgSites.Rows(0).Cells("ID").Value.ToString))
                End If
                If frmSite_Details.ShowDialog(CurrentUser, obj) = System.Windows.Forms.DialogResult.OK Then
                    Me.LoadData()
                End If
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "Site_Maintenance.frmSites.cmdEdit_Click")
        End Try
    End Sub

    Private Sub dgSites_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSites.CellDoubleClick
        Try
            ' Double-clicking a cell reuses the edit handler, which reads the site from the
            ' current row rather than the event's row index.
            Call Me.cmdEdit_Click(Me, e)
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "Site_Maintenance.frmSites.dgSites_CellDoubleClick")
        End Try
    End Sub


#End Region

End Class
