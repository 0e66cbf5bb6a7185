' Shows one QA product check as a modal dialog, either to enter a new check for a pallet or
' production order or to view or review a stored check. Each ShowDialog overload records the user,
' pallet, production order, review flag and two settings-driven flags before the form opens.
' LoadData then builds one row of controls per product attribute from a DataView and files each
' control in a dictionary keyed by the attribute name. The change, selective-check, image and
' signature handlers look controls up again through those dictionaries or through their names.
' Whether QACheck is set decides whether rows are editable or filled from stored values and
' locked.
Imports System.ComponentModel
Imports System.IO
Imports Common_Tasks.Images
Imports DalviTra
Imports QA_Checks
Imports Interfaces

Partial Public Class frmQACheckDetail
    Enum StartMode
        [Normal]
        [Maximized]
        [Borderless]
    End Enum


    ''' <summary>
    ''' Set by every ShowDialog overload. It is passed to Log.Exception in each handler's error path
    ''' and to the score-override and attachment dialogs.
    ''' </summary>
    Protected Property CurrentUser As User
    ''' <summary>
    ''' Nothing while a new check is being entered. It is set only by the third ShowDialog overload,
    ''' and LoadData then fills every row from the stored answers and disables or makes read-only
    ''' the inputs.
    ''' </summary>
    Protected Property QACheck As QA_Product_Check
    ''' <summary>
    ''' Set by btnAttachment_Click when the attachment dialog returns OK. SaveAttachment writes it
    ''' only when it reports Edited, after linking it to QACheck.ID.
    ''' </summary>
    Protected QA_Attachment As QA_Check_Attachment
#Region "DynamicVariables"
    ''' <summary>
    ''' Built by LoadData over the attribute list for the product. LoadData adds string columns
    ''' named Value and Binary to the underlying table before iterating its rows.
    ''' </summary>
    Protected Property dvData As DataView
    Protected Property dtAnswers As DataTable
#End Region 'DynamicVariables
    ''' <summary>
    ''' LoadData takes the product from Pallet when it is set and from ProductionOrder otherwise, so
    ''' at least one of the two must be set before LoadData runs.
    ''' </summary>
    Protected Property Pallet As Pallet
    Protected Property ProductionOrder As Production_Order
    ''' <summary>
    ''' Chooses between the finished-goods and raw-material attribute sets passed to
    ''' QA_Product_Attribute.List. It comes from the stored check's FinishedProductCheck, or for a
    ''' new check from the product's Finished and RawMaterial flags.
    ''' </summary>
    Protected Property Despatchable As Boolean
    Protected QAHours As Boolean = False
    ''' <summary>
    ''' Taken from the Review argument. That argument defaults to Nothing, which for a Boolean is
    ''' False, so review mode is off unless a caller asks for it.
    ''' </summary>
    Protected ReviewMode As Boolean
    ''' <summary>
    ''' When True, LoadData uses wider numeric boxes, moves the percentage box captions under the
    ''' boxes, and makes the signature boxes and clear buttons larger.
    ''' </summary>
    Protected TabletMode As Boolean = False
    ''' <summary>
    ''' Turned on when the SelectiveQAResponses setting reads TRUE in any letter case. LoadData then
    ''' adds a "perform check" checkbox beside each attribute for new checks and in review mode.
    ''' </summary>
    Protected Property SelectiveQAChecks As Boolean = False
    ''' <summary>
    ''' Turned on by the DisplaySpecificationWithQAChecks setting. For new checks it makes LoadData
    ''' write the green and amber limits, or the failing boolean value, into the grey specification
    ''' label under each heading.
    ''' </summary>
    Protected Property DisplayCheatSheat As Boolean = False
    ''' <summary>
    ''' Set True by any left-button drag over the first signature box and set back to False by its
    ''' clear button. Sig2Complete follows the same rule for the second box.
    ''' </summary>
    Protected Property Sig1Complete As Boolean = False
    Protected Property Sig2Complete As Boolean = False

#Region "Dynamic Variables"
    ''' <summary>
    ''' Serves as a layout cursor for LoadData. Controls copy its Location and its Width of 350, and
    ''' its Top is advanced after every label, input, image and separator so the next control lands
    ''' below the previous one.
    ''' </summary>
    Protected DynamicControls_Tamplate As New Label
    ''' <summary>
    ''' Holds the Name of each attribute whose Mandatory column is true, in the order the rows were
    ''' read.
    ''' </summary>
    Protected DynamicControls_Mandatory As New List(Of String)
    ''' <summary>
    ''' Holds the single-line and multi-line input boxes, keyed by attribute name like the other
    ''' per-attribute dictionaries. A repeated attribute name makes Dictionary.Add throw, which
    ''' LoadData rethrows.
    ''' </summary>
    Protected DynamicControls_Textbox As New Dictionary(Of String, TextBox)
    ''' <summary>
    ''' Holds the comment boxes, keyed by attribute name. Each comment box's Name is also the
    ''' attribute name, the same as the attribute's input control.
    ''' </summary>
    Protected DynamicControls_Comments As New Dictionary(Of String, TextBox)
    Protected DynamicControls_NumericUpDown As New Dictionary(Of String, NumericUpDown)
    ''' <summary>
    ''' Besides the attribute headings, this holds the "_CheatSheet" and "_Comments" labels and the
    ''' two signature captions.
    ''' </summary>
    Protected DynamicControls_Labels As New Dictionary(Of String, Label)
    Protected DynamicControls_Checkbox As New Dictionary(Of String, CheckBox)
    Protected DynamicControls_Images As New Dictionary(Of String, PictureBox)
    ''' <summary>
    ''' Holds the image-row buttons, keyed by their own names. The "Image from Disk" button carries
    ''' the bare attribute name and the camera button carries the name plus "_Webcam".
    ''' </summary>
    Protected DynamicControls_Buttons As New Dictionary(Of String, Button)
    ''' <summary>
    ''' Groups one calculated-percentage row: Value1 is the fails count, Value2 the total count,
    ''' Result the percentage label, Tag the attribute ID and CheckLevel the attribute's level of
    ''' check. Because it is a Structure, reading it from the dictionary yields a copy, but its
    ''' fields still refer to the live controls.
    ''' </summary>
    Protected Structure strutCalculatedPercentage
        Dim Tag As String
        Dim Value1 As NumericUpDown
        Dim Value2 As NumericUpDown
        Dim Result As Label
        Dim CheckLevel As String
    End Structure
    Protected DynamicControls_CalculatedPercentage As New Dictionary(Of String, strutCalculatedPercentage)
    ''' <summary>
    ''' Holds the selective checkboxes, keyed "chkQASelective" plus the attribute name.
    ''' SelectiveQAChecksCheckedChanged rebuilds that key from the sender's name.
    ''' </summary>
    Protected DynamicControls_SelectiveChecks As New Dictionary(Of String, CheckBox)
#End Region 'Dynamic Variables
    ''' <summary>
    ''' Copied from the owner form in the first and third overloads, or from the caller's arguments
    ''' in the second.
    ''' </summary>
    Protected Property MyFormWindowState As FormWindowState
    Protected Property MyFormBorderStyle As FormBorderStyle

    ''' <summary>
    ''' The handlers are attached here rather than with Handles clauses. The print click goes
    ''' through a lambda so that cmdPrint_Click receives a third argument of False.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmQACheckDetail_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler numQualityScore.ValueChanged, AddressOf numQualityScore_ValueChanged
        AddHandler cmdPrint.Click, Sub(s As Object, ev As EventArgs) cmdPrint_Click(s, ev, False)
    End Sub

    ''' <summary>
    ''' Opens the form for a new check, matching the owner's border style and window state. When
    ''' only a pallet is given, the production order is loaded from the pallet's Production ID if
    ''' that ID is not empty.
    ''' </summary>
    Overloads Function ShowDialog(ByVal Owner As Form, _CurrentUser As User, Optional ByVal _Pallet As Pallet = Nothing, Optional ByVal _ProductionOrder As Production_Order = Nothing, Optional ByVal Review As Boolean = Nothing, Optional ByVal FullScreen As Boolean = Nothing) As System.Windows.Forms.DialogResult

        Me.ReviewMode = Review
        Me.CurrentUser = _CurrentUser

        If Not _ProductionOrder Is Nothing Then Me.ProductionOrder = _ProductionOrder

        If Not _Pallet Is Nothing Then
            Me.Pallet = _Pallet
            ' Pallet was assigned on the line above, so the non-short-circuit And can safely read
            ' Pallet.Production even though ProductionOrder is tested in the same expression.
            If ProductionOrder Is Nothing And Pallet.Production <> Guid.Empty Then Me.ProductionOrder = New Production_Order(Pallet.Production)
        End If

        ' The title text holds a {0} placeholder that becomes "New" here, or the check number in
        ' the third overload.
        lblTitle.Text = String.Format(lblTitle.Text, "New")

        ' Settings.Setting returns text, and upper-casing it makes "true", "True" and "TRUE" all
        ' enable the flag. Any other value leaves the flag at False.
        If Settings.Setting("DisplaySpecificationWithQAChecks", False).ToUpper = "TRUE" Then DisplayCheatSheat = True
        If Settings.Setting("SelectiveQAResponses", False).ToUpper = "TRUE" Then SelectiveQAChecks = True

        Me.Owner = Owner
        MyFormBorderStyle = Owner.FormBorderStyle
        MyFormWindowState = Owner.WindowState
        ' MyBase.ShowDialog is called without an owner argument because Owner was already set
        ' above.
        Return MyBase.ShowDialog()

    End Function
    ''' <summary>
    ''' Does the same as the first overload, but the caller supplies the border style and window
    ''' state directly. No Owner form is set.
    ''' </summary>
    Overloads Function ShowDialog(ByVal _FormBorderStyle As FormBorderStyle, ByVal _WindowState As FormWindowState, ByVal _CurrentUser As User, Optional ByVal _Pallet As Pallet = Nothing, Optional ByVal _ProductionOrder As Production_Order = Nothing, Optional ByVal Review As Boolean = Nothing, Optional ByVal FullScreen As Boolean = Nothing) As System.Windows.Forms.DialogResult

        Me.ReviewMode = Review
        Me.CurrentUser = _CurrentUser

        If Not _ProductionOrder Is Nothing Then Me.ProductionOrder = _ProductionOrder

        If Not _Pallet Is Nothing Then
            Me.Pallet = _Pallet
            If ProductionOrder Is Nothing And Pallet.Production <> Guid.Empty Then Me.ProductionOrder = New Production_Order(Pallet.Production)
        End If
        lblTitle.Text = String.Format(lblTitle.Text, "New")

        If Settings.Setting("DisplaySpecificationWithQAChecks", False).ToUpper = "TRUE" Then DisplayCheatSheat = True
        If Settings.Setting("SelectiveQAResponses", False).ToUpper = "TRUE" Then SelectiveQAChecks = True

        MyFormBorderStyle = _FormBorderStyle
        MyFormWindowState = _WindowState

        Return MyBase.ShowDialog()

    End Function
    ''' <summary>
    ''' Opens a stored check. The production order is always reloaded from the check's
    ''' ProductionOrder ID, and the pallet is loaded only when the check's Pallet ID is not empty.
    ''' </summary>
    Overloads Function ShowDialog(ByVal Owner As Form, ByVal _CurrentUser As User, ByVal CurrentCheck As QA_Product_Check, Optional ByVal Review As Boolean = Nothing, Optional ByVal FullScreen As Boolean = Nothing) As System.Windows.Forms.DialogResult

        Me.ReviewMode = Review
        Me.CurrentUser = _CurrentUser
        Me.QACheck = CurrentCheck

        lblTitle.Text = String.Format(lblTitle.Text, QACheck.Number)
        Me.ProductionOrder = New Production_Order(QACheck.ProductionOrder)
        If QACheck.Pallet <> Guid.Empty Then Me.Pallet = New Pallet(QACheck.Pallet)
        ' Outside review mode the check can only be viewed. Save is hidden, and Cancel takes
        ' Save's place and reads CLOSE.
        If Not ReviewMode Then
            cmdCancel.Location = cmdSave.Location
            cmdCancel.Text = "CLOSE"
            cmdSave.Visible = False
        End If

        If Settings.Setting("DisplaySpecificationWithQAChecks", False).ToUpper = "TRUE" Then DisplayCheatSheat = True
        If Settings.Setting("SelectiveQAResponses", False).ToUpper = "TRUE" Then SelectiveQAChecks = True

        Me.Owner = Owner
        MyFormBorderStyle = Owner.FormBorderStyle
        MyFormWindowState = Owner.WindowState
        Return MyBase.ShowDialog()

    End Function
    ''' <summary>
    ''' Saves the window state to user settings unless the form is borderless. Any failure is
    ''' swallowed so closing is never blocked. The form then disposes itself, so the instance cannot
    ''' be shown again after ShowDialog returns.
    ''' </summary>
    Private Sub frmQACheckDetail_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If Not FormBorderStyle = FormBorderStyle.None Then
                My.Settings.WindowState = WindowState
                My.Settings.Save()
            End If
        Catch ex As Exception

        End Try
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Builds the dynamic panel and sets up the print button and variety controls. It returns False
    ''' after closing the form when the check was already reviewed under SINGLE review mode, when
    ''' the raw-or-finished choice is abandoned, or when the product is neither raw nor finished.
    ''' Any exception is rethrown with the message, a carriage return and "(LoadData)".
    ''' </summary>
    Protected Function LoadData() As Boolean

        Try
            Dim intRowHeight As Integer
            Dim lblTemp As Label
            Dim cbTemp As CheckBox

            ' If both Pallet and ProductionOrder are Nothing, reading Product throws, and the
            ' catch below rethrows that exception.
            Dim ProductID As New Guid
            If Pallet Is Nothing Then
                ProductID = ProductionOrder.Product
            Else
                ProductID = Pallet.Product
            End If

            ' For a stored check, the print button is tagged SAVE in review mode and PRINT
            ' otherwise. The doubled ampersand makes the button show one literal "&".
            If Not QACheck Is Nothing Then
                Despatchable = QACheck.FinishedProductCheck
                If ReviewMode Then
                    Me.cmdPrint.Tag = "SAVE"
                    Me.cmdPrint.Text = "PRINT && SAVE"
                Else
                    Me.cmdPrint.Tag = "PRINT"
                    Me.cmdPrint.Text = "PRINT"
                End If
                ' The review-comment button appears only when the stored comment contains text
                ' other than spaces.
                cmdReviewData.Visible = (Not QACheck.ReviewComment Is Nothing AndAlso QACheck.ReviewComment.Trim <> String.Empty)

                ' When QA_Review_Mode is SINGLE, a check that already carries a review signature
                ' cannot be reviewed again. The user is told, and the form closes.
                If ReviewMode AndAlso Settings.Setting("QA_Review_Mode", False).ToUpper = "SINGLE" AndAlso Not QACheck.ReviewSignature Is Nothing Then
                    MessageBox.Show(My.Resources.Strings.AlreadyReviewed, My.Resources.Strings.QA_Check, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                    Return False
                End If
            Else
                ' A new check is always tagged SAVE. A product flagged both finished and raw needs
                ' the user to choose: FINISHED or RAW sets Despatchable, and any other reply
                ' closes the form.
                Me.cmdPrint.Tag = "SAVE"
                Dim Resp As String
                Dim p As New Product(ProductID)
                If p.Finished And p.RawMaterial Then
                    Resp = frmRawOrFinished.ShowDialog()
                    If Resp.ToUpper = "FINISHED" Then
                        Despatchable = True
                    ElseIf Resp.ToUpper = "RAW" Then
                        Despatchable = False
                    Else
                        Me.Close()
                        Return False
                    End If
                Else
                    If p.Finished Then
                        Despatchable = True
                    ElseIf p.RawMaterial Then
                        Despatchable = False
                    Else
                        MessageBox.Show("This product is not Finished Goods or Raw material", "NOT COMPATIBLE", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Close()
                        Return False
                    End If
                End If


            End If
            ' This 30-pixel step is used between a heading and its input, before the separator and
            ' again after it.
            intRowHeight = 30

            ' The attribute list is chosen by product and by Despatchable, so finished and raw
            ' checks can ask different questions of the same product.
            dvData = New DataView(QA_Product_Attribute.List(False, ProductID, Despatchable))
            dvData.Table.Columns.Add("Value", GetType(String))
            dvData.Table.Columns.Add("Binary", GetType(String))

            ' Every row starts with the cursor at X 15 and Width 350, and the first heading sits
            ' at Y 0.
            DynamicControls_Tamplate.Width = 350
            DynamicControls_Tamplate.Location = New Point(15, 0)

            ' Each attribute row gets a bold heading, an optional selective checkbox, a grey
            ' specification label, a comment box and one input control chosen by the Data Type
            ' column, followed by a separator.
            For Each row As DataRow In dvData.Table.Rows
                Dim AttValue As QA_Product_Check_Attribute = Nothing
                ' For a stored check, the stored answer is loaded per attribute, and attributes
                ' with no stored answer (empty ID) are skipped. For a new check, disabled
                ' attributes are skipped instead.
                If Not Me.QACheck Is Nothing Then
                    AttValue = New QA_Product_Check_Attribute(Me.QACheck, New Guid(row("ID").ToString))
                    If AttValue.ID = Guid.Empty Then
                        Continue For
                    End If
                Else
                    If row("Enabled").ToString.ToUpper = "FALSE" Then
                        Continue For
                    End If
                End If
                '************* LABEL ******************
                lblTemp = New Label
                ' The heading's Name is the attribute name, and that name is the key under which
                ' the row's input control is stored in its dictionary.
                lblTemp.Name = row("Name").ToString
                lblTemp.Left = 10
                lblTemp.Top = DynamicControls_Tamplate.Top
                lblTemp.Text = lblTemp.Name
                lblTemp.Font = New System.Drawing.Font(lblTemp.Font, FontStyle.Bold)
                lblTemp.AutoSize = True
                ' Suffixes are added to the heading text in order. For example, an attribute
                ' "Weight" with level "Batch" that is mandatory reads "Weight | Batch | REQUIRED",
                ' while a level of NONE adds nothing.
                If Not row("Level of Check").ToString.ToUpper = "NONE" Then
                    lblTemp.Text = String.Format("{0} | {1}", lblTemp.Text, row("Level of Check").ToString)
                End If

                If CBool(row("Mandatory")) Then
                    DynamicControls_Mandatory.Add(lblTemp.Name)
                    lblTemp.Text = String.Format("{0} | REQUIRED", lblTemp.Text)
                End If


                DynamicControls_Labels.Add(lblTemp.Name, lblTemp)
                Me.pnlDynamicControls.Controls.Add(lblTemp)

                '************** QA SELECTIVE CHECK **************
                DynamicControls_Tamplate.Top += intRowHeight

                ' The heading sits at the cursor's old Top, and the cursor has just moved down 30,
                ' so the input controls placed from the cursor land one row below their heading.
                cbTemp = New CheckBox
                ' Selective checkboxes exist only for new checks or in review mode. The first Tag
                ' assignment is replaced below, so the Tag ends up holding the attribute name.
                If SelectiveQAChecks And (Me.QACheck Is Nothing Or ReviewMode) Then
                    cbTemp.Tag = row("ID").ToString
                    cbTemp.Name = String.Format("chkQASelective{0}", row("Name").ToString)
                    cbTemp.Location = DynamicControls_Tamplate.Location
                    cbTemp.Width = DynamicControls_Tamplate.Width
                    cbTemp.Height -= 2
                    cbTemp.Top = lblTemp.Top - 3
                    ' The checkbox sits right of the comment column: Left is 10 + 350 + 170 = 530,
                    ' and Top is 3 pixels above the heading.
                    cbTemp.Left = lblTemp.Left + DynamicControls_Tamplate.Width + 170
                    cbTemp.Text = My.Resources.Strings.Perform_QA_Check
                    cbTemp.Tag = row("Name").ToString

                    ' A mandatory attribute's box is ticked and disabled, so that attribute cannot
                    ' be deselected from the check.
                    If CBool(row("Mandatory")) Then
                        cbTemp.Checked = True
                        cbTemp.Enabled = False
                    End If

                    Me.pnlDynamicControls.Controls.Add(cbTemp)
                    DynamicControls_SelectiveChecks.Add(cbTemp.Name, cbTemp)
                    AddHandler cbTemp.CheckedChanged, AddressOf chkQASelectiveCheckedChanged
                End If
                '************** Specification details. ************
                Dim lblSpecification As New Label

                ' This label's Name is built from the heading's display text, including any level
                ' or REQUIRED suffix, not from the bare attribute name. It stays empty unless a
                ' specification text is written into it below.
                lblSpecification.Name = String.Format("{0}_CheatSheet", lblTemp.Text)
                lblSpecification.Location = DynamicControls_Tamplate.Location
                lblSpecification.Left = lblTemp.Left
                lblSpecification.Top = lblTemp.Top + 17
                lblSpecification.AutoSize = True
                lblSpecification.ForeColor = Color.FromArgb(103, 103, 103)

                DynamicControls_Labels.Add(lblSpecification.Name, lblSpecification)
                Me.pnlDynamicControls.Controls.Add(lblSpecification)

                'Comments Label
                Dim lblComments As New Label

                lblComments.Name = String.Format("{0}_Comments", row("Name").ToString)
                lblComments.Location = DynamicControls_Tamplate.Location
                ' The comment column starts at 10 + 350 + 20 = 380, level with the heading.
                lblComments.Left = lblTemp.Left + DynamicControls_Tamplate.Width + 20
                lblComments.Top = lblTemp.Top
                lblComments.Text = "Comments"
                lblComments.AutoSize = True
                DynamicControls_Labels.Add(lblComments.Name, lblComments)
                Me.pnlDynamicControls.Controls.Add(lblComments)

                Dim txtComments As New TextBox

                ' The comment box shares the attribute name as its Name, and its box sits 30
                ' pixels under the "Comments" caption.
                txtComments.Name = row("Name").ToString
                txtComments.Multiline = False
                txtComments.Width = DynamicControls_Tamplate.Width
                txtComments.Top = lblComments.Top + intRowHeight
                txtComments.Left = lblComments.Left
                txtComments.Tag = String.Empty

                ' A stored check shows its saved comment, and the box is read-only.
                If Not Me.QACheck Is Nothing Then
                    txtComments.ReadOnly = True
                    txtComments.Text = AttValue.Comments
                End If

                'Add to the dictionary and the form

                DynamicControls_Comments.Add(txtComments.Name, txtComments)
                Me.pnlDynamicControls.Controls.Add(txtComments)
                txtComments.BringToFront()

                ' With selective checks on, editing a comment ticks the attribute's selective
                ' checkbox, because the handler maps the box's Name to "chkQASelective" plus that
                ' name.
                If Me.SelectiveQAChecks Then AddHandler txtComments.TextChanged, AddressOf SelectiveQAChecksCheckedChanged


                '************** INPUT CONTROL (TEXTBOX) ***************

                If Not row("Data Type") Is Nothing Then

                    ' The numeric row uses the attribute's decimal places and limits. CInt turns
                    ' the minimum and maximum into whole numbers.
                    If row("Data Type").ToString.ToUpper = "NUMERIC".ToUpper Then

                        Dim newDynNumeric As New NumericUpDown

                        newDynNumeric.DecimalPlaces = CInt(row("Decimal Places"))
                        newDynNumeric.Minimum = CInt(row("Min Number"))
                        newDynNumeric.Maximum = CInt(row("Max Number"))
                        newDynNumeric.Tag = (row("ID")).ToString
                        newDynNumeric.Name = row("Name").ToString
                        newDynNumeric.Location = DynamicControls_Tamplate.Location

                        ' In tablet mode the box is widened to 240 pixels; otherwise it keeps its
                        ' default width.
                        If TabletMode Then newDynNumeric.Width = 240

                        ' A stored value is applied only when it parses as a number. A stored
                        ' value outside Minimum and Maximum makes NumericUpDown throw, and
                        ' LoadData rethrows that.
                        If Not Me.QACheck Is Nothing Then
                            newDynNumeric.Enabled = False

                            Dim Temp As String = AttValue.Value
                            If IsNumeric(Temp) Then newDynNumeric.Value = CDec(Temp)

                        Else
                            'Does not have a QA check so may or may not have a cheat sheet.
                            If DisplayCheatSheat Then lblSpecification.Text = String.Format(My.Resources.Strings.CheatSheetNumericValues, Format(row("Amber Min Value"), String.Format("F{0}", row("Decimal Places").ToString)), Format(row("Amber Max Value"), String.Format("F{0}", row("Decimal Places").ToString)), Format(row("Green Min Value"), String.Format("F{0}", row("Decimal Places").ToString)), Format(row("Green Max Value"), String.Format("F{0}", row("Decimal Places").ToString)))
                        End If

                        ' The heading's Tag carries the limits as semicolon-separated KEY=value
                        ' pairs. For example, green 10 to 12 and amber 9 to 13 gives
                        ' "GREEN_MIN=10;GREEN_MAX=12;AMBER_MIN=9;AMBER_MAX=13".
                        lblTemp.Tag = String.Format("GREEN_MIN={0};GREEN_MAX={1};AMBER_MIN={2};AMBER_MAX={3}", row("Green Min Value"), row("Green Max Value"), row("Amber Min Value"), row("Amber Max Value"))
                        DynamicControls_NumericUpDown.Add(lblTemp.Name, newDynNumeric)
                        Me.pnlDynamicControls.Controls.Add(newDynNumeric)
                        ' Value changes feed the shared change logic, and leaving the box rounds
                        ' the value to the box's decimal places.
                        AddHandler newDynNumeric.ValueChanged, AddressOf dynControl_Change
                        AddHandler newDynNumeric.Validating, AddressOf numberbox_Validating
                        newDynNumeric.BringToFront()
                    ElseIf row("Data Type").ToString.ToUpper = "IMAGE" Then
                        Dim PicBoxImages As New PictureBox
                        PicBoxImages.Tag = row("ID").ToString
                        PicBoxImages.Name = row("Name").ToString
                        PicBoxImages.Size = New Size(267, 150)
                        PicBoxImages.SizeMode = PictureBoxSizeMode.Zoom
                        PicBoxImages.Location = DynamicControls_Tamplate.Location
                        PicBoxImages.InitialImage = My.Resources.Search
                        PicBoxImages.BorderStyle = BorderStyle.FixedSingle

                        Dim btnTake_Image As New Button

                        btnTake_Image.Tag = row("ID").ToString
                        btnTake_Image.Name = String.Format("{0}_Webcam", row("Name").ToString)
                        btnTake_Image.Location = DynamicControls_Tamplate.Location
                        btnTake_Image.Left += PicBoxImages.Width + 10
                        btnTake_Image.Top += PicBoxImages.Height - btnTake_Image.Height
                        btnTake_Image.Width = 150
                        btnTake_Image.Text = "Image from Camera"
                        ' Both buttons start as children of the picture box. For a new check,
                        ' adding them to the panel below moves them onto the panel.
                        btnTake_Image.Parent = PicBoxImages

                        Dim btnSelect_Image As New Button

                        btnSelect_Image.Tag = row("ID").ToString
                        btnSelect_Image.Name = row("Name").ToString
                        btnSelect_Image.Location = btnTake_Image.Location
                        btnSelect_Image.Top -= btnTake_Image.Height + 10
                        btnSelect_Image.Width = 150
                        btnSelect_Image.Text = "Image from Disk"
                        btnSelect_Image.Parent = PicBoxImages

                        ' The cursor drops by the full picture height so the row's separator and
                        ' the next row clear the image.
                        DynamicControls_Tamplate.Top += PicBoxImages.Height

                        If Not Me.QACheck Is Nothing Then
                            ' The stored bytes are decoded as an image through a memory stream.
                            If AttValue.BinaryData Is Nothing = False Then
                                PicBoxImages.Image = System.Drawing.Image.FromStream(New IO.MemoryStream(AttValue.BinaryData))
                            End If
                        Else
                            ' Only new checks get working image buttons. The disk button's Name
                            ' equals the attribute name, so dynControl_LoadImage can find this
                            ' picture box directly by the button's name.
                            DynamicControls_Buttons.Add(btnSelect_Image.Name, btnSelect_Image)
                            DynamicControls_Buttons.Add(btnTake_Image.Name, btnTake_Image)
                            Me.pnlDynamicControls.Controls.Add(btnSelect_Image)
                            Me.pnlDynamicControls.Controls.Add(btnTake_Image)

                            btnSelect_Image.BringToFront()
                            btnTake_Image.BringToFront()
                        End If

                        ' The picture box is keyed by the heading name, which is the key both
                        ' image handlers look up.
                        DynamicControls_Images.Add(lblTemp.Name, PicBoxImages)

                        Me.pnlDynamicControls.Controls.Add(PicBoxImages)
                        AddHandler btnSelect_Image.Click, AddressOf dynControl_LoadImage
                        AddHandler btnTake_Image.Click, AddressOf dynControl_LoadImageFromCamera

                        PicBoxImages.BringToFront()

                    ElseIf row("Data Type").ToString.ToUpper = "String (Single LINE)".ToUpper Then
                        'TEXTBOX SINGLE LINE
                        Dim newDynamicInput As New TextBox
                        newDynamicInput.Tag = row("ID").ToString
                        newDynamicInput.Name = row("Name").ToString
                        newDynamicInput.Location = DynamicControls_Tamplate.Location
                        newDynamicInput.Width = DynamicControls_Tamplate.Width


                        ' A stored check shows its saved text and the box is read-only; a new
                        ' check leaves the box empty.
                        If Not Me.QACheck Is Nothing Then
                            newDynamicInput.ReadOnly = True
                            newDynamicInput.Text = AttValue.Value
                        End If

                        DynamicControls_Textbox.Add(lblTemp.Name, newDynamicInput)
                        Me.pnlDynamicControls.Controls.Add(newDynamicInput)
                        AddHandler newDynamicInput.TextChanged, AddressOf dynControl_Change
                        newDynamicInput.BringToFront()
                    ElseIf row("Data Type").ToString.ToUpper = "String (MULTI LINE)".ToUpper Then
                        'TEXTBOX MULTI LINE
                        Dim newDynamicInput As New TextBox
                        newDynamicInput.Tag = row("ID").ToString
                        newDynamicInput.Name = row("Name").ToString
                        newDynamicInput.Location = DynamicControls_Tamplate.Location
                        newDynamicInput.Multiline = True
                        newDynamicInput.Width = DynamicControls_Tamplate.Width
                        ' The multi-line box is 50 pixels tall, and the cursor moves down an extra
                        ' 25 so the separator does not overlap it.
                        newDynamicInput.Height = 50
                        DynamicControls_Tamplate.Top += 25

                        If Not Me.QACheck Is Nothing Then
                            newDynamicInput.ReadOnly = True
                            newDynamicInput.Text = AttValue.Value
                        End If

                        DynamicControls_Textbox.Add(lblTemp.Name, newDynamicInput)
                        Me.pnlDynamicControls.Controls.Add(newDynamicInput)
                        AddHandler newDynamicInput.TextChanged, AddressOf dynControl_Change
                        newDynamicInput.BringToFront()

                    ElseIf row("Data Type").ToString.ToUpper = "Boolean".ToUpper Then
                        'CHECKBOX
                        Dim dynCheck As New CheckBox
                        dynCheck.Tag = row("ID").ToString
                        dynCheck.Name = row("Name").ToString
                        dynCheck.Location = DynamicControls_Tamplate.Location
                        dynCheck.Text = String.Empty
                        ' The heading's Tag records, in upper case, which value fails and whether
                        ' a failure counts as red, as "FAIL_ON=...;FAILTORED=...".
                        lblTemp.Tag = String.Format("FAIL_ON={0};FAILTORED={1}", row("Boolean Fails On").ToString.ToUpper, row("Boolean Fails To Red").ToString.ToUpper)

                        ' A stored check converts its saved value with CBool. When no value was
                        ' saved, the disabled box shows "Not Set" instead of an unticked state.
                        If Not Me.QACheck Is Nothing Then
                            dynCheck.Enabled = False
                            Dim BoolValue As String = AttValue.Value
                            If BoolValue IsNot Nothing Then
                                dynCheck.Checked = CBool(BoolValue)
                            Else
                                dynCheck.Text = "Not Set"
                            End If
                        ElseIf DisplayCheatSheat Then
                            ' The specification label shows the failing value from the row's
                            ' Boolean Fails On column.
                            lblSpecification.Text = String.Format(My.Resources.Strings.CheatSheetBooleanValues, row("Boolean Fails On").ToString)
                        End If

                        DynamicControls_Checkbox.Add(lblTemp.Name, dynCheck)
                        Me.pnlDynamicControls.Controls.Add(dynCheck)
                        AddHandler dynCheck.CheckedChanged, AddressOf dynControl_Change
                        dynCheck.BringToFront()

                    ElseIf row("Data Type").ToString.ToUpper = "CALCULATED PERCENTAGE".ToUpper Then
                        'CALCULATED PERCENTAGE.
                        Dim dynPercentage As New strutCalculatedPercentage

                        ' The percentage row has a fails box and a count box, both whole numbers
                        ' from 0 to 1000, plus a result label that starts at "0%".
                        dynPercentage.Value1 = New NumericUpDown
                        dynPercentage.Value2 = New NumericUpDown
                        dynPercentage.Result = New Label
                        dynPercentage.Tag = row("ID").ToString

                        dynPercentage.Value1.DecimalPlaces = 0
                        dynPercentage.Value1.Minimum = 0
                        dynPercentage.Value1.Maximum = 1000
                        dynPercentage.Value1.Tag = (row("ID")).ToString
                        ' The names follow the pattern "calc" + attribute name + "1" or "2".
                        ' SelectiveQAChecksCheckedChanged strips that prefix and suffix to find
                        ' the attribute's selective checkbox.
                        dynPercentage.Value1.Name = String.Format("calc{0}1", row("Name").ToString)

                        ' Off tablet, the fails box sits at X 15 + 50 = 65 and the count box at
                        ' 115. In tablet mode they sit at 140 and 265.
                        If TabletMode Then
                            dynPercentage.Value1.Width = 100
                            dynPercentage.Value1.Location = New Point(DynamicControls_Tamplate.Location.X + 125, DynamicControls_Tamplate.Location.Y)

                        Else
                            dynPercentage.Value1.Width = 50
                            dynPercentage.Value1.Location = New Point(DynamicControls_Tamplate.Location.X + 50, DynamicControls_Tamplate.Location.Y)

                        End If

                        dynPercentage.Value2.DecimalPlaces = 0
                        dynPercentage.Value2.Minimum = 0
                        dynPercentage.Value2.Maximum = 1000
                        dynPercentage.Value2.Tag = (row("ID")).ToString
                        dynPercentage.Value2.Name = String.Format("calc{0}2", row("Name").ToString)
                        dynPercentage.Value2.Location = New Point(dynPercentage.Value1.Location.X + 50, dynPercentage.Value1.Location.Y)

                        If TabletMode Then
                            dynPercentage.Value2.Width = 100
                            dynPercentage.Value2.Location = New Point(dynPercentage.Value1.Location.X + 125, dynPercentage.Value1.Location.Y)
                        Else
                            dynPercentage.Value2.Width = 50
                            dynPercentage.Value2.Location = New Point(dynPercentage.Value1.Location.X + 50, dynPercentage.Value1.Location.Y)
                        End If

                        dynPercentage.Result.Tag = (row("ID")).ToString
                        dynPercentage.Result.Name = String.Format("calc{0}Result", row("Name").ToString)
                        dynPercentage.Result.Location = DynamicControls_Tamplate.Location
                        dynPercentage.Result.Text = "0%"
                        dynPercentage.Result.AutoSize = True
                        ' CheckLevel is read by loading the attribute again from its ID, not from
                        ' the row.
                        dynPercentage.CheckLevel = New QA_Product_Attribute(New Guid(row("ID").ToString)).LevelOfCheck


                        Dim lblFailsLabel As New Label
                        lblFailsLabel.Name = String.Format("lblFails{0}", dynPercentage.Value1.Tag)
                        lblFailsLabel.Text = "Fails"
                        ' The captions go 25 pixels below the boxes when a specification is shown
                        ' and 15 pixels above otherwise. Tablet mode then replaces both positions
                        ' further down.
                        If DisplayCheatSheat Then
                            lblFailsLabel.Location = New Point(dynPercentage.Value1.Location.X, dynPercentage.Value1.Location.Y + 25)
                        ElseIf DisplayCheatSheat And TabletMode Then
                            lblFailsLabel.Location = New Point(dynPercentage.Value1.Location.X, dynPercentage.Value1.Location.Y + 40)
                        ElseIf TabletMode Then
                            lblFailsLabel.Location = New Point(dynPercentage.Value1.Location.X, dynPercentage.Value1.Location.Y - 15)
                        Else
                            lblFailsLabel.Location = New Point(dynPercentage.Value1.Location.X, dynPercentage.Value1.Location.Y - 15)
                        End If

                        lblFailsLabel.AutoSize = True


                        Dim lblCountLabel As New Label
                        lblCountLabel.Name = String.Format("lblCount{0}", dynPercentage.Value2.Tag)
                        lblCountLabel.Text = "Count"
                        If DisplayCheatSheat Then

                            lblCountLabel.Location = New Point(dynPercentage.Value2.Location.X, dynPercentage.Value2.Location.Y + 25)

                        ElseIf DisplayCheatSheat And TabletMode Then

                            lblCountLabel.Location = New Point(dynPercentage.Value2.Location.X, dynPercentage.Value2.Location.Y + 40)

                        ElseIf TabletMode Then

                            lblCountLabel.Location = New Point(dynPercentage.Value2.Location.X, dynPercentage.Value2.Location.Y - 15)
                        Else
                            lblCountLabel.Location = New Point(dynPercentage.Value2.Location.X, dynPercentage.Value2.Location.Y - 15)
                        End If
                        lblCountLabel.AutoSize = True


                        ' In tablet mode each caption is placed below its box, offset by the box
                        ' height plus the caption's own height.
                        If TabletMode Then
                            lblFailsLabel.Location = New Point(dynPercentage.Value1.Location.X, dynPercentage.Value1.Location.Y + dynPercentage.Value1.Height + lblFailsLabel.Height)
                            lblCountLabel.Location = New Point(dynPercentage.Value2.Location.X, dynPercentage.Value2.Location.Y + dynPercentage.Value2.Height + lblCountLabel.Height)

                        End If


                        ' A stored check loads both counts only where they parse as numbers, and
                        ' both boxes are disabled.
                        If Not Me.QACheck Is Nothing Then
                            dynPercentage.Value1.Enabled = False
                            Dim Temp As String = AttValue.ComponentValue1
                            If IsNumeric(Temp) Then dynPercentage.Value1.Value = CDec(Temp)

                            dynPercentage.Value2.Enabled = False
                            Dim Temp2 As String = AttValue.ComponentValue2
                            If IsNumeric(Temp2) Then dynPercentage.Value2.Value = CDec(Temp2)

                        ElseIf DisplayCheatSheat Then
                            'Does not have a QA Check so may or may not have a cheat sheet.
                            lblSpecification.Text = String.Format(My.Resources.Strings.CheatSheetNumericValues, Format(row("Amber Min Value"), String.Format("F{0}", row("Decimal Places").ToString)), Format(row("Amber Max Value"), String.Format("F{0}", row("Decimal Places").ToString)), Format(row("Green Min Value"), String.Format("F{0}", row("Decimal Places").ToString)), Format(row("Green Max Value"), String.Format("F{0}", row("Decimal Places").ToString)))
                        End If

                        ' The heading's Tag carries the same green and amber KEY=value limits as
                        ' the numeric rows, here applied to the computed percentage.
                        lblTemp.Tag = String.Format("GREEN_MIN={0};GREEN_MAX={1};AMBER_MIN={2};AMBER_MAX={3}", row("Green Min Value"), row("Green Max Value"), row("Amber Min Value"), row("Amber Max Value"))
                        ' The whole row is stored under the heading name.
                        ' cmdSetCalcPercentCounts_Click walks these entries to reset every count
                        ' box.
                        DynamicControls_CalculatedPercentage.Add(lblTemp.Name, dynPercentage)

                        Me.pnlDynamicControls.Controls.Add(lblFailsLabel)
                        Me.pnlDynamicControls.Controls.Add(lblCountLabel)
                        Me.pnlDynamicControls.Controls.Add(dynPercentage.Value1)
                        Me.pnlDynamicControls.Controls.Add(dynPercentage.Value2)
                        Me.pnlDynamicControls.Controls.Add(dynPercentage.Result)
                        AddHandler dynPercentage.Value1.ValueChanged, AddressOf dynControl_Change
                        AddHandler dynPercentage.Value2.ValueChanged, AddressOf dynControl_Change
                        AddHandler dynPercentage.Value1.Validating, AddressOf numberbox_Validating
                        AddHandler dynPercentage.Value2.Validating, AddressOf numberbox_Validating

                        dynPercentage.Value1.BringToFront()
                        dynPercentage.Value2.BringToFront()
                        dynPercentage.Result.BringToFront()

                    End If

                End If
                ' Row spacing traced for a text row whose heading is at T: the input is at T+30,
                ' the separator at T+90, and the next heading at T+110.
                DynamicControls_Tamplate.Top += intRowHeight + 20
                'Add a separator
                Dim Row_Separator As New Label

                Row_Separator.BorderStyle = BorderStyle.FixedSingle
                Row_Separator.Location = New Point(0, DynamicControls_Tamplate.Top)
                ' The separator is a 1-pixel bordered label as wide as the form, anchored left and
                ' right so it stretches when the form is resized.
                Row_Separator.Size = New Size(Me.Width, 1)

                Row_Separator.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                Row_Separator.BringToFront()

                Row_Separator.Top += 10

                Me.pnlDynamicControls.Controls.Add(Row_Separator)

                ' Get ready for the next row of controls.
                DynamicControls_Tamplate.Top += intRowHeight
            Next

            ' A stored check's values were set before any change handler was attached, so this
            ' call evaluates them once.
            If Not Me.QACheck Is Nothing Then dynControl_Change(Me, New EventArgs)

            ' The signature area follows the last attribute row: a caption, a drawable picture box
            ' and a clear button.
            Dim lblSignature As New Label
            lblSignature.Name = "Signature"
            lblSignature.Left = 10
            lblSignature.Top = DynamicControls_Tamplate.Top + 15
            lblSignature.Text = lblSignature.Name
            lblSignature.Font = New System.Drawing.Font(lblSignature.Font, FontStyle.Bold)
            lblSignature.AutoSize = True
            DynamicControls_Labels.Add(lblSignature.Name, lblSignature)
            Me.pnlDynamicControls.Controls.Add(lblSignature)
            DynamicControls_Tamplate.Top += intRowHeight

            Dim imgSignature As New PictureBox
            imgSignature.Tag = "Signature"
            imgSignature.Name = "imgSignatureBox"
            If TabletMode Then
                imgSignature.Size = New Size(300, 150)
            Else
                imgSignature.Size = New Size(200, 100)
            End If

            imgSignature.SizeMode = PictureBoxSizeMode.Zoom
            imgSignature.Location = DynamicControls_Tamplate.Location
            imgSignature.InitialImage = My.Resources.Search
            imgSignature.BorderStyle = BorderStyle.FixedSingle
            ' The box starts with a blank bitmap of its own size. The mouse-move handlers draw
            ' into this bitmap through Graphics.FromImage, which needs an image to draw on.
            imgSignature.Image = New Bitmap(imgSignature.Width, imgSignature.Height)
            DynamicControls_Tamplate.Top += imgSignature.Height

            Dim btnClearSignature As New Button
            ' The clear button's Tag holds the target picture box's name. cmdSignature_Click finds
            ' the box by that name.
            btnClearSignature.Tag = "imgSignatureBox"
            btnClearSignature.Name = "cmdClearSignatureBox"
            btnClearSignature.FlatStyle = FlatStyle.Flat
            btnClearSignature.Image = My.Resources.delete_cross
            btnClearSignature.Location = DynamicControls_Tamplate.Location
            btnClearSignature.Left = imgSignature.Left + imgSignature.Width + 10
            If TabletMode Then
                btnClearSignature.Size = New Size(40, 40)
            Else
                btnClearSignature.Size = New Size(25, 25)
            End If
            ' The clear button is aligned with the bottom edge of the signature box, 10 pixels to
            ' its right.
            btnClearSignature.Top = imgSignature.Top + imgSignature.Height - btnClearSignature.Height
            Me.pnlDynamicControls.Controls.Add(btnClearSignature)
            AddHandler btnClearSignature.Click, AddressOf cmdSignature_Click

            DynamicControls_Tamplate.Top += intRowHeight

            ' A stored check shows its saved signature, and the box is disabled so the mouse-move
            ' handler draws nothing into it.
            If Not QACheck Is Nothing Then
                If Not QACheck.Signature Is Nothing Then imgSignature.Image = System.Drawing.Image.FromStream(New IO.MemoryStream(QACheck.Signature))
                imgSignature.Enabled = False
            End If
            Me.pnlDynamicControls.Controls.Add(imgSignature)
            AddHandler imgSignature.MouseMove, AddressOf imgSignatureBox_MouseMove

            imgSignature.BringToFront()


            ' The second caption and box take a manager's signature for failures and are laid out
            ' the same way as the first.
            Dim lblSignature2 As New Label
            lblSignature2.Name = "lblSecondSignature2"
            lblSignature2.Left = 10
            lblSignature2.Top = DynamicControls_Tamplate.Top + 15
            lblSignature2.Text = "Manager signature For failures"
            lblSignature2.Font = New System.Drawing.Font(lblSignature2.Font, FontStyle.Bold)
            lblSignature2.AutoSize = True
            DynamicControls_Labels.Add(lblSignature2.Name, lblSignature2)
            Me.pnlDynamicControls.Controls.Add(lblSignature2)
            DynamicControls_Tamplate.Top += intRowHeight

            Dim imgSignature2 As New PictureBox
            imgSignature2.Tag = "Signature"
            imgSignature2.Name = "imgSignatureBox2"
            If TabletMode Then
                imgSignature2.Size = New Size(300, 150)
            Else
                imgSignature2.Size = New Size(200, 100)
            End If

            imgSignature2.SizeMode = PictureBoxSizeMode.Zoom
            imgSignature2.Location = DynamicControls_Tamplate.Location
            imgSignature2.InitialImage = My.Resources.Search
            imgSignature2.BorderStyle = BorderStyle.FixedSingle
            imgSignature2.Image = New Bitmap(imgSignature2.Width, imgSignature2.Height)

            DynamicControls_Tamplate.Top += imgSignature2.Height
            Me.pnlDynamicControls.Controls.Add(imgSignature2)

            Dim btnClearSignature2 As New Button
            btnClearSignature2.Tag = "imgSignatureBox2"
            btnClearSignature2.Name = "cmdClearSignatureBox2"
            btnClearSignature2.FlatStyle = FlatStyle.Flat
            btnClearSignature2.Image = My.Resources.delete_cross
            ' This clear button starts hidden and gets no Location here.
            btnClearSignature2.Visible = False
            If TabletMode Then
                btnClearSignature2.Size = New Size(40, 40)
            Else
                btnClearSignature2.Size = New Size(25, 25)
            End If
            Me.pnlDynamicControls.Controls.Add(btnClearSignature2)
            AddHandler btnClearSignature2.Click, AddressOf cmdSignature_Click


            ' A stored check loads any saved second signature, and the box is disabled either way.
            If Not QACheck Is Nothing Then
                If Not QACheck.SecondSignature Is Nothing Then
                    Dim Data() As Byte = Nothing
                    Data = QACheck.SecondSignature

                    imgSignature2.Image = System.Drawing.Image.FromStream(New IO.MemoryStream(Data))
                End If

                imgSignature2.Enabled = False
            End If

            AddHandler imgSignature2.MouseMove, AddressOf imgSignatureBox2_MouseMove

            imgSignature2.BringToFront()

            ' The change logic runs once after every row and both signature boxes exist, with the
            ' title label as sender.
            dynControl_Change(Me.lblTitle, New EventArgs)

            'Quality Check Criteria.
            If Not QACheck Is Nothing Then
                ' A stored check locks the quality criteria and shows its saved counts, score,
                ' foreign-matter and eating-quality flags. The variety appears as read-only text
                ' in place of the combo box.
                numReAssessDays.Enabled = False
                numResetCalcPercentCount1.Enabled = False
                numResetCalcPercentCount2.Enabled = False
                numResetCalcPercentCount3.Enabled = False
                numResetCalcPercentCount4.Enabled = False
                cmdSetCalcPercentCounts.Enabled = False
                numQualityScore.Enabled = False

                numResetCalcPercentCount1.Value = QACheck.ComputedCount1
                numResetCalcPercentCount2.Value = QACheck.ComputedCount2
                numResetCalcPercentCount3.Value = QACheck.ComputedCount3
                numResetCalcPercentCount4.Value = QACheck.ComputedCount4
                ' A stored score of 0 is shown as 1, and any other score is shown as it is. For
                ' example, 0 becomes 1 and 4 stays 4.
                numQualityScore.Value = CType(IIf(QACheck.QualityScore = 0, 1, QACheck.QualityScore), Short)

                chkSoil.Checked = QACheck.ForeignMatter_Soil
                chkStraw.Checked = QACheck.ForeignMatter_Straw
                chkLeaf.Checked = QACheck.ForeignMatter_Leaf
                chkInsects.Checked = QACheck.ForeignMatter_Insects
                ChkOther.Checked = QACheck.ForeignMatter_Other
                chkSweet.Checked = QACheck.EatingQuality_Sweet
                chkBland.Checked = QACheck.EatingQuality_Bland
                chkWatery.Checked = QACheck.EatingQuality_Watery
                chkTainted.Checked = QACheck.EatingQuality_Tainted
                chkAcidic.Checked = QACheck.EatingQuality_Acidic
                grpEatingQuality.Enabled = False
                grpForeignMatter.Enabled = False
                grpVariety.Enabled = False
                txtVariety.Visible = True
                txtVariety.Text = QACheck.Variety
                cboVariety.Visible = False
            End If

            ' Review mode unlocks only the quality score among these criteria.
            If ReviewMode Then
                numQualityScore.Enabled = True
            End If

            Return True
        Catch ex As Exception
            ' The rethrown exception keeps only the message text, followed by a carriage return
            ' and the method name in brackets.
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "LoadData"))
        End Try
    End Function
    ''' <summary>
    ''' The sender's Tag names the signature box, and Controls.Find searches nested controls as
    ''' well. If no control has that name, indexing the result throws, and the exception is
    ''' rethrown.
    ''' </summary>
    Private Sub cmdSignature_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try

            Dim PictureBox As PictureBox = CType(Me.Controls.Find(CType(sender, Control).Tag.ToString, True)(0), PictureBox)

            If PictureBox.Image Is Nothing Then Exit Sub

            ' Only an enabled box is cleared, but the matching Complete flag is reset either way.
            If PictureBox.Enabled Then
                PictureBox.Image = ClearImage(PictureBox.Image)
            End If
            PictureBox.Refresh()
            If PictureBox.Name = "imgSignatureBox" Then
                Sig1Complete = False
            ElseIf PictureBox.Name = "imgSignatureBox2" Then
                Sig2Complete = False
            End If


        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "cmdSignature_Click"))
        End Try
    End Sub
    ''' <summary>
    ''' While the left button is held, each mouse-move event stamps one 5 by 5 dot at the pointer. A
    ''' signature is therefore a trail of dots sampled at event rate.
    ''' </summary>
    Private Sub imgSignatureBox2_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Dim FormPicture As PictureBox = CType(Me.Controls.Find("imgSignatureBox2", True)(0), PictureBox)
                Dim MyBrush As System.Drawing.Brush = System.Drawing.Brushes.Black
                Dim FormGraphics As System.Drawing.Graphics

                FormGraphics = System.Drawing.Graphics.FromImage(DirectCast(FormPicture.Image, Image))

                If FormPicture.Enabled Then
                    FormGraphics.FillEllipse(MyBrush, e.X, e.Y, 5, 5)
                End If
                ' The flag is set on any left-button move over the box. The Graphics object is
                ' disposed after each dot, and Refresh repaints the box.
                Sig2Complete = True
                FormGraphics.Dispose()
                FormPicture.Refresh()
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "imgSignatureBox2_MouseMove"))
        End Try
    End Sub
    ''' <summary>
    ''' This handler does the same for the first signature box, and also gives that box focus before
    ''' drawing.
    ''' </summary>
    Private Sub imgSignatureBox_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Dim FormPicture As PictureBox = CType(Me.Controls.Find("imgSignatureBox", True)(0), PictureBox)
                FormPicture.Focus()
                Dim MyBrush As System.Drawing.Brush = System.Drawing.Brushes.Black
                Dim FormGraphics As System.Drawing.Graphics

                FormGraphics = System.Drawing.Graphics.FromImage(DirectCast(FormPicture.Image, Image))

                If FormPicture.Enabled Then
                    FormGraphics.FillEllipse(MyBrush, e.X, e.Y, 5, 5)
                End If

                Sig1Complete = True
                FormGraphics.Dispose()
                FormPicture.Refresh()
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "imgSignatureBox_MouseMove"))
        End Try
    End Sub
    ''' <summary>
    ''' The disk button's Name equals the attribute name, so the name finds the matching picture
    ''' box. Cancelling the file dialog clears the image rather than keeping the old one.
    ''' </summary>
    Private Sub dynControl_LoadImage(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If sender.GetType Is GetType(Button) Then
                Dim FormButton As Button = CType(sender, Button)
                Dim PictureBox As PictureBox = DynamicControls_Images(FormButton.Name)

                Dim ofdImage As OpenFileDialog = New OpenFileDialog

                ofdImage.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG|All files (*.*)|*.*"
                ofdImage.Multiselect = False
                ofdImage.Title = "Select Image"
                Dim oldImage As Image = PictureBox.Image
                If ofdImage.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Image.FromFile keeps the file open for as long as the image exists.
                    If File.Exists(ofdImage.FileName) Then PictureBox.Image = System.Drawing.Image.FromFile(ofdImage.FileName)
                Else
                    PictureBox.Image = Nothing
                End If
                ' The previous image is disposed whenever it has been replaced or cleared, which
                ' frees its GDI+ resources.
                If oldImage IsNot Nothing AndAlso oldImage IsNot PictureBox.Image Then oldImage.Dispose()

                dynControl_Change(sender, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.dynControl_LoadImage", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The camera button's Name has "_Webcam" removed to find the picture box. The capture form
    ''' receives that box, and the change logic then runs with the box as sender.
    ''' </summary>
    Private Sub dynControl_LoadImageFromCamera(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If sender.GetType Is GetType(Button) Then
                Dim FormButton As Button = CType(sender, Button)
                Dim PictureBox As PictureBox = DynamicControls_Images(FormButton.Name.Replace("_Webcam", String.Empty))

                Dim frmCamera As New Common_Tasks.frmCameraCapture
                frmCamera.ShowDialog(PictureBox)

                dynControl_Change(PictureBox, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.dynControl_LoadImage", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the attachment only when one was chosen and has been edited. QACheck must be set by
    ''' then, because its ID links the attachment; failures are rethrown with the original as the
    ''' inner exception.
    ''' </summary>
    Private Sub SaveAttachment()
        Try
            If Not Me.QA_Attachment Is Nothing AndAlso QA_Attachment.Edited Then
                QA_Attachment.ProductCheck = Me.QACheck.ID
                QA_Attachment.Save()
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0} - ({1})", ex.Message, "SaveAttachment"), ex)
        End Try
    End Sub
    ''' <summary>
    ''' After confirmation, every calculated-percentage count box is set to the sum of the four
    ''' reset counts. For example, 10 + 20 + 30 + 40 sets each count box to 100.
    ''' </summary>
    Private Sub cmdSetCalcPercentCounts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSetCalcPercentCounts.Click
        Try

            If MessageBox.Show("This will replace ALL counts with this value, are you sure?", "Replace ALL", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Each loop value is a copy of the Structure, but Value2 refers to the live
                ' control, so the assignment changes what is on screen. A sum above 1000 exceeds
                ' the box's maximum, and the error is shown.
                For Each Percent As strutCalculatedPercentage In DynamicControls_CalculatedPercentage.Values
                    Percent.Value2.Value = CType(numResetCalcPercentCount1.Value + numResetCalcPercentCount2.Value + numResetCalcPercentCount3.Value + numResetCalcPercentCount4.Value, Decimal)
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.cmdSetCalcPercentCounts_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Rounds a numeric box to its own decimal places when focus leaves it. Decimal Math.Round
    ''' rounds halves to even, so with one decimal 2.37 becomes 2.4 and 2.25 becomes 2.2.
    ''' </summary>
    Private Sub numberbox_Validating(ByVal sender As Object, ByVal e As CancelEventArgs)
        Try
            Dim Field As NumericUpDown = CType(sender, NumericUpDown)
            If Field.Value <> Math.Round(Field.Value, Convert.ToInt32(Field.DecimalPlaces)) Then
                Field.Value = Math.Round(Field.Value, Convert.ToInt32(Field.DecimalPlaces))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.numberbox_Validating", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Any of the four reset counts changing rewrites the total label with their sum.
    ''' </summary>
    Private Sub numResetCalcPercentCount1_ValueChanged(sender As Object, e As EventArgs) Handles numResetCalcPercentCount1.ValueChanged, numResetCalcPercentCount2.ValueChanged, numResetCalcPercentCount3.ValueChanged, numResetCalcPercentCount4.ValueChanged
        Try
            lblTotalCount.Text = String.Format(My.Resources.Strings.TotalCount, CType(numResetCalcPercentCount1.Value + numResetCalcPercentCount2.Value + numResetCalcPercentCount3.Value + numResetCalcPercentCount4.Value, Decimal))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.numResetCalcPercentCount1_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Ticking or unticking a selective checkbox re-runs the shared change logic.
    ''' </summary>
    Private Sub chkQASelectiveCheckedChanged(sender As Object, E As EventArgs)
        Try
            dynControl_Change(sender, E)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.chkQASelectiveCheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Finds the selective checkbox for the control that changed and ticks it. Labels are ignored.
    ''' A percentage box such as "calcWeight2" loses "calc" and its last character to give
    ''' "chkQASelectiveWeight"; any other control uses "chkQASelective" plus its Name.
    ''' </summary>
    Private Sub SelectiveQAChecksCheckedChanged(Sender As Object, E As EventArgs)
        Try

            Dim FormControl As New Control

            FormControl = CType(Sender, Control)

            Dim LabelName As String

            If FormControl.GetType = GetType(Label) Then Exit Sub

            If FormControl.GetType = GetType(NumericUpDown) Then

                If FormControl.Name.Substring(0, 4) = "calc" And ((FormControl.Name.Substring(FormControl.Name.Length - 1, 1) = "1" Or FormControl.Name.Substring(FormControl.Name.Length - 1, 1) = "2")) Then
                    'Box is part of a percentage controls. ("calc" + ControlName + "1" Or "2")
                    LabelName = FormControl.Name.Remove(0, 4)
                    LabelName = LabelName.Remove(LabelName.Length - 1, 1)
                    LabelName = String.Format("chkQASelective{0}", LabelName)
                Else
                    LabelName = String.Format("chkQASelective{0}", FormControl.Name)
                End If


            Else
                LabelName = String.Format("chkQASelective{0}", FormControl.Name)
            End If


            ' A name with no selective checkbox makes the dictionary lookup throw, and the catch
            ' shows and logs the error.
            DynamicControls_SelectiveChecks(LabelName).Checked = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.SelectiveQAChecksCheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The override is offered only while Save is both enabled and visible. A confirmed override
    ''' unlocks the quality score.
    ''' </summary>
    Private Sub cmdQAScoreOverride_Click(sender As Object, e As EventArgs) Handles cmdQAScoreOverride.Click
        Try
            If cmdSave.Enabled And cmdSave.Visible Then
                Dim QaOverride As New frmQAProductCheckScoreOverride
                If QaOverride.ShowDialog(Me.CurrentUser, Me.Pallet) = Windows.Forms.DialogResult.OK Then numQualityScore.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.cmdQAScoreOverride_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the review form for the stored check. The button is visible only when a review comment
    ''' exists.
    ''' </summary>
    Private Sub cmdReviewData_Click(sender As Object, e As EventArgs) Handles cmdReviewData.Click
        Try
            Dim reviewform As New frmReviewModeType2
            reviewform.ShowDialog(QACheck)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.cmdReviewData_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Switches the variety entry between the text box and the combo box, but only while the combo
    ''' box is enabled; otherwise an error message is shown.
    ''' </summary>
    Private Sub cmdMultipleVarieties_Click(sender As Object, e As EventArgs) Handles cmdMultipleVarieties.Click
        Try
            If cboVariety.Enabled Then
                If txtVariety.Visible Then
                    txtVariety.Visible = False

                    cboVariety.Visible = True
                Else
                    txtVariety.Visible = True
                    cboVariety.Visible = True
                End If
            Else
                MessageBox.Show(My.Resources.Strings.Cannot_Override_Variety_Body, My.Resources.Strings._Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.cmdMultipleVarieties_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the print-to-printer choice in user settings and saves it at once, so it carries over
    ''' to later sessions.
    ''' </summary>
    Private Sub chkPrintToPrinter_CheckedChanged(sender As Object, e As EventArgs)
        Try
            My.Settings.QChecksPrintToPrinter = chkPrintToPrinter.Checked
            My.Settings.Save()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.chkPrintToPrinter_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Passes the current check to the attachment dialog, which is Nothing for a new check. On OK
    ''' the returned attachment is kept for SaveAttachment.
    ''' </summary>
    Private Sub btnAttachment_Click(sender As Object, e As EventArgs) Handles btnAttachment.Click
        Try
            Dim frmAttachment As New frmQA_Attachment
            If frmAttachment.ShowDialog(Me, CurrentUser, Me.QACheck) = Windows.Forms.DialogResult.OK Then
                QA_Attachment = frmAttachment.getAttachment
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.btnAttachment_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
