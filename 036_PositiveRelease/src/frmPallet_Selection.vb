''' <summary>
''' Looks up a pallet by number and opens the positive release form for it, either to start a new
''' release or to view an existing one. The caller opens it through the overloaded ShowDialog, which
''' stores the owner, user and tablet flag and resolves the off-stock status ID before the form
''' shows. Load then checks the user and roles. A search fills the labels and the Pallet property,
''' and both action buttons read that Pallet to choose how frmPositive_Release is opened. Both
''' buttons start disabled and are enabled only by a successful search.
''' </summary>
Public Class frmPallet_Selection

#Region "Properties"
    Protected Property CurrentUser As DalviTra.User
    ''' <summary>
    ''' ID of the pallet status OFFSTOCK, compared with a found pallet's Status to decide whether a
    ''' new release may be started.
    ''' </summary>
    Protected Property OffStockStatus As Guid
    ''' <summary>
    ''' Pallet from the last successful search, cleared at the start of each search so the buttons
    ''' do not act on an earlier pallet after a failed search.
    ''' </summary>
    Protected Property Pallet As DalviTra.Pallet
    Protected Property EnforceTabletMode As Boolean

#End Region

#Region "Public events"
    ''' <summary>
    ''' Use this overload rather than the base ShowDialog: Load closes the form when CurrentUser is
    ''' not set, and the status ID and disabled buttons are prepared here before the modal show.
    ''' </summary>
    Public Overloads Sub ShowDialog(_Parent As Form, _CurrentUser As DalviTra.User, Optional _EnforceTabletMode As Boolean = False)
        Try
            Me.Owner = _Parent
            Me.CurrentUser = _CurrentUser
            ' Resolved once per opening so each search compares against this stored ID.
            Me.OffStockStatus = New DalviTra.Status("OFFSTOCK", "Pallet").ID
            Me.cmdPositiveRelease.Enabled = False
            Me.cmdViewExisting.Enabled = False
            Me.EnforceTabletMode = _EnforceTabletMode

            Me.ShowDialog()

        Catch ex As Exception
            ' Each handler reports errors this way, with the message and the method path in
            ' brackets, then logs the exception against the current user.
            MessageBox.Show(ex.Message & vbNewLine & "(" & "QA.Positive_Release.frmPallet_Selection.ShowDialog" & ")")
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub


    Private Sub cmdPositiveRelease_Click(sender As Object, e As EventArgs) Handles cmdPositiveRelease.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Nothing is opened until a search has set a pallet with a non-empty ID.
            If Me.Pallet IsNot Nothing Then
                If Me.Pallet.ID <> Guid.Empty Then
                    Dim frmPositiveRelease As New frmPositive_Release
                    ' The release form gets this dialog's owner as its parent, with the user,
                    ' pallet and tablet flag.
                    frmPositiveRelease.ShowDialog(Me.Owner, Me.CurrentUser, Me.Pallet, Me.EnforceTabletMode)
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "QA.Positive_Release.frmPallet_Selection.cmdPositiveRelease_Click" & ")")
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdViewExisting_Click(sender As Object, e As EventArgs) Handles cmdViewExisting.Click

        Try
            Me.Cursor = Cursors.WaitCursor
            If Me.Pallet IsNot Nothing Then
                If Me.Pallet.ID <> Guid.Empty Then
                    ' The header is loaded for this pallet; an empty ID means no release exists,
                    ' so the user is warned and nothing opens.
                    Dim PositiveRelease As New DalviTra.QA_Positive_Release_Header(Pallet)
                    If PositiveRelease.ID = Guid.Empty Then
                        MessageBox.Show(My.Resources.Strings.Positive_Release_Not_Found_Body, My.Resources.Strings.Positive_Release_Not_Found_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    Dim frmPositiveRelease As New frmPositive_Release
                    ' A header linked to a despatch line opens with its Despatch_Detail; otherwise
                    ' it opens with the header and the pallet.
                    If PositiveRelease.DespatchLineID <> Guid.Empty Then
                        Dim Despatch As New DalviTra.Despatch_Detail(PositiveRelease.DespatchLineID)
                        frmPositiveRelease.ShowDialog(Me.Owner, Me.CurrentUser, Despatch, PositiveRelease, Me.EnforceTabletMode)
                    Else
                        frmPositiveRelease.ShowDialog(Me.Owner, Me.CurrentUser, PositiveRelease, Pallet, Me.EnforceTabletMode)
                    End If


                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "QA.Positive_Release.frmPallet_Selection.cmdViewExisting_Click" & ")")
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Looks the typed pallet number up and shows the pallet. A pallet that is off stock can only
    ''' have its existing release viewed; a new release is for pallets still on stock.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim PalletNumber As Integer
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Everything is reset before parsing so a failed search leaves no pallet shown and
            ' both buttons disabled.
            Me.Pallet = Nothing
            Me.cmdPositiveRelease.Enabled = False
            Me.cmdViewExisting.Enabled = False
            Me.lblPallet.Text = "None"
            Me.lblProduct.Text = "None"
            Me.lblQuantity.Text = "None"
            Me.lblCreated.Text = "None"

            ' Surrounding spaces are allowed; text such as "12A" or a number outside the Integer
            ' range fails here.
            If Not Integer.TryParse(Me.txtPalletNumber.Text.Trim, PalletNumber) Then
                MessageBox.Show(My.Resources.Strings.Pallet_Number_Invalid_Body, My.Resources.Strings.Pallet_Number_Invalid_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim Found As New DalviTra.Pallet(PalletNumber)
            ' An empty ID on the returned pallet is treated as not found.
            If Found.ID = Guid.Empty Then
                MessageBox.Show(My.Resources.Strings.Pallet_Not_Found_Body, My.Resources.Strings.Pallet_Not_Found_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Me.Pallet = Found
            Me.lblPallet.Text = Found.Number.ToString
            Me.lblProduct.Text = New DalviTra.Product(Found.Product).Name
            ' "0.##" shows at most two decimals, so 12.5 shows as 12.5 and 12 as 12.
            Me.lblQuantity.Text = Found.CurrentQuantity.ToString("0.##")
            ' "g" gives the current culture's short date and short time.
            Me.lblCreated.Text = Found.CreatedDate.ToString("g")
            ' An OFFSTOCK pallet leaves Positive Release disabled but View Existing enabled.
            Me.cmdPositiveRelease.Enabled = (Found.Status <> Me.OffStockStatus)
            Me.cmdViewExisting.Enabled = True

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "QA.Positive_Release.frmPallet_Selection.cmdSearch_Click" & ")")
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region

#Region "Private Events"

    Private Sub frmPallet_Selection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Me.CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
            ElseIf Me.CurrentUser.IsInRole("Admin") = False And Me.CurrentUser.IsInRole("QA") = False And Me.CurrentUser.IsInRole("despatch") = False Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
            End If

            ' Controls are resized when tablet mode is on in the settings or forced by the caller.
            If Common_Tasks.Settings.TabletMode() = True OrElse Me.EnforceTabletMode = True Then
                Common_Tasks.TabletMode.ResizeControls(Me)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "QA.Positive_Release.frmPallet_Selection.frmPallet_Selection_Load" & ")")
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
#End Region


End Class
