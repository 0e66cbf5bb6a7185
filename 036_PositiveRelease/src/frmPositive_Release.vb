' Drives a QA positive release dialog that is opened in one of three modes, each through its own
' ShowDialog overload: ORIGINAL for a despatch detail with its header, PALLET for pallet
' maintenance with or without a header, and PREDESP for a pre-despatch line. Each overload copies
' the owner's look, stores the user and the context objects, and sets CurrentMode before showing
' the form modally. CurrentMode then decides which grid columns AddFormatColumns hides and how
' CheckDespatchPalletsQAStatus turns pallet rows into pallets. A signature drawn with the mouse
' sets booSigned, and edits in either grid run ValidateRelease only while booAllowValidation is
' true.
Imports DalviTra
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmPositive_Release
    '-- Objects for print handling
    '
    Protected CurrentUser As User
    ''' <summary>
    ''' Created with New, so the two overloads that take no header leave a fresh empty header here
    ''' rather than Nothing.
    ''' </summary>
    Protected QA_Positive_Release_Header As New QA_Positive_Release_Header
    ''' <summary>
    ''' Set by the ORIGINAL overload from the caller and by the PREDESP overload from the
    ''' pre-despatch line; it stays unset in both pallet overloads.
    ''' </summary>
    Protected Despatch_Detail As Despatch_Detail
    Protected dvDespatch_Lines As DataView
    ''' <summary>
    ''' AddFormatColumns does nothing until this is True.
    ''' </summary>
    Protected booIsFormLoaded As Boolean = False
    ''' <summary>
    ''' While False, value changes in either grid do not call ValidateRelease.
    ''' </summary>
    Protected booAllowValidation As Boolean = False

    '-- This object is only utilised when using the form as part of the generic service
    '
    Protected Pallet As DalviTra.Pallet
    '
    Protected dvPallets As DataView
    '-- This object is only utilised when using the form as part of the pre despatch modules
    '
    Protected ShowMSRFIDColumn As Boolean
    Protected ShowCorrectLabelColumn As Boolean
    Protected ShowCorrectPackagingColumn As Boolean
    Protected ShowMeetsSpecificationColumn As Boolean
    '
    Protected CurrentMode As String

    '-- This object is only utilised when using the form as part of the pre despatch modules
    '
    Protected PreDespatchLine As PreDespatch_Line = Nothing

    'Tablet Mode
    Protected EnforceTabletMode As Boolean

    '-- Declare a thread object to run the process
    '
    Protected Thread As System.Threading.Thread

    '-- Signature Flag
    '
    Protected booSigned As Boolean = False

    Public Sub New()
        '
        InitializeComponent()
        '
        AddHandler MyBase.Load, AddressOf frmPositive_Release_Load
        ' Save and Print are wired here with AddHandler rather than Handles clauses, so their
        ' handlers must keep a signature that fits the Click event.
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler cmdPrint.Click, AddressOf cmdPrint_Click
        '
    End Sub

    '-- Called when accessing this form as part of the Generic Loads
    '-- process
    '
    Public Overloads Function ShowDialog(ByVal _Owner As System.Windows.Forms.Form, ByVal User_ As DalviTra.User, ByVal Despatch_Detail_ As DalviTra.Despatch_Detail, ByVal QA_Postive_Release_Header_ As DalviTra.QA_Positive_Release_Header, Optional ByVal _EnforceTabletMode As Boolean = False) As System.Windows.Forms.DialogResult
        '
        Me.Owner = _Owner
        ' Copying the border style and window state makes the dialog match its caller; for
        ' example, a maximised owner gives a maximised dialog.
        Me.FormBorderStyle = _Owner.FormBorderStyle
        Me.WindowState = _Owner.WindowState
        '
        Me.QA_Positive_Release_Header = QA_Postive_Release_Header_
        ' In ORIGINAL mode the caller supplies both the despatch detail and the header, and Pallet
        ' is left unset.
        Me.Despatch_Detail = Despatch_Detail_
        '
        Me.CurrentUser = User_
        '
        '-- Enforce Tablet Mode ?
        '
        Me.EnforceTabletMode = _EnforceTabletMode
        '
        Me.CurrentMode = "ORIGINAL"
        '
        Return MyBase.ShowDialog()
        '
    End Function
    '
    '-- Called when accessing this form as part of the Pallet Maintenance
    '-- module
    '
    Public Overloads Function ShowDialog(ByVal _Owner As Form, ByVal _User As User, ByVal _PositiveReleaseHeader As QA_Positive_Release_Header, ByVal _Pallet As Pallet, Optional ByVal _EnforceTabletMode As Boolean = False) As DialogResult
        '
        Me.Owner = _Owner
        ' This PALLET entry takes a header from the caller along with the pallet.
        Me.FormBorderStyle = _Owner.FormBorderStyle
        Me.WindowState = _Owner.WindowState
        '
        Me.QA_Positive_Release_Header = _PositiveReleaseHeader
        '
        Me.CurrentUser = _User
        '
        Me.Pallet = _Pallet
        '
        '-- Enforce Tablet Mode ?
        '
        Me.EnforceTabletMode = _EnforceTabletMode
        '
        Me.CurrentMode = "PALLET"
        '
        Return MyBase.ShowDialog()
        '
    End Function
    '
    '-- Called when accessing this form as part of the Pallet Maintenance
    '-- module
    '
    Public Overloads Function ShowDialog(ByVal _Owner As Form, ByVal _User As User, ByVal _Pallet As Pallet, Optional ByVal _EnforceTabletMode As Boolean = False) As DialogResult
        '
        Me.Owner = _Owner
        ' This pallet-only entry keeps the default new header from the field.
        Me.FormBorderStyle = _Owner.FormBorderStyle
        Me.WindowState = _Owner.WindowState
        '
        Me.CurrentUser = _User
        '
        Me.Pallet = _Pallet
        ' It uses the same mode string as the overload with a header, so later formatting and QA
        ' checks treat both the same way.
        Me.CurrentMode = "PALLET"
        '
        '-- Enforce Tablet Mode ?
        '
        Me.EnforceTabletMode = _EnforceTabletMode
        '
        Return MyBase.ShowDialog()
        '
    End Function
    '
    '-- Called when accessing this form as part of the Pre Despatch Module
    '
    Public Overloads Function ShowDialog(ByVal _Owner As Form, ByVal _User As User, ByVal _PreDespatchLine As PreDespatch_Line, Optional ByVal _EnforceTabletMode As Boolean = False) As DialogResult
        '
        Me.Owner = _Owner
        ' The Despatch_Detail built below reads PreDespatchLine.DespatchLine, so passing Nothing
        ' as the line would throw here before the dialog opens.
        Me.FormBorderStyle = _Owner.FormBorderStyle
        Me.WindowState = _Owner.WindowState
        '
        Me.CurrentUser = _User
        '
        Me.PreDespatchLine = _PreDespatchLine
        '
        Me.Despatch_Detail = New DalviTra.Despatch_Detail(PreDespatchLine.DespatchLine)

        '
        '-- Enforce Tablet Mode ?
        '
        Me.EnforceTabletMode = _EnforceTabletMode
        '
        Me.CurrentMode = "PREDESP"
        '
        Return MyBase.ShowDialog()
        '
    End Function


    ''' <summary>
    ''' It first hides every Guid column in both grids and makes Spacer fill the spare width, then
    ''' applies the mode rules. The string indexer returns Nothing for an unknown column name, which
    ''' is why optional columns are checked first. Spacer, Name, Pallet1 and AllocatedTime are used
    ''' without that check, so they must exist, or the catch ends the formatting part way through.
    ''' </summary>
    Protected Sub AddFormatColumns()
        '
        Try
            '
            Dim Column As DataGridViewColumn
            '
            If booIsFormLoaded = True Then
                '
                For Each Column In dgKeyChecks.Columns
                    '
                    If Column.ValueType Is GetType(Guid) Then
                        ' Any column whose value type is Guid is hidden, so identifier columns
                        ' bound from the data never show.
                        Column.Visible = False
                    End If
                    '
                Next

                For Each Column In dgPallets.Columns
                    '
                    If Column.ValueType Is GetType(Guid) Then
                        Column.Visible = False
                    End If
                    '
                Next
                '
                dgKeyChecks.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                ' The blank header keeps the fill column from showing a caption.
                dgKeyChecks.Columns("Spacer").HeaderText = String.Empty
                ' Name and Spacer are locked, while the other key-check columns stay editable.
                dgKeyChecks.Columns("Name").ReadOnly = True
                dgKeyChecks.Columns("Spacer").ReadOnly = True
                '
                dgPallets.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgPallets.Columns("Spacer").HeaderText = String.Empty
                dgPallets.Columns("Spacer").ReadOnly = True
                '
                If Me.CurrentMode = "PALLET" Then
                    '
                    dgPallets.Columns("Pallet1").Visible = False
                    ' In PALLET mode, Pallet1 and AllocatedTime are hidden without checks, so the
                    ' PALLET data must contain them.
                    dgPallets.Columns("AllocatedTime").Visible = False
                    '
                    If dgPallets.Columns("Current Quantity") IsNot Nothing Then
                        '
                        dgPallets.Columns("Current Quantity").Visible = False
                        '
                    End If
                    '
                ElseIf Me.CurrentMode = "PREDESP" Then
                    '
                    dgPallets.Columns("AllocatedTime").Visible = False
                    '
                    If dgPallets.Columns("Number") IsNot Nothing Then
                        '
                        dgPallets.Columns("Number").Visible = False
                        '
                    End If
                    '
                    If dgPallets.Columns("Current Quantity") IsNot Nothing Then
                        '
                        dgPallets.Columns("Current Quantity").Visible = False
                        '
                    End If
                    '
                    If dgPallets.Columns("CurrentQuantity") IsNot Nothing Then
                        '
                        dgPallets.Columns("CurrentQuantity").Visible = False
                        '
                    End If
                    '
                End If
                '
                If dgPallets.Columns("Number") IsNot Nothing Then
                    '
                    dgPallets.Columns("Number").ReadOnly = True
                    '
                End If
                '
                If dgPallets.Columns("CurrentQuantity") IsNot Nothing Then
                    '
                    dgPallets.Columns("CurrentQuantity").ReadOnly = True
                    ' The bound name has no space, so the header text is set here. A column
                    ' actually named "Current Quantity" is handled on its own above.
                    dgPallets.Columns("CurrentQuantity").HeaderText = "Current Quantity"
                    '
                End If
                '
                If dgPallets.Columns("Number") IsNot Nothing Then
                    '
                    If Me.CurrentMode <> "PALLET" AndAlso Me.CurrentMode = "PREDESP" Then
                        '
                        dgPallets.Columns("Number").Visible = False
                        '
                    End If
                    '
                End If
            End If

            '
        Catch ex As Exception
            ' The message tags the method name on a new line, and the error is logged against the
            ' current user.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "QA.Positive_Release.AddFormatColumns"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Every data error on the pallet grid is reported as a non-numeric value, whatever its cause.
    ''' </summary>
    Private Sub dgPallets_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgPallets.DataError
        '
        MessageBox.Show("Value must be numeric", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ' Cancel is set so the grid does not go on with the failed edit.
        e.Cancel = True
        '
    End Sub
    ''' <summary>
    ''' Each MouseMove with the left button down stamps one 5-by-5 dot at the pointer, so a stroke
    ''' is a trail of dots at the sampled positions.
    ''' </summary>
    Private Sub imgSignature_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles imgSignature.MouseMove
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Dim markerBrush As Brush = Brushes.Black
                ' imgSignature.Image must already hold an image. Graphics.FromImage fails on
                ' Nothing, and the catch reports it. The Using block disposes the graphics before
                ' the refresh.
                Using g As System.Drawing.Graphics = Graphics.FromImage(imgSignature.Image)
                ' While the picture box is disabled nothing is drawn and booSigned keeps its
                ' value.
                If imgSignature.Enabled = True Then
                    g.FillEllipse(markerBrush, e.X, e.Y, 5, 5)
                    ' One dot is enough to mark the form as signed, and nothing in this code
                    ' clears the flag.
                    booSigned = True
                End If
                End Using
                ' The refresh repaints the box so each dot shows at once.
                imgSignature.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "QA.Positive_Release.imgSignature_MouseMove"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' It disables the entry controls and locks both grids, and nothing in this code enables them
    ''' again.
    ''' </summary>
    Private Sub MakeReadOnly()
        '
        Try
            numTemperature.Enabled = False
            chkApprovedForRelease.Enabled = False
            chkSiteManagementInformed.Enabled = False
            chkTechnicalDepartmentInformed.Enabled = False
            cboVariety.Enabled = False
            txtVariety.Enabled = False
            txtCorrectiveActionTaken.Enabled = False
            txtPricePoint.Enabled = False
            dtpBestBefore.Enabled = False
            dtpDisplayUntil.Enabled = False
            dgKeyChecks.ReadOnly = True
            dgPallets.ReadOnly = True
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "QA.Positive_Release.MakeReadOnly"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
        '
    End Sub
    ''' <summary>
    ''' One handler serves both grids, so an edit in either one revalidates the whole release.
    ''' </summary>
    Private Sub dgKeyChecks_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgPallets.CellValueChanged, dgKeyChecks.CellValueChanged
        Try
            If booAllowValidation = True Then ValidateRelease()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "QA.Positive_Release.dgKeyChecks_CellValueChanged"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Disposing here means the form is spent after each ShowDialog, so callers read results from
    ''' the objects they passed in, not from the form's controls.
    ''' </summary>
    Private Sub frmPositive_Release_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        '
        '-- Destroy this form
        '
        Me.Dispose()
        '
    End Sub
    ''' <summary>
    ''' It returns False if any row of dvPallets.Table points to a pallet whose QAStatus is the RED
    ''' status of QA_RAG, and True otherwise, including for an unknown mode. It walks the table rows
    ''' rather than the view, so rows hidden by a view filter still count.
    ''' </summary>
    Private Function CheckDespatchPalletsQAStatus() As Boolean
        '
        Dim blnBlankIsOk As Boolean = True
        '
        Try
            ' The RED status ID is looked up once, before the loops compare each pallet against
            ' it.
            Dim RedStatusGUID = New DalviTra.Status("RED", "QA_RAG").ID
            If CurrentMode = "PALLET" Then

                ' A PALLET row is found by its Pallet Guid, or by StockPallet when Pallet is
                ' blank; if both are blank, New Guid throws and the result becomes False.
                For Each _DataRow As DataRow In Me.dvPallets.Table.Rows


                    Dim Pallet__ As DalviTra.Pallet

                    If _DataRow("Pallet").ToString <> String.Empty Then
                        Pallet__ = New DalviTra.Pallet(New Guid(_DataRow("Pallet").ToString))
                    Else
                        Pallet__ = New DalviTra.Pallet(New Guid(_DataRow("StockPallet").ToString))
                    End If

                    ' The loop carries on after the first red pallet, which does not change the
                    ' result.
                    If Pallet__.QAStatus = RedStatusGUID Then
                        blnBlankIsOk = False
                    End If
                Next

            ElseIf CurrentMode = "ORIGINAL" Then

                For Each _DataRow As DataRow In Me.dvPallets.Table.Rows

                    Dim objPallet As DalviTra.Pallet

                    ' An ORIGINAL row is found by its pallet number first; for example, Number
                    ' "1234" loads Pallet(1234). Otherwise it uses the StockPallet Guid.
                    If _DataRow("Number").ToString <> String.Empty Then
                        objPallet = New DalviTra.Pallet(CInt(_DataRow("Number").ToString))

                    ElseIf _DataRow("StockPallet").ToString <> String.Empty Then
                        objPallet = New DalviTra.Pallet(New Guid(_DataRow("StockPallet").ToString))
                    End If

                    ' When both Number and StockPallet are blank, objPallet stays Nothing, so this
                    ' check throws and the catch returns False.
                    If objPallet.QAStatus = RedStatusGUID Then
                        blnBlankIsOk = False
                    End If

                Next

            ElseIf CurrentMode = "PREDESP" Then

                For Each _DataRow As DataRow In Me.dvPallets.Table.Rows
                    Dim objPreDespatchPalletStock As Pallet

                    ' PREDESP rows are resolved in the same way as PALLET rows.
                    If _DataRow("Pallet").ToString <> String.Empty Then

                        objPreDespatchPalletStock = New Pallet(New Guid(_DataRow("Pallet").ToString))

                    Else

                        objPreDespatchPalletStock = New Pallet(New Guid(_DataRow("StockPallet").ToString))

                    End If

                    If objPreDespatchPalletStock.QAStatus = RedStatusGUID Then
                        blnBlankIsOk = False
                    End If
                Next

            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "QA.Positive_Release.CheckDespatchPalletsQAStatus"))
            DalviTra.Log.Exception(CurrentUser, ex)
            ' Any failure forces False, so a status that could not be read is treated as not
            ' releasable.
            blnBlankIsOk = False
        End Try
        '
        Return blnBlankIsOk
        '
    End Function
End Class
