' A QA footer maintenance screen that lists footer records in a grid and lets an authorised user
' search, create, edit and delete them. The Show or ShowDialog overload stores the user before the
' base form opens, because the Load handler checks that user, role membership and the QA licence
' before calling LoadData. LoadData wraps the footer list in a fresh DataView, binds it to the
' grid and formats the columns. Every successful new, edit or delete calls LoadData again. Event
' handler errors are shown in a message box and logged against the current user rather than
' rethrown.
Option Strict On
Option Explicit On 

Imports DalviTra.WELTERA_Functions
Imports PritaRia
Imports Common_Tasks.DataGridView
Imports Common_Tasks.IO

Public Class frmQA_Footers
    ''' <summary>
    ''' Set only through the property or the Show and ShowDialog overloads; Load treats Nothing as
    ''' an invalid start up.
    ''' </summary>
    Dim _CurrentUser As DalviTra.User
    ''' <summary>
    ''' Replaced on every LoadData call, so any row filter applied to the previous view is lost.
    ''' </summary>
    Dim dvQA_Footers As New DataView

#Region " Properties "
    Property CurrentUser() As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property
#End Region

#Region " Open Form "
    ''' <summary>
    ''' The user must be stored before MyBase.ShowDialog, since showing raises Load, which reads
    ''' CurrentUser at once.
    ''' </summary>
    Overloads Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
        Try
            CurrentUser = User
            Return MyBase.ShowDialog()
        Catch ex As Exception
            ' The format places the message, a carriage return, then the method path in brackets,
            ' e.g. "Boom" becomes "Boom" & vbCr &
            ' "(QA_Check_Items_Maintenance.frmQA_Footers.ShowDialog)"; only the message text
            ' survives, not the original exception.
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "QA_Check_Items_Maintenance.frmQA_Footers.ShowDialog"))
        End Try
    End Function

    ''' <summary>
    ''' Modeless counterpart of the ShowDialog overload, with the same need to set the user before
    ''' showing.
    ''' </summary>
    Overloads Sub Show(ByVal User As DalviTra.User)
        Try
            CurrentUser = User
            MyBase.Show()
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "QA_Check_Items_Maintenance.frmQA_Footers.Show"))
        End Try
    End Sub
#End Region

#Region " Form Load / Closing "
    'Form Load
    Private Sub frmQA_Footers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The gates run in order (user present, Admin or QA role, QA module licensed), and each
        ' failure closes the form and exits before LoadData, so the grid is never filled. Or is
        ' not short-circuiting, so both IsInRole calls run.
        Try
            'Check if user is authorised
            If CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("QA")) Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            'Check if this module is licensed
            If Not Licensed_Modules.QA Then
                MessageBox.Show(Licensed_Modules.Not_Licensed_Module_Message, "License", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            LoadData()

            ' Attached only once loading succeeds; a failed gate exits before this line.
            AddHandler dgQA_Footers.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Footers.frmQA_Footers_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmQA_Footers_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' Disposing here also covers ShowDialog, where closing alone does not dispose the form, so
        ' a closed instance cannot be shown again.
        MyBase.Dispose()
    End Sub
#End Region

#Region " LoadData "
    Protected Sub LoadData()
        Try
            ' An extra Spacer column is added to the view's table so the grid generates a column
            ' that AddFormatColumns can stretch to fill the leftover width.
            dvQA_Footers = New DataView(DalviTra.QA_Footer.List)

            'This is a hack to get the datagrid view
            dvQA_Footers.Table.Columns.Add("Spacer")

            ' sets the source of the table
            dgQA_Footers.DataSource = dvQA_Footers

            'Set focus
            dgQA_Footers.Focus()

            'Add format columns
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Footers.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The Spacer column is set to Fill with a blank header only when the grid has rows. Guid
    ''' columns are hidden in every case.
    ''' </summary>
    Sub AddFormatColumns()
        Try
            'Add format columns 
            ' if the dataview has rows
            If dgQA_Footers.Rows.Count > 0 Then

                'Provides a spacer column so that the column widths are not all for the pricing details
                dgQA_Footers.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgQA_Footers.Columns("Spacer").HeaderText = String.Empty

            End If

            For Each col As DataGridViewColumn In dgQA_Footers.Columns
                ' Hidden columns still hold their values, so Edit and Delete can read the ID cell
                ' after it is hidden.
                If col.ValueType Is GetType(Guid) Then
                    col.Visible = False
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Footers.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region " Search "
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The filter applies only to the view bound now; the next LoadData binds a new view,
            ' which clears the filter even though the search box keeps its text.
            If dgQA_Footers.DataSource IsNot Nothing Then
                Dim tmpDataView = CType(dgQA_Footers.DataSource, DataView)
                tmpDataView.RowFilter = Search(tmpDataView, txtSearch.Text)
            End If

            'Set the focus to the search textbox 
            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Footers.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Runs in Finally so the cursor is restored even when the filter throws.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
#End Region

#Region " Delete "
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            ' if the dataview has rows
            If dgQA_Footers.Rows.Count > 0 Then

                'Find out which record is selected and remember it's id
                Dim ID As Guid
                ' With no current row the first row is used. The ID is parsed from the cell text,
                ' so a value that is not a Guid throws and is reported by the Catch below.
                If IsNothing(dgQA_Footers.CurrentRow) = False Then
                    ID = New Guid(dgQA_Footers.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgQA_Footers.Rows(0).Cells("ID").Value.ToString)
                End If

                'Promt for confirmation
                If MessageBox.Show("Delete Footer ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' The wait cursor is set only after the user confirms, and the Finally block
                    ' resets it either way.
                    Me.Cursor = Cursors.WaitCursor

                    'Delete record
                    Dim tmpQA_Footer As New DalviTra.QA_Footer(ID)
                    ' After the delete, LoadData rebuilds the whole list rather than removing the
                    ' single row.
                    tmpQA_Footer.Delete()

                    'Reload data
                    LoadData()

                    'Message that record was deleted
                    MessageBox.Show("Footer as been deleted", "Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Footers.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
#End Region

#Region " New "
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            ' A blank footer goes to the details dialog, and the grid is reloaded only when the
            ' dialog returns OK.
            Dim tmpQA_Footer As New DalviTra.QA_Footer

            If frmQA_Footer_Details.ShowDialog(CurrentUser, tmpQA_Footer) = Windows.Forms.DialogResult.OK Then
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Footers.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region " Edit "
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            ' if the dataview has rows
            If dgQA_Footers.Rows.Count > 0 Then

                ' gets the current property
                Dim tmpQA_Footer As DalviTra.QA_Footer
                If IsNothing(dgQA_Footers.CurrentRow) = False Then
                    ' The dialog gets a footer rebuilt from its ID, not the values shown in the
                    ' grid row.
                    tmpQA_Footer = New DalviTra.QA_Footer(New Guid(dgQA_Footers.CurrentRow.Cells("ID").Value.ToString))
                Else
                    tmpQA_Footer = New DalviTra.QA_Footer(New Guid(dgQA_Footers.Rows(0).Cells("ID").Value.ToString))
                End If

                ' opens the edit form
                If frmQA_Footer_Details.ShowDialog(CurrentUser, tmpQA_Footer) = Windows.Forms.DialogResult.OK Then
                    ' Cancelling the dialog leaves the grid, and any filter on it, unchanged.
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Footers.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

End Class
