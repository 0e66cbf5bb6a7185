''' <summary>
''' Lists pre-despatch headers in a grid and lets a user with the Admin or Despatch role create one,
''' edit one or open its lines. Callers open the form through the ShowDialog or Show overload. That
''' overload copies the parent's border style and window state and stores the current user before
''' the Load handler runs. Load closes the form when there is no user or no role; otherwise it fills
''' the grid through LoadData, which reapplies column formatting on every refresh. New and Edit go
''' through frmPreDespatch_Header_Details, and New and Items go on to frmPreDespatch_Lines, each
''' reloading the grid afterwards so changes show. Every handler catches its own exceptions, shows
''' the message tagged with its location and logs it against the current user.
''' </summary>
Public Class frmPreDespatch_Header

    'Variable to hold Current User
    Protected CurrentUser As DalviTra.User

    ''' <summary>
    ''' Use this overload rather than the base ShowDialog, because Load reads CurrentUser and closes
    ''' the form when it is Nothing. _Parent must not be Nothing, since its border style and window
    ''' state are read before the dialog opens.
    ''' </summary>
    Public Overloads Function ShowDialog(_Parent As Form, _CurrentUser As DalviTra.User) As DialogResult

        'Set Owner Form
        Me.Owner = _Parent

        'Match Owner Form Border Style
        Me.FormBorderStyle = _Parent.FormBorderStyle

        'Match Owner Form Window State
        Me.WindowState = _Parent.WindowState

        'Set Current User
        Me.CurrentUser = _CurrentUser

        'Show Dialog
        Return MyBase.ShowDialog()

    End Function

    ''' <summary>
    ''' Modeless counterpart of the ShowDialog overload, with the same setup, so the caller
    ''' continues as soon as the form appears.
    ''' </summary>
    Public Overloads Sub Show(_Parent As Form, _CurrentUser As DalviTra.User)

        'Set Owner Form
        Me.Owner = _Parent

        'Match Owner Form Border Style
        Me.FormBorderStyle = _Parent.FormBorderStyle

        'Match Owner Form Window State
        Me.WindowState = _Parent.WindowState

        'Set Current User
        Me.CurrentUser = _CurrentUser

        'Show Form
        MyBase.Show()

    End Sub

    ''' <summary>
    ''' Gatekeeper for the form: only a logged-on user holding Admin or Despatch gets data loaded
    ''' and the grid key handler attached.
    ''' </summary>
    Private Sub frmPreDespatch_Header_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ''Check User Logged On
            If CurrentUser Is Nothing Then

                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"),
                                PritaRia.Licensed_Modules.InvalidStartup_Title,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)

                ' Closing from inside Load ends the form, and the Return stops LoadData and the
                ' key handler from running for a user who failed the check.
                Me.Close()
                Return

            'Check User Has One Of The Despatch Roles
            ElseIf Not CurrentUser.IsInRole("Admin") AndAlso Not CurrentUser.IsInRole("Despatch") Then

                ' Either role is enough; a user holding neither sees this message and the form
                ' closes.
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"),
                                PritaRia.Licensed_Modules.Access_Denied_Title,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)

                Me.Close()
                Return

            End If

            'Load The Data
            LoadData()

            'Add Handler For When Key Is Pressed
            AddHandler dgPreDespatchHeaders.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception

            ' The bracketed tag names the method, so the user and the log can tell which handler
            ' failed.
            MessageBox.Show(ex.Message & Environment.NewLine &
                            "(" & "Despatch.frmPreDespatch_Header.Load" & ")")

            'Log The Exception
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Rebinds the grid to a fresh header list, with Nothing for both List arguments. The Load,
    ''' New, Edit and Items paths all use it to refresh.
    ''' </summary>
    Private Sub LoadData()

        Try

            'Load Header Data
            Me.dgPreDespatchHeaders.DataSource = DalviTra.PreDespatch_Header.List(Nothing, Nothing)

            ' Formatting must follow every rebind, because the columns are rebuilt from the new
            ' data source and would otherwise show the Guid columns again.
            AddFormatToColumns()

        Catch ex As Exception

            MessageBox.Show(ex.Message & Environment.NewLine &
                            "(" & "Despatch.frmPreDespatch_Header.LoadData()" & ")")

            'Log The Exception
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Hides every Guid-typed column and appends one fill column so the grid has no blank area on
    ''' the right.
    ''' </summary>
    Private Sub AddFormatToColumns()

        Try

            'Iterate Through Columns
            For Each oColumn As DataGridViewColumn In Me.dgPreDespatchHeaders.Columns

                'Check For The Guid
                If oColumn.ValueType Is GetType(System.Guid) Then

                    ' Hiding keeps the column in the grid, which matters because Edit and Items
                    ' still read the hidden "ID" cell by name.
                    oColumn.Visible = False

                End If

            Next

            ' Columns("Spacer") returns Nothing only before the spacer exists, so repeated reloads
            ' never add a second spacer.
            If Me.dgPreDespatchHeaders.Columns("Spacer") Is Nothing Then

                'Add Spacer Column For Formatting
                Dim SpacerCol As New DataGridViewTextBoxColumn
                SpacerCol.Name = "Spacer"
                SpacerCol.HeaderText = String.Empty
                ' Fill mode gives the spacer the leftover width while the data columns keep their
                ' own sizes.
                SpacerCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Me.dgPreDespatchHeaders.Columns.Add(SpacerCol)

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message & Environment.NewLine &
                            "(" & "Despatch.frmPreDespatch_Header.AddFormatToColumns()" & ")")

            'Log The Exception
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Creates a header and then goes straight to entering its lines.
    ''' </summary>
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click

        Try

            Me.Cursor = Cursors.WaitCursor

            'Show Pre-Despatch Header Detail
            Dim frmPreDespatch_Header_Details As New Despatch.frmPreDespatch_Header_Details
            Dim PreDespatch_Header As DalviTra.PreDespatch_Header = Nothing

            ' Passing Nothing as the header asks the details form for a new one; a Nothing result
            ' is treated as nothing created, and the rest is skipped.
            PreDespatch_Header = frmPreDespatch_Header_Details.ShowDialog(CurrentUser, Nothing)
            frmPreDespatch_Header_Details.Dispose()

            ''Check Data Has Been Populated
            If Not PreDespatch_Header Is Nothing Then

                'Load pre-despatch lines
                Dim PreDespatchLines As New frmPreDespatch_Lines
                ' The lines form is owned by this form's owner, not by this form, and receives the
                ' header just returned.
                PreDespatchLines.ShowDialog(Owner, CurrentUser, PreDespatch_Header)
                PreDespatchLines.Dispose()

                'Load Data
                LoadData()

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message & Environment.NewLine &
                            "(" & "Despatch.frmPreDespatch_Header.cmdNew_Click()" & ")")

            'Log The Exception
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        Finally

            ' Runs even after an exception, so the wait cursor never sticks.
            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

    ''' <summary>
    ''' Opens the details form for the selected header and refreshes the grid only if that form
    ''' returns a header.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click

        Try

            'Function Level Variables
            Dim SelectedRow As DataGridViewRow

            'Check Row Is Selected
            If dgPreDespatchHeaders.CurrentRow IsNot Nothing Then

                SelectedRow = dgPreDespatchHeaders.CurrentRow

            Else

                ' With no current row, the first row is used; an empty grid gives Nothing, and the
                ' click does nothing.
                SelectedRow = If(dgPreDespatchHeaders.Rows.Count > 0, dgPreDespatchHeaders.Rows(0), Nothing)

            End If

            'Check Object
            If SelectedRow IsNot Nothing Then

                'Get ID
                Dim ID As Guid
                ' An ID cell that does not parse as a Guid skips the edit without any message.
                If Guid.TryParse(dgPreDespatchHeaders.Rows(SelectedRow.Index).Cells("ID").Value.ToString(), ID) Then

                    'Get Pre-Despatch Header
                    Dim ThisPreDespatch_Header As New DalviTra.PreDespatch_Header(ID)

                    'Check Header Loaded
                    If ThisPreDespatch_Header.Customer <> Nothing Then

                        'Show Edit Form
                        Dim PreDespatchHeaderDetail As New Despatch.frmPreDespatch_Header_Details
                        ' A non-Nothing result is taken as a save, and only then is the grid
                        ' reloaded.
                        If PreDespatchHeaderDetail.ShowDialog(CurrentUser, ThisPreDespatch_Header) IsNot Nothing Then
                            'Load Data
                            LoadData()
                        End If
                        PreDespatchHeaderDetail.Dispose()

                    End If

                End If

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message & Environment.NewLine &
                            "(" & "Despatch.frmPreDespatch_Header.cmdEdit_Click()" & ")")

            'Log The Exception
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Selects a header the same way as Edit and opens its lines. After the lines form closes, it
    ''' reloads whenever the header loaded, whether or not anything changed.
    ''' </summary>
    Private Sub cmdItems_Click(sender As Object, e As EventArgs) Handles cmdItems.Click

        Try

            'Function Level Variables
            Dim SelectedRow As DataGridViewRow

            'Check Row Is Selected
            If dgPreDespatchHeaders.CurrentRow IsNot Nothing Then

                SelectedRow = dgPreDespatchHeaders.CurrentRow

            Else

                SelectedRow = If(dgPreDespatchHeaders.Rows.Count > 0, dgPreDespatchHeaders.Rows(0), Nothing)

            End If

            'Check Object
            If SelectedRow IsNot Nothing Then

                'Get ID
                Dim ID As Guid
                If Guid.TryParse(dgPreDespatchHeaders.Rows(SelectedRow.Index).Cells("ID").Value.ToString(), ID) Then

                    'Get Pre-Despatch Header
                    Dim ThisPreDespatch_Header As New DalviTra.PreDespatch_Header(ID)

                    'Check Header Loaded
                    If ThisPreDespatch_Header.Customer <> Nothing Then

                        'Show Lines Form
                        Dim PreDespatchLines As New Despatch.frmPreDespatch_Lines
                        ' Like New, this passes this form's Owner to the lines form.
                        PreDespatchLines.ShowDialog(Owner, CurrentUser, ThisPreDespatch_Header)
                        PreDespatchLines.Dispose()

                        'Load Data
                        LoadData()

                    End If

                End If

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message & Environment.NewLine &
                            "(" & "Despatch.frmPreDespatch_Header.cmdItems_Click()" & ")")

            'Log The Exception
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Despite its name, this handles CellDoubleClick. A double-click anywhere in the grid,
    ''' including on headers, runs the Items action on the current row.
    ''' </summary>
    Private Sub dgPreDespatchHeaders_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgPreDespatchHeaders.CellDoubleClick

        Try

            'Show Lines Form
            cmdItems_Click(sender, e)

        Catch ex As Exception

            MessageBox.Show(ex.Message & Environment.NewLine &
                            "(" & "Despatch.frmPreDespatch_Header.dgPreDespatchHeaders_CellContentClick()" & ")")

            'Log The Exception
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try

    End Sub

End Class
