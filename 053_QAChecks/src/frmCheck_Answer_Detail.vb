' Runs one packaging QA check as a modal dialog: either a new answer sheet built from a template's
' detail rows, or a saved check whose stored answers are shown locked. LoadData turns each
' template row into a bold label, a comments box, an optional "perform" checkbox and an input
' control chosen by the row's data type, registering each in dictionaries keyed by the row's Name,
' then adds two hand-drawn signature boxes. Every edit flows into dynControl_Change, which writes
' each row's RAG result into its comments box Tag and recomputes the quality score; the score's
' handler shows the estimated result and shows or hides the manager signature. cmdSave_Click
' checks the signatures, saves the header through SaveQACheckHeader, then one detail per performed
' row through SaveQACheckItem, then any attachment. Read-only mode is signalled by
' cmdSave.Enabled, which the saved-check ShowDialog overload sets to False before Load runs
' LoadData.
Imports DalviTra
Imports DalviTra.Enums
Imports Common_Tasks

Public Class frmCheck_Answer_Detail

    ''' <summary>
    ''' The user passed to ShowDialog; every Save call and every Log.Exception receives it.
    ''' </summary>
    Protected Property CurrentUser As User

    ''' <summary>
    ''' Holds the template detail rows that LoadData fetched; dynControl_Change walks its table rows
    ''' and exits while it is still Nothing.
    ''' </summary>
    Protected Property dvData As DataView

    ''' <summary>
    ''' Set to Packaging by both ShowDialog overloads; SaveQACheckHeader, SaveQACheckItem and the
    ''' override button act only for that value.
    ''' </summary>
    Public Property QACheckType As emQAType
    ''' <summary>
    ''' Filled by btnAttachment_Click from the attachment dialog, and written by SaveAttachment only
    ''' after the check itself has been saved.
    ''' </summary>
    Protected QA_Attachment As QA_Check_Attachment
    ''' <summary>
    ''' ID of the template header whose detail rows become the questions; LoadData lists those rows,
    ''' and a new check stores this ID as its Template.
    ''' </summary>
    Protected Property QA_TemplateHeader As Guid
    ''' <summary>
    ''' For a new check, this is the packaging stock item's ID, stored as the new header's
    ''' Packaging.
    ''' </summary>
    Protected Property StockItemID As Guid
    Public Property CurrentStatus As Status
    ''' <summary>
    ''' Largest Count entered across the calculated-percentage rows. cmdSave_Click works it out just
    ''' before the header is saved, and the header stores it as MaxComputedCount.
    ''' </summary>
    Protected Property IntMaxComputedCount As Integer = 0

    ''' <summary>
    ''' Nothing for a new check until SaveQACheckHeader creates and saves it. The second ShowDialog
    ''' overload sets it for a saved check, and its ID is then used to load the stored answers.
    ''' </summary>
    Protected QACheck_Packaging As QA_Checks_Packaging

    ''' <summary>
    ''' Set from the SelectiveQAResponses setting. When True, each row gets a perform checkbox, and
    ''' rows left unticked are left out of the score and are not saved.
    ''' </summary>
    Protected Property SelectiveQAChecks As Boolean = False
    ''' <summary>
    ''' Set from the DisplaySpecificationWithQAChecks setting. When True, rows with no stored answer
    ''' show their pass limits in a grey line under the label.
    ''' </summary>
    Protected Property DisplayCheatSheat As Boolean = False
    ''' <summary>
    ''' Set by any left-button drag over the first signature box and cleared by its clear button;
    ''' cmdSave_Click refuses to save while it is False.
    ''' </summary>
    Protected Property Sig1Complete As Boolean = False
    ''' <summary>
    ''' Works like Sig1Complete for the manager signature box. It is required only while that box is
    ''' visible, and only when it is True is the second signature image saved.
    ''' </summary>
    Protected Property Sig2Complete As Boolean = False

#Region "Dynamic Template Structures"
    ''' <summary>
    ''' Never added to the panel: it is LoadData's layout cursor. Its Location is where the next
    ''' control goes, and its Width (350) is the standard width for inputs and comments boxes.
    ''' </summary>
    Protected DynamicControls_Tamplate As New Label
    ''' <summary>
    ''' Names of the rows flagged Mandatory, collected by LoadData.
    ''' </summary>
    Protected DynamicControls_Mandatory As New List(Of String)
    ''' <summary>
    ''' The input dictionaries (text, comments, numeric, checkbox, image, calculated) are keyed by
    ''' the template row's Name. Two rows sharing a Name therefore make Add throw and LoadData fail,
    ''' and both scoring and saving look rows up by that Name.
    ''' </summary>
    Protected DynamicControls_Textbox As New Dictionary(Of String, TextBox)
    Protected DynamicControls_Comments As New Dictionary(Of String, TextBox)
    Protected DynamicControls_NumericUpDown As New Dictionary(Of String, NumericUpDown)
    ''' <summary>
    ''' Keyed by control Name: each row's bold label sits under the row Name, plus
    ''' "&lt;name&gt;_Comments", "&lt;label text&gt;_CheatSheet", "Signature" and
    ''' "lblSecondSignature2". The row label's Tag carries the limits string that scoring reads.
    ''' </summary>
    Protected DynamicControls_Labels As New Dictionary(Of String, Label)
    Protected DynamicControls_Checkbox As New Dictionary(Of String, CheckBox)
    Protected DynamicControls_Images As New Dictionary(Of String, PictureBox)
    ''' <summary>
    ''' Holds the image buttons of unanswered image rows, under the row Name for the disk button and
    ''' "&lt;name&gt;_Webcam" for the camera button.
    ''' </summary>
    Protected DynamicControls_Buttons As New Dictionary(Of String, Button)
    Protected DynamicControls_CalculatedPercentage As New Dictionary(Of String, strutCalculatedPercentage)

    ''' <summary>
    ''' Perform checkboxes keyed by "chkQASelective" plus the row Name. It stays empty unless
    ''' SelectiveQAChecks is on, so every reader tests ContainsKey first.
    ''' </summary>
    Protected DynamicControls_SelectiveChecks As New Dictionary(Of String, CheckBox)

#End Region

    ''' <summary>
    ''' The controls of one calculated-percentage row: Value1 is the "Fails" box, Value2 the "Count"
    ''' box, Result the label showing the percentage, and Tag the template row ID. Copies of the
    ''' structure still point at the same controls.
    ''' </summary>
    Protected Structure strutCalculatedPercentage
        Dim Tag As String
        Dim Value1 As NumericUpDown
        Dim Value2 As NumericUpDown
        Dim Result As Label
        Dim CheckLevel As String
    End Structure

    ''' <summary>
    ''' The stored answer for one row, loaded by LoadData from the saved check. Initiated is True
    ''' only when a saved detail exists, and that flag is what locks the row's controls.
    ''' </summary>
    Protected Structure strutAttribute
        Dim Value As String
        Dim Comments As String
        Dim BinaryData As Byte()
        Dim Initiated As Boolean
        Dim ComponentValue1 As String
        Dim ComponentValue2 As String
    End Structure

    ''' <summary>
    ''' Packaging is the only value.
    ''' </summary>
    Public Enum emQAType
        Packaging = 0
    End Enum

    ''' <summary>
    ''' One answer as handed to SaveQACheckItem. Attribute is the template row ID taken from the
    ''' input control's Tag, and PassedRAG is the result text that dynControl_Change left in the
    ''' comments box Tag.
    ''' </summary>
    Protected Structure QADetailItem
        Public Header As Guid
        Public Attribute As Guid
        Public PassedRAG As String
        Public Value As String
        Public Comments As String
        Public DataType As String
        Public BinaryData As Byte()
        Public ComponentValue1 As String
        Public ComponentValue2 As String
    End Structure

    ''' <summary>
    ''' The quality score handler is attached here, so it is already live when LoadData sets a
    ''' stored score and when dynControl_Change changes the score.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler numQualityScore.ValueChanged, AddressOf numQualityScore_ValueChanged
    End Sub

    ''' <summary>
    ''' Opens a new check for a packaging stock item against a template. The title's design-time
    ''' text is used as a format string: {0} becomes "New Check" and {1} the product text.
    ''' </summary>
    Public Overloads Function ShowDialog(User As User, PackagingItem As Packaging_Stock, QATemplateID As Guid, Optional HeaderProduct As String = "") As DialogResult
        Try
            CurrentUser = User
            QACheckType = emQAType.Packaging
            StockItemID = PackagingItem.ID
            QA_TemplateHeader = QATemplateID
            lblTitle.Text = String.Format(lblTitle.Text, "New Check", HeaderProduct)

            ' Each setting counts as on only when its text is "TRUE" in any letter case; anything
            ' else leaves the flag False.
            If DalviTra.Settings.Setting("SelectiveQAResponses", False).ToUpper = "TRUE" Then
                SelectiveQAChecks = True
            End If

            If DalviTra.Settings.Setting("DisplaySpecificationWithQAChecks", False).ToUpper = "TRUE" Then
                DisplayCheatSheat = True
            End If

            ' When the packaging checks module is not licensed, the form is not shown and OK is
            ' returned, the same result a completed save gives.
            If PritaRia.Licensed_Modules.PackagingChecks = False Then
                Return DialogResult.OK
            Else
                ' Calls the form's ordinary ShowDialog, which raises Load and so LoadData. It
                ' returns OK after a save, No for a template with no rows, and Cancel when closed
                ' through cmdCancel.
                Return Me.ShowDialog
            End If

        Catch ex As Exception
            ' The new exception carries only the message text, a CR and a location tag, not the
            ' original exception.
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "QA_Checks.frmCheckList.ShowDialog"))
        End Try
    End Function

    ''' <summary>
    ''' Opens an existing check. Disabling cmdSave is the read-only flag that LoadData,
    ''' dynControl_Change, the score handler and the override button all test, so it must be set
    ''' before Load.
    ''' </summary>
    Public Overloads Function ShowDialog(User As User, PackagingCheck As QA_Checks_Packaging, Optional HeaderProduct As String = "") As DialogResult
        Try
            CurrentUser = User
            QACheckType = emQAType.Packaging
            QACheck_Packaging = PackagingCheck
            Me.QA_TemplateHeader = PackagingCheck.Template
            Me.StockItemID = Me.QACheck_Packaging.ID

            cmdSave.Enabled = False
            ' The {0} slot takes the saved check's Number.
            lblTitle.Text = String.Format(lblTitle.Text, PackagingCheck.Number, HeaderProduct)
            If DalviTra.Settings.Setting("SelectiveQAResponses", False).ToUpper = "TRUE" Then
                SelectiveQAChecks = True
            End If

            If DalviTra.Settings.Setting("DisplaySpecificationWithQAChecks", False).ToUpper = "TRUE" Then
                DisplayCheatSheat = True
            End If

            If PritaRia.Licensed_Modules.PackagingChecks = False Then
                Return DialogResult.OK
            Else
                Return Me.ShowDialog
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "QA_Checks.frmCheckList.ShowDialog"))
        End Try
    End Function

    ''' <summary>
    ''' A LoadData failure is shown and logged, but the form still opens with whatever controls were
    ''' built before the error.
    ''' </summary>
    Private Sub frmCheck_Answer_Detail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Detail.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmQACheck_Packaging_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Builds the whole answer sheet by moving DynamicControls_Tamplate.Top down the panel. Each
    ''' row's label sits at the cursor and its input 30 below; the cursor then moves 40 more to a
    ''' full-width separator and 30 more to the next row, so a plain row takes 100 pixels.
    ''' </summary>
    Protected Sub LoadData()
        Try
            Dim cntPosition As Integer = 30 'Additional Y translation between each row.;

            ' For a saved check, the stored quality score is shown; the score handler ignores the
            ' change because cmdSave is already disabled.
            If QACheckType = emQAType.Packaging And Not QACheck_Packaging Is Nothing Then
                numQualityScore.Value = QACheck_Packaging.QualityScore
            End If

            lblTemplate_Value.Text = New QA_Template_Header(Me.QA_TemplateHeader).Name

            'Populate the QA Checks for these supplier Product.;
            If QACheckType = emQAType.Packaging And Not QACheck_Packaging Is Nothing Then
                ' A saved check also passes False and its own ID to the list call; a new check
                ' lists the template rows alone.
                dvData = New DataView(QA_Template_Detail.List(Me.QA_TemplateHeader, False, QACheck_Packaging.ID))
            Else
                dvData = New DataView(QA_Template_Detail.List(Me.QA_TemplateHeader))
            End If

            ' A template with no rows closes the dialog at once, so ShowDialog returns No.
            If dvData.Count = 0 Then
                Me.DialogResult = Windows.Forms.DialogResult.No
                Me.Close()
                Exit Sub
            End If

            dvData.Table.Columns.Add("Value", GetType(String))
            dvData.Table.Columns.Add("Binary", GetType(String))

            DynamicControls_Tamplate.Width = 350
            DynamicControls_Tamplate.Location = New Point(15, 10)

            ' Loops over dvData.Table.Rows, which keeps the table's own row order rather than the
            ' view's.
            For Each row As DataRow In dvData.Table.Rows
                Dim DataStructure As New strutAttribute

                ' For a saved check, each template row looks up its stored answer. An empty ID
                ' means none was saved, so that row stays editable.
                If QACheckType = emQAType.Packaging And Not QACheck_Packaging Is Nothing Then
                    Dim Detail As New QA_Checks_Packaging_Detail(QACheck_Packaging.ID, New Guid(row("ID").ToString))
                    If Detail.ID = Guid.Empty Then
                        DataStructure.Initiated = False
                    Else
                        DataStructure.Value = Detail.Value
                        DataStructure.ComponentValue1 = Detail.ComponentValue1
                        DataStructure.ComponentValue2 = Detail.ComponentValue2
                        DataStructure.Comments = Detail.Comments
                        DataStructure.BinaryData = Detail.BinaryData
                        DataStructure.Initiated = True
                    End If
                End If

                ' The row's Name becomes this label's Name, the key in every dictionary for this
                ' row, and the control Names that SelectiveQAChecksCheckedChanged and the image
                ' buttons parse back.
                Dim NewPrimaryLabel As New Label
                NewPrimaryLabel.Name = row("Name").ToString
                NewPrimaryLabel.Left = 10
                NewPrimaryLabel.Top = DynamicControls_Tamplate.Top
                NewPrimaryLabel.Text = NewPrimaryLabel.Name

                NewPrimaryLabel.Font = New Font(NewPrimaryLabel.Font, FontStyle.Bold)
                NewPrimaryLabel.AutoSize = True
                ' Appends the level of check unless it reads NONE, e.g. "Seal | High"; a mandatory
                ' row then becomes "Seal | High - REQUIRED". Only the shown text changes, not the
                ' Name.
                If row("Level of Check").ToString.ToUpper <> "NONE" Then
                    Dim levelOfCheckColour As String = String.Empty

                    NewPrimaryLabel.Text = String.Format("{0} | {1}", NewPrimaryLabel.Text, row("Level of Check").ToString)
                End If
                If CBool(row("Mandatory")) = True Then
                    Me.DynamicControls_Mandatory.Add(NewPrimaryLabel.Name)
                    NewPrimaryLabel.Text = String.Format("{0} - REQUIRED", NewPrimaryLabel.Text)
                End If

                ' Add throws if another row already used this Name; the error surfaces through
                ' LoadData's catch and the Load handler.
                DynamicControls_Labels.Add(NewPrimaryLabel.Name, NewPrimaryLabel)
                Me.pnlDynamicControls.Controls.Add(NewPrimaryLabel)

                ' Moves the cursor 30 down, to the line where this row's input control and
                ' comments box go.
                DynamicControls_Tamplate.Top += cntPosition

                ' The comments caption sits to the right of the input column, 10 + 350 + 20 = 380
                ' from the left, level with the row label.
                Dim NewCommentsLabel As New Label
                NewCommentsLabel.Name = String.Format("{0}_Comments", row("Name").ToString)
                NewCommentsLabel.Location = DynamicControls_Tamplate.Location
                NewCommentsLabel.Left = NewPrimaryLabel.Left + DynamicControls_Tamplate.Width + 20
                NewCommentsLabel.Top = NewPrimaryLabel.Top
                NewCommentsLabel.Text = "Comments"

                NewCommentsLabel.AutoSize = True
                DynamicControls_Labels.Add(NewCommentsLabel.Name, NewCommentsLabel)
                Me.pnlDynamicControls.Controls.Add(NewCommentsLabel)

                ' The comments box shares the row's Name. Its Tag starts empty; dynControl_Change
                ' overwrites it with the row's RAG result, which cmdSave_Click saves as PassedRAG.
                Dim NewCommentsControl As New TextBox
                NewCommentsControl.Name = row("Name").ToString
                NewCommentsControl.Multiline = False
                NewCommentsControl.Width = DynamicControls_Tamplate.Width
                ' Placed 30 below its caption, level with the input control.
                NewCommentsControl.Top = NewCommentsLabel.Top + cntPosition
                NewCommentsControl.Left = NewCommentsLabel.Left
                NewCommentsControl.Tag = String.Empty
                ' A stored answer fills the box and makes it read-only; unanswered rows of a saved
                ' check stay editable.
                If DataStructure.Initiated = True Then
                    NewCommentsControl.ReadOnly = True
                    NewCommentsControl.Text = DataStructure.Comments
                End If
                DynamicControls_Comments.Add(NewCommentsControl.Name, NewCommentsControl)
                Me.pnlDynamicControls.Controls.Add(NewCommentsControl)
                NewCommentsControl.BringToFront()

                ' Named from the label's display Text rather than its Name. It sits 17 below the
                ' row label and stays empty unless the cheat sheet is on for an unanswered
                ' numeric, boolean or calculated row.
                Dim CheatSheetLabel As New Label
                CheatSheetLabel.Name = $"{NewPrimaryLabel.Text}_CheatSheet"
                CheatSheetLabel.Location = DynamicControls_Tamplate.Location
                CheatSheetLabel.Left = NewPrimaryLabel.Left
                CheatSheetLabel.Top = NewPrimaryLabel.Top + 17
                CheatSheetLabel.AutoSize = True
                CheatSheetLabel.ForeColor = Color.FromArgb(103, 103, 103) 'Going grey.
                DynamicControls_Labels.Add(CheatSheetLabel.Name, CheatSheetLabel)
                Me.pnlDynamicControls.Controls.Add(CheatSheetLabel)

                ' A local CheckBox that shares its name with the SelectiveQAChecks property; the
                ' property is reached through Me., and the box is placed on the form only when
                ' that setting is on.
                Dim SelectiveQAChecks As New CheckBox
                If Me.SelectiveQAChecks = True Then
                    SelectiveQAChecks.Tag = row("ID").ToString
                    ' SelectiveQAChecksCheckedChanged and every save loop rebuild this
                    ' "chkQASelective" + row Name key to find the box.
                    SelectiveQAChecks.Name = $"chkQASelective{row("Name").ToString}"
                    SelectiveQAChecks.Location = DynamicControls_Tamplate.Location
                    SelectiveQAChecks.Width = DynamicControls_Tamplate.Width

                    SelectiveQAChecks.Height -= 2
                    ' Placed 3 above the row label and 10 + 350 + 170 = 530 from the left, to the
                    ' right of the comments caption.
                    SelectiveQAChecks.Top = NewPrimaryLabel.Top - 3

                    SelectiveQAChecks.Left = NewPrimaryLabel.Left + DynamicControls_Tamplate.Width + 170
                    SelectiveQAChecks.Text = My.Resources.Strings.Perform_QA_Check
                    SelectiveQAChecks.Tag = row("Name").ToString
                    ' A mandatory row is always performed: its box is ticked and locked.
                    If CBool(row("Mandatory")) = True Then
                        SelectiveQAChecks.Checked = True
                        SelectiveQAChecks.Enabled = False
                    End If


                    Me.pnlDynamicControls.Controls.Add(SelectiveQAChecks)
                    DynamicControls_SelectiveChecks.Add(SelectiveQAChecks.Name, SelectiveQAChecks)
                    ' Toggling the box reruns dynControl_Change, so the row enters or leaves the
                    ' score.
                    AddHandler SelectiveQAChecks.CheckedChanged, AddressOf chkQASelectiveCheckedChanged

                    ' Rows with a stored answer cannot be switched on or off.
                    If DataStructure.Initiated = True Then SelectiveQAChecks.Enabled = False
                End If

                ' The type text is matched upper-cased. A row whose type matches none of the
                ' branches gets only its labels and comments box, and it scores Green in
                ' dynControl_Change.
                If Not row("Data Type") Is Nothing Then
                    If row("Data Type").ToString.ToUpper = "NUMERIC" Then
                        Dim NewNumericControl As New NumericUpDown
                        ' Decimal places and range come from the row through CInt, so fractional
                        ' limits become whole numbers; e.g. a Min Number of 2.5 becomes 2, because
                        ' CInt rounds halves to even.
                        NewNumericControl.DecimalPlaces = CInt(row("Decimal Places"))
                        NewNumericControl.Minimum = CInt(row("Min Number"))
                        NewNumericControl.Maximum = CInt(row("Max Number"))
                        ' The row ID in the Tag becomes the saved detail's Attribute.
                        NewNumericControl.Tag = row("ID").ToString
                        NewNumericControl.Name = row("Name").ToString
                        NewNumericControl.Location = DynamicControls_Tamplate.Location
                        ' A stored answer is shown only if it parses as a number; assigning a
                        ' value outside Minimum..Maximum makes NumericUpDown throw.
                        If DataStructure.Initiated = True Then
                            NewNumericControl.Enabled = False
                            Dim StringCheck = DataStructure.Value
                            If IsNumeric(StringCheck) Then NewNumericControl.Value = CDec(StringCheck)
                        Else
                            If DisplayCheatSheat = True Then
                                ' Each limit is formatted with "F" plus the row's decimal places,
                                ' e.g. 2 places gives "F2", so 1.5 shows as 1.50.
                                CheatSheetLabel.Text = String.Format(My.Resources.Strings.CheatSheetNumericValues, Format(row("Green Min Value"), $"F{row("Decimal Places").ToString}"), Format(row("Green Max Value"), $"F{row("Decimal Places").ToString}"), Format(row("Amber Min Value"), $"F{row("Decimal Places").ToString}"), Format(row("Amber Max Value"), $"F{row("Decimal Places").ToString}"))
                            End If
                        End If
                        ' The limits string on the row label, e.g.
                        ' "GREEN_MIN=1;GREEN_MAX=5;AMBER_MIN=0;AMBER_MAX=6", is what
                        ' dynControl_Change passes to QA_RAG_Answer.NumericResult.
                        NewPrimaryLabel.Tag = $"GREEN_MIN={row("Green Min Value")};GREEN_MAX={row("Green Max Value")};AMBER_MIN={row("Amber Min Value")};AMBER_MAX={row("Amber Max Value")}"

                        DynamicControls_NumericUpDown.Add(NewPrimaryLabel.Name, NewNumericControl)
                        Me.pnlDynamicControls.Controls.Add(NewNumericControl)

                        ' Handlers are attached after any stored value was set, so loading a saved
                        ' answer raises no change event.
                        AddHandler NewNumericControl.ValueChanged, AddressOf Me.dynControl_Change
                        ' Rounds the typed value to the control's decimal places when focus
                        ' leaves.
                        AddHandler NewNumericControl.Validating, AddressOf Me.numberbox_Validating

                        NewNumericControl.BringToFront()
                    ElseIf row("Data Type").ToString.ToUpper = "IMAGE" Then
                        ' Image rows get a 150 by 150 zoomed picture box at the cursor.
                        Dim NewImageControl As New PictureBox
                        NewImageControl.Tag = row("ID").ToString
                        NewImageControl.Name = row("Name").ToString
                        NewImageControl.Size = New Size(150, 150)
                        NewImageControl.SizeMode = PictureBoxSizeMode.Zoom
                        NewImageControl.Location = DynamicControls_Tamplate.Location
                        NewImageControl.InitialImage = My.Resources.Search
                        NewImageControl.BorderStyle = BorderStyle.FixedSingle

                        ' The camera button goes 10 to the right of the picture, bottom-aligned
                        ' with it. Its Name is the row Name plus "_Webcam", which
                        ' dynControl_LoadImageFromCamera strips to find the picture.
                        Dim NewWebCamButton As New Button
                        NewWebCamButton.Tag = row("ID").ToString
                        NewWebCamButton.Name = $"{row("Name").ToString}_Webcam"
                        NewWebCamButton.Location = DynamicControls_Tamplate.Location
                        NewWebCamButton.Left += NewImageControl.Width + 10
                        NewWebCamButton.Top += NewImageControl.Height - NewWebCamButton.Height
                        NewWebCamButton.Width = 150
                        NewWebCamButton.Text = "Image from Camera"
                        NewWebCamButton.Parent = NewImageControl

                        ' The disk button carries exactly the row Name, which dynControl_LoadImage
                        ' uses as the picture's key; it sits one button height plus 10 above the
                        ' camera button.
                        Dim NewDiskButton As New Button
                        NewDiskButton.Tag = row("ID").ToString
                        NewDiskButton.Name = row("Name").ToString
                        NewDiskButton.Location = NewWebCamButton.Location
                        NewDiskButton.Top -= NewWebCamButton.Height + 10
                        NewDiskButton.Width = 150
                        NewDiskButton.Text = "Image from Disk"
                        NewDiskButton.Parent = NewImageControl

                        ' Image rows add the picture's 150 pixels to the row spacing.
                        DynamicControls_Tamplate.Top += NewImageControl.Height
                        ' A stored image is decoded from its bytes. The two buttons are not added
                        ' to the panel in that case, so a saved image cannot be replaced.
                        If DataStructure.Initiated = True Then
                            If Not DataStructure.BinaryData Is Nothing Then NewImageControl.Image = Bitmap.FromStream(New System.IO.MemoryStream(DataStructure.BinaryData))
                        Else
                            DynamicControls_Buttons.Add(NewDiskButton.Name, NewDiskButton)
                            DynamicControls_Buttons.Add(NewWebCamButton.Name, NewWebCamButton)
                            Me.pnlDynamicControls.Controls.Add(NewDiskButton)
                            Me.pnlDynamicControls.Controls.Add(NewWebCamButton)
                            NewDiskButton.BringToFront()
                            NewWebCamButton.BringToFront()
                        End If

                        ' The image dictionary is keyed by row Name; the save loop resizes and
                        ' stores each picture under that key.
                        DynamicControls_Images.Add(NewPrimaryLabel.Name, NewImageControl)
                        Me.pnlDynamicControls.Controls.Add(NewImageControl)

                        AddHandler NewDiskButton.Click, AddressOf dynControl_LoadImage
                        AddHandler NewWebCamButton.Click, AddressOf dynControl_LoadImageFromCamera

                        NewImageControl.BringToFront()
                    ElseIf row("Data Type").ToString.ToUpper = "STRING (SINGLE LINE)" Then
                        Dim NewTextbox As New TextBox
                        NewTextbox.Tag = row("ID").ToString
                        NewTextbox.Name = row("Name").ToString

                        NewTextbox.Location = DynamicControls_Tamplate.Location
                        NewTextbox.Width = DynamicControls_Tamplate.Width

                        If DataStructure.Initiated = True Then
                            NewTextbox.ReadOnly = True
                            NewTextbox.Text = DataStructure.Value
                        End If

                        DynamicControls_Textbox.Add(NewPrimaryLabel.Name, NewTextbox)
                        Me.pnlDynamicControls.Controls.Add(NewTextbox)

                        AddHandler NewTextbox.TextChanged, AddressOf Me.dynControl_Change

                        NewTextbox.BringToFront()
                    ElseIf row("Data Type").ToString.ToUpper = "STRING (MULTI LINE)" Then
                        Dim NewTextbox As New TextBox
                        NewTextbox.Tag = row("ID").ToString
                        NewTextbox.Name = row("Name").ToString
                        NewTextbox.Location = DynamicControls_Tamplate.Location
                        NewTextbox.Multiline = True
                        NewTextbox.Width = DynamicControls_Tamplate.Width
                        NewTextbox.Height = 50
                        DynamicControls_Tamplate.Top += 25

                        If DataStructure.Initiated = True Then
                            NewTextbox.ReadOnly = True
                            NewTextbox.Text = DataStructure.Value
                        End If

                        DynamicControls_Textbox.Add(NewPrimaryLabel.Name, NewTextbox)
                        Me.pnlDynamicControls.Controls.Add(NewTextbox)

                        AddHandler NewTextbox.TextChanged, AddressOf Me.dynControl_Change

                        NewTextbox.BringToFront()
                    ElseIf row("Data Type").ToString.ToUpper = "BOOLEAN" Then
                        Dim NewCheckBox As New CheckBox
                        NewCheckBox.Tag = row("ID").ToString
                        NewCheckBox.Name = row("Name").ToString
                        NewCheckBox.Location = DynamicControls_Tamplate.Location
                        NewCheckBox.Text = String.Empty
                        NewPrimaryLabel.Tag = $"FAIL_ON={row("Boolean Fails On").ToString.ToUpper}"
                        If DataStructure.Initiated = True Then
                            NewCheckBox.Enabled = False
                            ' A stored detail without a value shows "Not Set". Otherwise the saved
                            ' text, written as "True" or "False" by cmdSave_Click, is read back
                            ' with CBool.
                            If DataStructure.Value Is Nothing Then
                                NewCheckBox.Text = "Not Set"
                            Else
                                NewCheckBox.Checked = CBool(DataStructure.Value)
                            End If
                        Else
                            If DisplayCheatSheat = True Then
                                CheatSheetLabel.Text = String.Format(My.Resources.Strings.CheatSheetBooleanValues, row("Boolean Fails On").ToString)
                            End If
                        End If

                        DynamicControls_Checkbox.Add(NewPrimaryLabel.Name, NewCheckBox)
                        Me.pnlDynamicControls.Controls.Add(NewCheckBox)

                        AddHandler NewCheckBox.CheckedChanged, AddressOf Me.dynControl_Change

                        NewCheckBox.BringToFront()

                    ElseIf row("Data Type").ToString.ToUpper = "CALCULATED PERCENTAGE" Then
                        ' Calculated rows have a Fails box and a Count box. dynControl_Change
                        ' turns their values into a percentage and shows it in the Result label.
                        Dim row1 = New strutCalculatedPercentage()

                        row1.Value1 = New NumericUpDown
                        row1.Value2 = New NumericUpDown
                        row1.Result = New Label

                        row1.Tag = row("ID").ToString

                        ' Both inputs are whole numbers from 0 to 1000, so a Count above 1000
                        ' cannot be entered.
                        row1.Value1.DecimalPlaces = 0
                        row1.Value1.Minimum = 0
                        row1.Value1.Maximum = 1000

                        row1.Value1.Tag = row("ID").ToString
                        ' The boxes are named "calc" + row Name + "1" or "2", e.g. "calcSeal1",
                        ' which SelectiveQAChecksCheckedChanged cuts back to "Seal".
                        row1.Value1.Name = $"calc{row("Name").ToString}1"

                        ' Fails sits 50 to the right of the cursor and Count 50 further, each 50
                        ' wide; the Result label stays at the cursor, left of both.
                        row1.Value1.Location = New Point(DynamicControls_Tamplate.Location.X + 50, DynamicControls_Tamplate.Location.Y)
                        row1.Value1.Width = 50

                        row1.Value2.DecimalPlaces = 0
                        row1.Value2.Minimum = 0
                        row1.Value2.Maximum = 1000
                        row1.Value2.Tag = row("ID").ToString
                        row1.Value2.Name = $"calc{row("Name").ToString}2"

                        row1.Value2.Location = New Point(row1.Value1.Location.X + 50, row1.Value1.Location.Y)
                        row1.Value2.Width = 50

                        row1.Result.Tag = row("ID").ToString
                        row1.Result.Name = $"calc{row("Name").ToString}Result"
                        row1.Result.Location = DynamicControls_Tamplate.Location
                        row1.Result.Text = "0%"
                        row1.Result.AutoSize = True

                        ' Loads the template detail again by ID to copy its level of check.
                        row1.CheckLevel = New QA_Template_Detail(New Guid(row("ID").ToString)).LevelOfCheck

                        ' The captions normally sit 15 above the boxes. With the cheat sheet on
                        ' they move 25 below, because the grey line at label top + 17 would
                        ' overlap a caption at label top + 15.
                        Dim newLabelFails As New Label
                        newLabelFails.Name = $"lblFails{row1.Value1.Tag}"
                        newLabelFails.Text = "Fails"
                        If DisplayCheatSheat = True Then
                            newLabelFails.Location = New Point(row1.Value1.Location.X, row1.Value1.Location.Y + 25)
                        Else
                            newLabelFails.Location = New Point(row1.Value1.Location.X, row1.Value1.Location.Y - 15)
                        End If
                        newLabelFails.AutoSize = True

                        Dim newLabelCount As New Label
                        newLabelCount.Name = $"lblCount{row1.Value2.Tag}"
                        newLabelCount.Text = "Count"
                        If DisplayCheatSheat = True Then
                            newLabelCount.Location = New Point(row1.Value2.Location.X, row1.Value2.Location.Y + 25)
                        Else
                            newLabelCount.Location = New Point(row1.Value2.Location.X, row1.Value2.Location.Y - 15)
                        End If
                        newLabelCount.AutoSize = True

                        ' Stored Fails and Count are restored and locked; dynControl_Change
                        ' recomputes the Result text from them at the end of LoadData.
                        If DataStructure.Initiated = True Then
                            row1.Value1.Enabled = False
                            Dim StringCheck = DataStructure.ComponentValue1
                            If IsNumeric(StringCheck) Then row1.Value1.Value = CDec(StringCheck)
                            row1.Value2.Enabled = False
                            Dim StringCheck2 = DataStructure.ComponentValue2
                            If IsNumeric(StringCheck2) Then row1.Value2.Value = CDec(StringCheck2)
                        Else
                            If DisplayCheatSheat = True Then
                                ' The cheat sheet uses the row's Decimal Places for the percentage
                                ' limits.
                                CheatSheetLabel.Text = String.Format(My.Resources.Strings.CheatSheetNumericValues, Format(row("Green Min Value"), $"F{row("Decimal Places").ToString}"), Format(row("Green Max Value"), $"F{row("Decimal Places").ToString}"), Format(row("Amber Min Value"), $"F{row("Decimal Places").ToString}"), Format(row("Amber Max Value"), $"F{row("Decimal Places").ToString}"))
                            End If
                        End If

                        ' Uses the same limits string as numeric rows; the computed percentage is
                        ' checked against it.
                        NewPrimaryLabel.Tag = $"GREEN_MIN={row("Green Min Value")};GREEN_MAX={row("Green Max Value")};AMBER_MIN={row("Amber Min Value")};AMBER_MAX={row("Amber Max Value")}"

                        DynamicControls_CalculatedPercentage.Add(NewPrimaryLabel.Name, row1)

                        ' The Fails and Count captions are added to the panel but are kept in no
                        ' dictionary.
                        Me.pnlDynamicControls.Controls.Add(newLabelFails)
                        Me.pnlDynamicControls.Controls.Add(newLabelCount)
                        Me.pnlDynamicControls.Controls.Add(row1.Value1)
                        Me.pnlDynamicControls.Controls.Add(row1.Value2)
                        Me.pnlDynamicControls.Controls.Add(row1.Result)

                        AddHandler row1.Value1.ValueChanged, AddressOf Me.dynControl_Change
                        AddHandler row1.Value2.ValueChanged, AddressOf Me.dynControl_Change

                        AddHandler row1.Value1.Validating, AddressOf Me.numberbox_Validating
                        AddHandler row1.Value2.Validating, AddressOf Me.numberbox_Validating

                        row1.Value1.BringToFront()
                        row1.Value2.BringToFront()
                        row1.Result.BringToFront()
                    End If
                End If

                ' After the input line, the cursor moves 40 down to a one-pixel separator that
                ' spans the form width and is anchored to stretch with it, then 30 down to the
                ' next row.
                DynamicControls_Tamplate.Top += (cntPosition + 10)

                Dim NewSeperator As New Label
                NewSeperator.Location = New Point(0, DynamicControls_Tamplate.Top)
                NewSeperator.Size = New Size(Me.Width, 1)
                NewSeperator.BorderStyle = BorderStyle.FixedSingle
                NewSeperator.BackColor = Color.Black
                NewSeperator.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
                NewSeperator.BringToFront()
                Me.pnlDynamicControls.Controls.Add(NewSeperator)


                DynamicControls_Tamplate.Top += cntPosition
            Next

            ' The signature section starts 15 below the cursor after the last row.
            Dim NewSignatureLabel As New Label
            NewSignatureLabel.Name = "Signature"
            NewSignatureLabel.Left = 10
            NewSignatureLabel.Top = DynamicControls_Tamplate.Top + 15
            NewSignatureLabel.Text = NewSignatureLabel.Name

            NewSignatureLabel.Font = New Font(NewSignatureLabel.Font, FontStyle.Bold)
            NewSignatureLabel.AutoSize = True

            DynamicControls_Labels.Add(NewSignatureLabel.Name, NewSignatureLabel)
            Me.pnlDynamicControls.Controls.Add(NewSignatureLabel)

            DynamicControls_Tamplate.Top += cntPosition

            ' A blank bitmap the size of the box is the drawing surface for
            ' imgSignatureBox_MouseMove. The box's Name is how the mouse handler, the clear button
            ' and SaveQACheckHeader find it.
            Dim NewSignatureControl As New PictureBox
            NewSignatureControl.Tag = "Signature"
            NewSignatureControl.Name = "imgSignatureBox"
            NewSignatureControl.Size = New Size(200, 100)
            NewSignatureControl.SizeMode = PictureBoxSizeMode.Zoom
            NewSignatureControl.Location = DynamicControls_Tamplate.Location
            NewSignatureControl.InitialImage = My.Resources.Search
            NewSignatureControl.BorderStyle = BorderStyle.FixedSingle

            NewSignatureControl.Image = New Bitmap(NewSignatureControl.Width, NewSignatureControl.Height)

            DynamicControls_Tamplate.Top += NewSignatureControl.Height

            ' The clear button's Tag names the box it clears; it sits 10 to the right of the box,
            ' bottom-aligned with it.
            Dim NewClearSigControl As New Button
            NewClearSigControl.Tag = NewSignatureControl.Name
            NewClearSigControl.Name = "cmdClearSignatureBox"
            NewClearSigControl.FlatStyle = FlatStyle.Flat
            NewClearSigControl.Image = My.Resources.delete_cross
            NewClearSigControl.Location = DynamicControls_Tamplate.Location
            NewClearSigControl.Left = NewSignatureControl.Left + NewSignatureControl.Width + 10
            NewClearSigControl.Size = New Size(25, 25)
            NewClearSigControl.Top = NewSignatureControl.Top + NewSignatureControl.Height - NewClearSigControl.Height
            Me.pnlDynamicControls.Controls.Add(NewClearSigControl)

            AddHandler NewClearSigControl.Click, AddressOf Me.cmdSignature_Click

            ' A saved check cannot clear its signature.
            If Not QACheck_Packaging Is Nothing Then
                NewClearSigControl.Visible = False
            End If

            ' In read-only mode, the stored signature replaces the blank bitmap and the box is
            ' disabled. This reads QACheck_Packaging, which only the saved-check overload sets, in
            ' the same call that disables cmdSave.
            If cmdSave.Enabled = False Then
                Dim byteData As Byte() = Nothing
                byteData = QACheck_Packaging.Signature
                If Not byteData Is Nothing Then NewSignatureControl.Image = Bitmap.FromStream(New System.IO.MemoryStream(byteData))
                NewSignatureControl.Enabled = False
            End If
            Me.pnlDynamicControls.Controls.Add(NewSignatureControl)


            AddHandler NewSignatureControl.MouseMove, AddressOf imgSignatureBox_MouseMove

            NewSignatureControl.BringToFront()

            ' The manager signature section, required only when the quality score's result is not
            ' Green.
            Dim NewSignatureLabel2 As New Label
            NewSignatureLabel2.Name = "lblSecondSignature2"
            NewSignatureLabel2.Left = 10
            NewSignatureLabel2.Top = DynamicControls_Tamplate.Top + 15
            NewSignatureLabel2.Text = "Manager Signature for failure"

            NewSignatureLabel2.Font = New Font(NewSignatureLabel2.Font, FontStyle.Bold)
            NewSignatureLabel2.AutoSize = True

            DynamicControls_Labels.Add(NewSignatureLabel2.Name, NewSignatureLabel2)
            Me.pnlDynamicControls.Controls.Add(NewSignatureLabel2)
            DynamicControls_Tamplate.Top += cntPosition
            Dim NewSignatureControl2 As New PictureBox
            NewSignatureControl2.Tag = "Signature"
            NewSignatureControl2.Name = "imgSignatureBox2"
            NewSignatureControl2.Size = New Size(200, 100)
            NewSignatureControl2.SizeMode = PictureBoxSizeMode.Zoom
            NewSignatureControl2.Location = DynamicControls_Tamplate.Location
            NewSignatureControl2.InitialImage = My.Resources.Search
            NewSignatureControl2.BorderStyle = BorderStyle.FixedSingle

            NewSignatureControl2.Image = New Bitmap(NewSignatureControl2.Width, NewSignatureControl2.Height)


            DynamicControls_Tamplate.Top += NewSignatureControl2.Height

            ' A stored second signature is shown only when it has more than one byte.
            If cmdSave.Enabled = False Then
                If Me.QACheck_Packaging.SecondSignature IsNot Nothing AndAlso Me.QACheck_Packaging.SecondSignature.Length > 1 Then
                    Dim byteData As Byte() = Nothing
                    byteData = QACheck_Packaging.SecondSignature
                    If Not byteData Is Nothing Then NewSignatureControl2.Image = Bitmap.FromStream(New System.IO.MemoryStream(byteData))
                    NewSignatureControl2.Enabled = False
                End If
            End If
            Me.pnlDynamicControls.Controls.Add(NewSignatureControl2)


            AddHandler NewSignatureControl2.MouseMove, AddressOf imgSignatureBox2_MouseMove

            NewSignatureControl2.BringToFront()

            ' The second clear button, whose Tag points at imgSignatureBox2.
            Dim NewClearSigControl2 As New Button
            NewClearSigControl2.Tag = NewSignatureControl2.Name
            NewClearSigControl2.Name = "cmdClearSignatureBox2"
            NewClearSigControl2.FlatStyle = FlatStyle.Flat
            NewClearSigControl2.Image = My.Resources.delete_cross
            NewClearSigControl2.Visible = False
            NewClearSigControl2.Size = New Size(25, 25)
            Me.pnlDynamicControls.Controls.Add(NewClearSigControl2)
            AddHandler NewClearSigControl2.Click, AddressOf Me.cmdSignature_Click

            ' Read-only mode also locks the score and the count-reset controls, and hides the
            ' manager section when no second signature was saved.
            If cmdSave.Enabled = False Then
                numResetCalcPercentCount.Enabled = False
                cmdSetCalcPercentCounts.Enabled = False
                numQualityScore.Enabled = False
                If QACheck_Packaging.SecondSignature Is Nothing OrElse QACheck_Packaging.SecondSignature.Length <= 1 Then
                    NewClearSigControl2.Visible = False
                    NewSignatureControl2.Visible = False
                    NewSignatureLabel2.Visible = False
                End If
            End If

            ' One pass with the form as sender: no perform box is ticked, but every row's result
            ' and the starting score are worked out.
            dynControl_Change(Me, New System.EventArgs)
        Catch ex As Exception
            ' Rethrown with "LoadData" appended; the Load handler shows and logs it.
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "LoadData"))
        End Try
    End Sub

    ''' <summary>
    ''' While the left button is held, each mouse move paints a 5 by 5 black dot at the pointer into
    ''' the box's bitmap, so a quick stroke leaves gaps between the dots.
    ''' </summary>
    Private Sub imgSignatureBox_MouseMove(sender As Object, e As MouseEventArgs)
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Found by Name anywhere below the form, because the box lives inside
                ' pnlDynamicControls.
                Dim NewSignatureControl As PictureBox = Me.Controls.Find("imgSignatureBox", True)(0)
                Dim Brush As Brush = Brushes.Black
                Dim Pen As Graphics = Graphics.FromImage(NewSignatureControl.Image)
                If NewSignatureControl.Enabled = True Then Pen.FillEllipse(Brush, e.X, e.Y, 5, 5)
                NewSignatureControl.Refresh()
                ' Any drag with the left button counts as a signature, whatever was drawn.
                Sig1Complete = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Detail.imgSignatureBox_MouseMove", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same drawing for the manager signature; it sets Sig2Complete, which cmdSave_Click requires
    ''' while the box is visible.
    ''' </summary>
    Private Sub imgSignatureBox2_MouseMove(sender As Object, e As MouseEventArgs)
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Dim NewSignatureControl As PictureBox = Me.Controls.Find("imgSignatureBox2", True)(0)
                Dim Brush As Brush = Brushes.Black
                Dim Pen As Graphics = Graphics.FromImage(NewSignatureControl.Image)
                If NewSignatureControl.Enabled = True Then Pen.FillEllipse(Brush, e.X, e.Y, 5, 5)
                NewSignatureControl.Refresh()
                Sig2Complete = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Detail.imgSignatureBox2_MouseMove", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a picture from disk into the row named by the disk button; cancelling the file dialog
    ''' clears the picture.
    ''' </summary>
    Private Sub dynControl_LoadImage(sender As Object, e As EventArgs)
        Try

            If sender.GetType Is GetType(Button) Then
                Dim SelectedButton As Button = CType(sender, Button)
                ' The disk button's Name is the row Name, which is the picture dictionary's key.
                Dim SelectedPictureBox As PictureBox = DynamicControls_Images(SelectedButton.Name)

                Using FileOpen As New OpenFileDialog

                FileOpen.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG|All files (*.*)|*.*"
                FileOpen.Multiselect = False
                FileOpen.Title = "Select Image"
                If FileOpen.ShowDialog = DialogResult.OK Then
                    If System.IO.File.Exists(FileOpen.FileName) Then SelectedPictureBox.Image = Image.FromFile(FileOpen.FileName)
                Else
                    SelectedPictureBox.Image = Nothing
                End If
                End Using

                ' Passing the button as sender lets the selective logic tick this row's perform
                ' box.
                dynControl_Change(sender, e)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Detail.dynControl_LoadImage", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Hands the row's picture box to frmCameraCapture, then reruns dynControl_Change with the
    ''' camera button as sender.
    ''' </summary>
    Private Sub dynControl_LoadImageFromCamera(sender As Object, e As EventArgs)
        Try
            If sender.GetType Is GetType(Button) Then
                Dim SelectedButton As Button = DirectCast(sender, Button)

                Dim SelectedPictureBox As PictureBox = DynamicControls_Images(SelectedButton.Name.Replace("_Webcam", String.Empty))
                Using LoadCameraScreen As New frmCameraCapture
                LoadCameraScreen.ShowDialog(SelectedPictureBox)
                End Using
                dynControl_Change(sender, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.dynControl_LoadImage", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the signature box named in the clicked button's Tag (only while that box is enabled)
    ''' and marks that signature as missing again.
    ''' </summary>
    Private Sub cmdSignature_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim NewSignatureControl As PictureBox = Me.Controls.Find(CType(sender, Control).Tag.ToString, True)(0)
            If Not NewSignatureControl.Image Is Nothing Then
                If NewSignatureControl.Enabled = True Then NewSignatureControl.Image = Common_Tasks.Images.ClearImage(NewSignatureControl.Image)
                NewSignatureControl.Refresh()
                If NewSignatureControl.Name = "imgSignatureBox" Then
                    Sig1Complete = False
                ElseIf NewSignatureControl.Name = "imgSignatureBox2" Then
                    Sig2Complete = False
                End If
            End If
        Catch ex As Exception
            ' Unlike the other handlers, this one rethrows instead of showing a message.
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "cmdSignature_Click"))
        End Try
    End Sub

    ''' <summary>
    ''' Copies one answer onto a new packaging detail and saves it.
    ''' </summary>
    Protected Sub SaveQACheckItem(ByVal Detail As QADetailItem)
        Try
            If QACheckType = emQAType.Packaging Then
                Dim QADetail As New QA_Checks_Packaging_Detail
                QADetail.Template = Detail.Attribute
                QADetail.DataType = Detail.DataType
                QADetail.BinaryData = Detail.BinaryData
                QADetail.Comments = Detail.Comments
                QADetail.Header = Detail.Header
                ' A row counts as passed only when its RAG text is "GREEN" in any letter case;
                ' Amber and Red both save as failed.
                QADetail.PassedCheck = (Detail.PassedRAG.ToUpper = "GREEN")
                QADetail.Value = Detail.Value
                QADetail.ComponentValue1 = Detail.ComponentValue1
                QADetail.ComponentValue2 = Detail.ComponentValue2
                QADetail.Save(CurrentUser)
            End If
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | {"SaveQACheckItem"}")
        End Try
    End Sub
    ''' <summary>
    ''' Captures the signatures and, for a new check, creates and saves the header, returning its ID
    ''' for the details.
    ''' </summary>
    Protected Function SaveQACheckHeader() As Guid
        Dim imageData As Byte() = Nothing
        Dim imageData2 As Byte() = Nothing

        Try
            ' The first signature is always captured: DrawToBitmap renders the control as shown,
            ' border included, and the result is saved as JPEG bytes.
            Dim NewSignatureControl As PictureBox = Me.Controls.Find("imgSignatureBox", True)(0)

            If Not NewSignatureControl Is Nothing Then
                ' Reads Image from Picture Box  
                Dim stream As New System.IO.MemoryStream
                Dim bmp As New Bitmap(NewSignatureControl.Width, NewSignatureControl.Height)
                NewSignatureControl.DrawToBitmap(bmp, New Rectangle(0, 0, NewSignatureControl.Width, NewSignatureControl.Height))
                bmp.Save(stream, System.Drawing.Imaging.ImageFormat.Jpeg)
                imageData = stream.ToArray()

            End If

            Dim NewSignatureControl2 As PictureBox = Me.Controls.Find("imgSignatureBox2", True)(0)
            If Not NewSignatureControl2 Is Nothing Then
                ' The manager signature is saved only if someone drew in it.
                If Me.Sig2Complete = True Then
                    Dim stream2 As New System.IO.MemoryStream
                    Dim bmp2 As New Bitmap(NewSignatureControl2.Width, NewSignatureControl2.Height)
                    NewSignatureControl2.DrawToBitmap(bmp2, New Rectangle(0, 0, NewSignatureControl2.Width, NewSignatureControl2.Height))
                    bmp2.Save(stream2, System.Drawing.Imaging.ImageFormat.Jpeg)
                    imageData2 = stream2.ToArray()
                End If


            End If

            If QACheckType = emQAType.Packaging Then
                ' Only a new check gets a header here; for an existing check nothing is written,
                ' and its own ID is returned.
                If Me.QACheck_Packaging Is Nothing Then
                    Me.QACheck_Packaging = New QA_Checks_Packaging()
                    Me.QACheck_Packaging.Packaging = Me.StockItemID
                    Me.QACheck_Packaging.Template = QA_TemplateHeader
                    ' Status is the Guid text held in lblQAEstResult.Tag. If the Tag holds no Guid
                    ' text, New Guid throws and the save stops before the header is written.
                    Me.QACheck_Packaging.Status = New Guid(Me.lblQAEstResult.Tag.ToString)
                    Me.QACheck_Packaging.Signature = imageData
                    Me.QACheck_Packaging.SecondSignature = imageData2
                    ' Relies on cmdSave_Click having set IntMaxComputedCount first.
                    Me.QACheck_Packaging.MaxComputedCount = Me.IntMaxComputedCount
                    Me.QACheck_Packaging.QualityScore = Me.numQualityScore.Value
                    Me.QACheck_Packaging.Save(CurrentUser)
                End If
            End If

        Catch ex As Exception
            Throw New Exception($"{ex.Message} | {"SaveQACheckHeader"}")
        End Try

        ' The ID the details are saved under.
        Return Me.QACheck_Packaging.ID
    End Function

    ''' <summary>
    ''' Saves in a fixed order: signature check, max count, header, details for each control type,
    ''' then the attachment. Each detail needs the header's ID.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Cursor = Windows.Forms.Cursors.WaitCursor
            ' The first signature is always required, the manager's only while its box is visible,
            ' which numQualityScore_ValueChanged ties to a non-Green result. Exit Sub still runs
            ' the Finally that restores the cursor.
            If Not Me.Sig1Complete Or (CType(Me.Controls.Find("imgSignatureBox2", True)(0), PictureBox).Visible And Not Me.Sig2Complete) Then
                MessageBox.Show(My.Resources.Strings.QA_Check_SignatureMissing_Body, My.Resources.Strings.QA_Check_SignatureMissing_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Keeps the largest Count, e.g. counts of 20, 50 and 30 give 50; the value only rises
            ' from its last value. The header saved right after this loop stores it.
            For Each kvPair As KeyValuePair(Of String, strutCalculatedPercentage) In Me.DynamicControls_CalculatedPercentage
                If kvPair.Value.Value2.Value > Me.IntMaxComputedCount Then Me.IntMaxComputedCount = kvPair.Value.Value2.Value
            Next

            'Gather Form level Details.;
            Dim HeaderID = Me.SaveQACheckHeader

            'Gather the Check level details for Booleans.;
            For Each kvPair As KeyValuePair(Of String, CheckBox) In Me.DynamicControls_Checkbox
                ' Rows with an unticked perform box are skipped; with selective answers off there
                ' are no boxes, so every row is saved.
                If Me.DynamicControls_SelectiveChecks.ContainsKey($"chkQASelective{kvPair.Key}") AndAlso Me.DynamicControls_SelectiveChecks($"chkQASelective{kvPair.Key}").Checked = False Then Continue For
                ' Checks if the selected item is to be tested, if so then continued to save the check of data
                ' Populate teh Details.;
                Dim DetailItem As New QADetailItem()
                ' The comments box found by the same row Name holds the comment text and, in its
                ' Tag, the RAG result.
                Dim CommentsControls As Control = Me.DynamicControls_Comments(kvPair.Key)

                DetailItem.Header = HeaderID
                DetailItem.Attribute = New Guid(kvPair.Value.Tag.ToString)
                DetailItem.PassedRAG = CType(CommentsControls, TextBox).Tag.ToString
                ' Stored as "True" or "False", the form that LoadData reads back with CBool.
                DetailItem.Value = CStr(kvPair.Value.Checked)
                DetailItem.Comments = CType(CommentsControls, TextBox).Text.Trim
                DetailItem.DataType = "BOOLEAN"

                Call Me.SaveQACheckItem(DetailItem)
            Next

            'Gather the Check level details for Numeric.;
            For Each kvPair As KeyValuePair(Of String, NumericUpDown) In Me.DynamicControls_NumericUpDown
                If Me.DynamicControls_SelectiveChecks.ContainsKey($"chkQASelective{kvPair.Key}") AndAlso Me.DynamicControls_SelectiveChecks($"chkQASelective{kvPair.Key}").Checked = False Then Continue For
                ' Checks if the selected item is to be tested, if so then continued to save the check of data
                ' Populate teh Details.
                Dim DetailItem As New QADetailItem()
                Dim CommentsControls As Control = Me.DynamicControls_Comments(kvPair.Key)

                DetailItem.Header = HeaderID
                DetailItem.Attribute = New Guid(kvPair.Value.Tag.ToString)
                DetailItem.PassedRAG = CType(CommentsControls, TextBox).Tag.ToString
                ' The decimal value as text; LoadData shows it back only if IsNumeric accepts it.
                DetailItem.Value = CStr(kvPair.Value.Value)
                DetailItem.Comments = CType(CommentsControls, TextBox).Text.Trim
                DetailItem.DataType = "NUMERIC"

                Call Me.SaveQACheckItem(DetailItem)
            Next

            'Gather the Check level details for Images.;
            For Each kvPair As KeyValuePair(Of String, PictureBox) In Me.DynamicControls_Images
                If Me.DynamicControls_SelectiveChecks.ContainsKey($"chkQASelective{kvPair.Key}") AndAlso Me.DynamicControls_SelectiveChecks($"chkQASelective{kvPair.Key}").Checked = False Then Continue For
                ' Checks if the selected item is to be tested, if so then continued to save the check of data
                'Pre save the Image and resize it.;
                Dim NewHeight As Integer = 500, NewWidth As Integer = 500
                Dim DetailItem As New QADetailItem()
                Dim CommentsControls As Control = Me.DynamicControls_Comments(kvPair.Key)
                'Populate teh Details.;
                Dim ImageStream As New System.IO.MemoryStream

                Dim NewSize As System.Drawing.Size

                If Not kvPair.Value.Image Is Nothing Then
                    ' The picture is first written as JPEG and read back, so the resize works on a
                    ' plain bitmap whatever the source.
                    kvPair.Value.Image.Save(ImageStream, System.Drawing.Imaging.ImageFormat.Jpeg)
                    ImageStream.Position = 0
                    Dim img As Image = Image.FromStream(ImageStream)

                    If img.Width > img.Height Then
                        NewSize.Width = NewWidth
                        NewSize.Height = CInt(img.Height / (img.Width / NewWidth))
                    ElseIf img.Width < img.Height Then
                        NewSize.Width = CInt(img.Width / (img.Height / NewHeight))
                        NewSize.Height = NewHeight
                    Else
                        NewSize.Width = NewWidth
                        NewSize.Height = NewHeight
                    End If
                    Dim newImage As New Bitmap(NewSize.Width, NewSize.Height)
                    Dim graphicsHandler As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(newImage)
                    ' Paints a white background under the scaled image.
                    graphicsHandler.Clear(System.Drawing.Color.White)
                    graphicsHandler.DrawImage(img, 0, 0, NewSize.Width, NewSize.Height)
                    ImageStream = New System.IO.MemoryStream
                    newImage.Save(ImageStream, System.Drawing.Imaging.ImageFormat.Jpeg)
                    DetailItem.BinaryData = ImageStream.ToArray()
                End If

                DetailItem.Header = HeaderID
                DetailItem.Attribute = New Guid(kvPair.Value.Tag.ToString)
                DetailItem.PassedRAG = CType(CommentsControls, TextBox).Tag.ToString
                ' Image rows store no text value; a row with no picture saves with no binary data.
                DetailItem.Value = String.Empty
                DetailItem.Comments = CType(CommentsControls, TextBox).Text.Trim
                DetailItem.DataType = "IMAGE"

                Call Me.SaveQACheckItem(DetailItem)
            Next

            'Gather the Check level details for TextBoxes.;
            For Each kvPair As KeyValuePair(Of String, TextBox) In Me.DynamicControls_Textbox
                If Me.DynamicControls_SelectiveChecks.ContainsKey($"chkQASelective{kvPair.Key}") AndAlso Me.DynamicControls_SelectiveChecks($"chkQASelective{kvPair.Key}").Checked = False Then Continue For
                ' Checks if the selected item is to be tested, if so then continued to save the check of data
                ' Populate the Details.;
                Dim DetailItem As New QADetailItem()
                Dim CommentsControls As Control = Me.DynamicControls_Comments(kvPair.Key)

                DetailItem.Header = HeaderID
                DetailItem.Attribute = New Guid(kvPair.Value.Tag.ToString)
                DetailItem.PassedRAG = CType(CommentsControls, TextBox).Tag.ToString
                DetailItem.Value = kvPair.Value.Text.Trim
                DetailItem.Comments = CType(CommentsControls, TextBox).Text.Trim
                ' Both text types share one dictionary, so Multiline tells them apart for
                ' DataType.
                If kvPair.Value.Multiline = True Then
                    DetailItem.DataType = "STRING (MULTI LINE)"
                Else
                    DetailItem.DataType = "STRING (SINGLE LINE)"
                End If


                Call Me.SaveQACheckItem(DetailItem)
            Next

            'Gather the Check level details for Calculated Percentages.;
            For Each kvPair As KeyValuePair(Of String, strutCalculatedPercentage) In Me.DynamicControls_CalculatedPercentage
                If Me.DynamicControls_SelectiveChecks.ContainsKey($"chkQASelective{kvPair.Key}") AndAlso Me.DynamicControls_SelectiveChecks($"chkQASelective{kvPair.Key}").Checked = False Then Continue For
                ' Checks if the selected item is to be tested, if so then continued to save the check of data
                'Populate the Details.;
                Dim DetailItem As New QADetailItem()
                Dim CommentsControls As Control = Me.DynamicControls_Comments(kvPair.Key)

                DetailItem.Header = HeaderID
                DetailItem.Attribute = New Guid(kvPair.Value.Tag.ToString)
                DetailItem.PassedRAG = CType(CommentsControls, TextBox).Tag.ToString
                ' Value is the text currently shown in the Result label; the Fails and Count
                ' numbers go into the two component values.
                DetailItem.Value = kvPair.Value.Result.Text
                DetailItem.ComponentValue1 = CStr(kvPair.Value.Value1.Value)
                DetailItem.ComponentValue2 = CStr(kvPair.Value.Value2.Value)
                DetailItem.Value = kvPair.Value.Result.Text
                DetailItem.Comments = CType(CommentsControls, TextBox).Text.Trim
                DetailItem.DataType = "CALCULATED PERCENTAGE"

                Call Me.SaveQACheckItem(DetailItem)
            Next

            ' The attachment is saved last because it needs the ID of the check saved above.
            SaveAttachment()
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Detail.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Saves the attachment only when one was chosen and changed, linking it to the saved check.
    ''' </summary>
    Private Sub SaveAttachment()
        Try
            If Me.QA_Attachment IsNot Nothing AndAlso Me.QA_Attachment.Edited Then
                Me.QA_Attachment.PackagingCheck = Me.QACheck_Packaging.ID
                Me.QA_Attachment.Save()
            End If
        Catch ex As Exception
            Throw New Exception($"{ex.Message} - ({"SaveAttachment"})", ex)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, copies the reset count into every calculated row's Count box. Each
    ''' changed box raises dynControl_Change with itself as sender, so with selective answers on,
    ''' those rows become performed.
    ''' </summary>
    Private Sub cmdSetCalcPercentCounts_Click(sender As Object, e As EventArgs) Handles cmdSetCalcPercentCounts.Click
        Try
            If MessageBox.Show(My.Resources.Strings.ReplaceAllCalcCounts, My.Resources.Strings.ReplaceAllCalcCounts_Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                For Each kvPair As KeyValuePair(Of String, strutCalculatedPercentage) In Me.DynamicControls_CalculatedPercentage
                    kvPair.Value.Value2.Value = Me.numResetCalcPercentCount.Value
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Detail.cmdSetCalcPercentCounts_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Math.Round rounds halves to even, e.g. 2.25 at one decimal place becomes 2.2.
    ''' </summary>
    Private Sub numberbox_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
        Try
            Dim Control As NumericUpDown = CType(sender, NumericUpDown)
            'Force the rounding to the chosen number of decimal places.
            If Control.Value <> CType(Math.Round(Control.Value, CInt(Control.DecimalPlaces)), Decimal) Then
                Control.Value = CType(Math.Round(Control.Value, CInt(Control.DecimalPlaces)), Decimal)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Detail.numberbox_Validating", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every answer change (and once with the form as sender when loading): ticks the row's
    ''' perform box where answers are selective, then works out each row's Red/Amber/Green result
    ''' into its comments box Tag, and from the rows that are performed and affect the result, the
    ''' quality score. A score a supervisor has unlocked is left as set; a saved check shows its
    ''' stored status.
    ''' </summary>
    Private Sub dynControl_Change(sender As Object, e As EventArgs)
        Try
            ' The perform box is ticked first, so the row just edited already counts in this same
            ' pass.
            If Me.SelectiveQAChecks = True Then SelectiveQAChecksCheckedChanged(sender, e)
            ' Guards calls that arrive before LoadData has built dvData.
            If dvData Is Nothing Then Exit Sub

            Dim Results As New List(Of String)
            For Each row As DataRow In dvData.Table.Rows
                Dim Key As String = row("Name").ToString
                ' Only rows that LoadData gave a comments box are scored.
                If Not DynamicControls_Comments.ContainsKey(Key) Then Continue For
                Dim Limits As String = CStr(DynamicControls_Labels(Key).Tag)
                ' Text, image and unrecognised rows have no rule and stay Green.
                Dim Result As String = QA_RAG_Answer.Green
                If DynamicControls_NumericUpDown.ContainsKey(Key) Then
                    Result = QA_RAG_Answer.NumericResult(DynamicControls_NumericUpDown(Key).Value, Limits)
                ElseIf DynamicControls_Checkbox.ContainsKey(Key) Then
                    Result = QA_RAG_Answer.BooleanResult(DynamicControls_Checkbox(Key).Checked, Limits)
                ElseIf DynamicControls_CalculatedPercentage.ContainsKey(Key) Then
                    Dim Calc As strutCalculatedPercentage = DynamicControls_CalculatedPercentage(Key)
                    ' The Result label is refreshed only here, from Fails and Count.
                    Dim Percent As Decimal = QA_RAG_Answer.Percentage(Calc.Value1.Value, Calc.Value2.Value)
                    Calc.Result.Text = QA_RAG_Answer.PercentageText(Percent)
                    Result = QA_RAG_Answer.NumericResult(Percent, Limits)
                End If
                ' Every row's result is written, performed or not, before the filters below.
                DynamicControls_Comments(Key).Tag = Result

                ' Unperformed rows, and rows whose template says they do not affect the result,
                ' are kept out of the overall score; templates without that column count every
                ' row.
                If DynamicControls_SelectiveChecks.ContainsKey($"chkQASelective{Key}") AndAlso DynamicControls_SelectiveChecks($"chkQASelective{Key}").Checked = False Then Continue For
                If dvData.Table.Columns.Contains("Affects RAG Result") AndAlso Not CBool(row("Affects RAG Result")) Then Continue For
                Results.Add(Result)
            Next

            ' A saved check shows its stored status code and leaves the score alone.
            If cmdSave.Enabled = False Then
                If QACheck_Packaging IsNot Nothing Then QA_RAG_Answer.ShowResult(lblQAEstResult, New Status(QACheck_Packaging.Status).Code)
                Exit Sub
            End If
            ' The score is recomputed only while the score box is locked; once the override
            ' unlocks it, the supervisor's value is kept.
            If numQualityScore.Enabled = False Then numQualityScore.Value = QA_RAG_Answer.QualityScore(QA_RAG_Answer.Overall(Results))
            ' Called directly because setting an unchanged value raises no ValueChanged, yet the
            ' shown result and the manager section must still refresh.
            numQualityScore_ValueChanged(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Detail.dynControl_Change", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the result of the quality score (worked out, or set by a supervisor after the
    ''' override); the manager signs only for a result that is not green.
    ''' </summary>
    Private Sub numQualityScore_ValueChanged(sender As Object, e As EventArgs)
        Try
            ' A saved check keeps its stored status (shown by dynControl_Change).
            If cmdSave.Enabled = False Then Exit Sub
            ' The manager label and box are visible exactly when the result is not Green.
            ' Controls.Find returns an empty array if they are not built yet, and then nothing
            ' changes.
            Dim Result As String = QA_RAG_Answer.ResultOfScore(numQualityScore.Value)
            QA_RAG_Answer.ShowResult(lblQAEstResult, Result)
            For Each Name As String In {"lblSecondSignature2", "imgSignatureBox2"}
                For Each Found As Control In Me.Controls.Find(Name, True)
                    Found.Visible = (Result <> QA_RAG_Answer.Green)
                Next
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Detail.numQualityScore_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Ticking or unticking a perform box reruns the scoring with the box as sender.
    ''' </summary>
    Private Sub chkQASelectiveCheckedChanged(ByVal sender As System.Object, ByVal E As System.EventArgs)
        Try
            Call dynControl_Change(sender, E)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.chkQASelectiveCheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Maps the edited control back to its row's perform box by Name and ticks it.
    ''' </summary>
    Private Sub SelectiveQAChecksCheckedChanged(ByVal Sender As System.Object, ByVal E As System.EventArgs)
        Try
            'When a numeric, textbox, image or calculated check is clicked it will have this event fire off.
            Dim ctrl As New Control
            ctrl = CType(Sender, Control)
            'avoid perform QA check infinite loop.
            If (ctrl.GetType Is GetType(Label)) Or (Sender Is Me) Then Exit Sub
            ' "chkQASelective" is 14 characters long, the length compared here.
            If (ctrl.GetType Is GetType(CheckBox) And ctrl.Name.Length > 15) Then
                If ctrl.Name.Substring(0, 14) = "chkQASelective" Then Exit Sub
            End If
            Dim chkQAToPerform As New CheckBox
            Dim strQAToPerformName As String
            If ctrl.GetType Is GetType(NumericUpDown) Then
                ' For calc boxes, "calcSeal2" loses "calc" and its last digit, giving
                ' "chkQASelectiveSeal".
                If (ctrl.Name.Substring(0, 4) = "calc" And (ctrl.Name.Substring(ctrl.Name.Length - 1, 1) = "1" Or ctrl.Name.Substring(ctrl.Name.Length - 1, 1) = "2")) Then
                    strQAToPerformName = ctrl.Name.Remove(0, 4)
                    strQAToPerformName = strQAToPerformName.Remove(strQAToPerformName.Length - 1, 1)
                    strQAToPerformName = $"chkQASelective{strQAToPerformName}"
                Else
                    strQAToPerformName = $"chkQASelective{ctrl.Name}"
                End If
            ElseIf ctrl.GetType Is GetType(Button) Then
                ' If a button the image only 1 image has 2 control.
                If ctrl.Name.Contains("_Webcam") Then
                    ' Drops the seven characters of "_Webcam".
                    strQAToPerformName = $"chkQASelective{ctrl.Name.Remove(ctrl.Name.Length - 7, 7)}"
                Else
                    strQAToPerformName = $"chkQASelective{ctrl.Name}"
                End If
            Else
                strQAToPerformName = $"chkQASelective{ctrl.Name}"
            End If
            ' A name with no perform box throws KeyNotFoundException, which is shown and logged.
            Me.DynamicControls_SelectiveChecks(strQAToPerformName).Checked = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Detail.SelectiveQAChecksCheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The override works only while the check can still be saved.
    ''' </summary>
    Private Sub cmdQAScoreOverride_Click(sender As Object, e As EventArgs) Handles cmdQAScoreOverride.Click
        Try
            If cmdSave.Enabled = True And cmdSave.Visible = True Then
                Dim Override As New Interfaces.frmQAProductCheckScoreOverride()

                If Me.QACheckType = emQAType.Packaging Then
                    ' A packaging check has no pallet whose history the override is written to.
                    Dim Result = Override.ShowDialog(Me.CurrentUser, Nothing)
                    ' On approval the score box is unlocked, and dynControl_Change stops
                    ' overwriting it.
                    If Result = Windows.Forms.DialogResult.OK Then
                        Me.numQualityScore.Enabled = True
                        Me.numQualityScore.ReadOnly = False
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Detail.cmdQAScoreOverride_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the attachment dialog for the current check (Nothing for an unsaved one) and keeps the
    ''' result for SaveAttachment.
    ''' </summary>
    Private Sub btnAttachment_Click(sender As Object, e As EventArgs) Handles btnAttachment.Click
        Try
            Dim Attachments As New frmQA_Attachment()

            If Attachments.ShowDialog(Me, Me.CurrentUser, Me.QACheck_Packaging) = DialogResult.OK Then
                Me.QA_Attachment = Attachments.getAttachment()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Detail.btnAttachment_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
