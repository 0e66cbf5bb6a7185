' Shows one QA facility check item for entering or reviewing its answers, as a modal dialog.
' ShowDialog stores the user, item, optional answer header and view mode in fields, and shows the
' form. It then returns the header, which cmdSave_Click replaces with a new saved one when none
' was passed in. Load picks the layout from the item's SystemEntry flag: either a map picture the
' user marks with the mouse, or a grid of check details with value, passed and comment columns.
' View mode loads the stored answers read-only and disables saving. The mouse handlers draw, pan
' and zoom the picture through the shared ImageScale and pntMouseLocation fields.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports DalviTra
Imports DalviTra.Enums
Imports DalviTra.Organisations
Imports Common_Tasks
Imports DalviTra.Asset
Imports DalviTra.All_Assets
Imports DalviTra.Reports

Public Class frmQA_Facility_Check_Item_Details
    Protected User As DalviTra.User
    Protected QA_Check_Item As DalviTra.QA_Check_Item
    Protected QA_Facility_Answer_Header As DalviTra.QA_Facility_Answer_Header
    ''' <summary>
    ''' Rows bound to the grid. When fresh rows are loaded for editing, its table gains the answer
    ''' columns in Load, and every grid load adds the Spacer and imgComment columns.
    ''' </summary>
    Protected dvFacilityitemChecks As DataView
    ''' <summary>
    ''' When True, Load shows stored answers and disables cmdSave. That also stops marking the
    ''' picture, because MouseMove checks cmdSave.Enabled.
    ''' </summary>
    Protected ViewMode As Boolean = False

    ''' <summary>
    ''' Zoom factor set by the mouse wheel, starting at 1 and kept strictly between 0.5 and 3.
    ''' MouseMove divides the cursor position by it to find the image pixel to mark.
    ''' </summary>
    Protected ImageScale As Decimal = 1
    ''' <summary>
    ''' Where the right button went down, in picture coordinates. MouseUp resets it to (0,0), which
    ''' MouseMove reads as no pan in progress.
    ''' </summary>
    Protected pntMouseLocation As Point
    ''' <summary>
    ''' Pass Nothing as the header to start a new set of answers. In view mode a header is needed,
    ''' because Load reads its ID and, for image checks, its stored picture.
    ''' </summary>
    Public Function ShowDialog(ByVal User_ As DalviTra.User, ByVal QA_Check_Item_ As DalviTra.QA_Check_Item, ByVal QA_Facility_Answer_Header_ As DalviTra.QA_Facility_Answer_Header, Optional ByVal ViewMode_ As Boolean = False) As DalviTra.QA_Facility_Answer_Header
        QA_Facility_Answer_Header = QA_Facility_Answer_Header_
        User = User_
        QA_Check_Item = QA_Check_Item_
        ViewMode = ViewMode_
        ' Load runs inside this call, so the fields must be set before it; the header is read back
        ' only after the form closes.
        MyBase.ShowDialog()
        Return QA_Facility_Answer_Header
    End Function
    ''' <summary>
    ''' Builds the layout for the chosen mode and loads the rows or the picture. Any failure is
    ''' shown and logged, and the form still opens.
    ''' </summary>
    Private Sub frmQA_Facility_Check_Item_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            lblFacilityCheck.Text = QA_Check_Item.Name

            If Not ViewMode Then
                If QA_Check_Item.SystemEntry Then
                    dgFacilityCheckItemChecks.Visible = False
                    grpImageCheck.Visible = True
                    imgImageCheck.Visible = True
                    pnlImageGuide.Visible = True

                    ' The check type supplies the map picture as bytes, which are decoded through
                    ' a memory stream.
                    Dim imgTemp As Image = Image.FromStream(New System.IO.MemoryStream(New QA_Check_Type(QA_Check_Item.QACheckType).MapCheckFile))

                    Dim ScreenWidth As Integer = Screen.PrimaryScreen.Bounds.Width
                    Dim ScreenHeight As Integer = Screen.PrimaryScreen.Bounds.Height

                    ' Shrinks the map when it would not fit the primary screen, leaving 10 pixels
                    ' of width and 260 of height. Example: on a 1920x1080 screen, a 1000x800
                    ' picture is kept, since 800+260 is 1060, but a 2000x900 one is passed to
                    ' ResizeImage with 1910 and 820.
                    If ScreenWidth < imgTemp.Width + 10 Or ScreenHeight < imgTemp.Height + 260 Then
                        imgTemp = Common_Tasks.Images.ResizeImage(imgTemp, ScreenWidth - 10, ScreenHeight - 260)
                    End If

                    imgImageCheck.Image = imgTemp
                    imgImageCheck.Size = imgTemp.Size
                    ' Stretching lets the wheel handler zoom by resizing only the PictureBox.
                    imgImageCheck.SizeMode = PictureBoxSizeMode.StretchImage
                Else
                    pnlImageGuide.Visible = False
                    'Load the item details to start with 
                    If QA_Facility_Answer_Header Is Nothing Then
GetNew:
                        ' Detail rows of this check item. The answer columns below are added to
                        ' the returned table, so every new answer cell starts as DBNull.
                        dvFacilityitemChecks = New DataView(DalviTra.QA_Check_Item_Detail.List(True, QA_Check_Item.ID))

                        dvFacilityitemChecks.Table.Columns.Add("Value", GetType(String))
                        dvFacilityitemChecks.Table.Columns.Add("Value2", GetType(String))
                        dvFacilityitemChecks.Table.Columns.Add("Value3", GetType(String))
                        dvFacilityitemChecks.Table.Columns.Add("Value4", GetType(String))
                        dvFacilityitemChecks.Table.Columns.Add("Value5", GetType(String))
                        dvFacilityitemChecks.Table.Columns.Add("Value6", GetType(String))
                        ' Passed and the text columns stay DBNull until edited; cmdSave turns them
                        ' into False or empty strings.
                        dvFacilityitemChecks.Table.Columns.Add("Passed", GetType(Boolean))
                        dvFacilityitemChecks.Table.Columns.Add("Comments")
                        ' Being a Guid column, it is hidden by AddFormatColumns along with ID.
                        dvFacilityitemChecks.Table.Columns.Add("CheckDetailID", GetType(Guid))

                    Else
                        'Load the details from the answer detail records. This option is used to 
                        'Open a previously entered Header for review
                        dvFacilityitemChecks = New DataView(DalviTra.QA_Facility_Answer_Detail.List(QA_Facility_Answer_Header.ID, QA_Check_Item.ID))

                        ' A header with no stored answers for this item falls back to fresh detail
                        ' rows, so the user can still answer it.
                        If dvFacilityitemChecks.Count = 0 Then
                            GoTo GetNew
                        End If
                    End If
                End If
            Else
                If QA_Check_Item.SystemEntry Then
                    dgFacilityCheckItemChecks.Visible = False
                    imgImageCheck.Visible = True
                    grpImageCheck.Visible = True

                    Dim CT As New DalviTra.QA_Check_Type(QA_Check_Item.QACheckType)

                    ' Shows the marked picture saved on the header rather than the blank map.
                    imgImageCheck.Image = Image.FromStream(New System.IO.MemoryStream(QA_Facility_Answer_Header.ImageCheckResult))
                    ' The comment comes from the first stored answer row; with no rows this throws
                    ' and is caught below.
                    txtImageComments.Text = DalviTra.QA_Facility_Answer_Detail.List(QA_Facility_Answer_Header.ID, QA_Check_Item.ID).Rows(0).Item("Comments").ToString
                    cmdSave.Enabled = False

                Else
                    ' Stored answer rows, shown read-only.
                    dvFacilityitemChecks = New DataView(DalviTra.QA_Facility_Answer_Detail.List(QA_Facility_Answer_Header.ID, QA_Check_Item.ID))
                    cmdSave.Enabled = False
                    dgFacilityCheckItemChecks.ReadOnly = True
                End If
            End If

            ' The Spacer column and the formatting apply to grid checks only, in every mode.
            If QA_Check_Item.SystemEntry = False Then
                'Add a column to display the cell spacer.

                dvFacilityitemChecks.Table.Columns.Add("Spacer")

                AddFormatColumns()
                ' The handler is added in Load, so it is attached once per form instance.
                AddHandler dgFacilityCheckItemChecks.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_Item_Details.frmQA_Facility_Check_Item_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Binds the grid to dvFacilityitemChecks, which must have the Passed, Value to Value6 and
    ''' Comments columns. If one is missing, the lookup throws and the remaining formatting is
    ''' skipped.
    ''' </summary>
    Sub AddFormatColumns()
        Try
            ' Holds a question icon in each row. Double-clicking it in the grid shows the row's
            ' instructions.
            dvFacilityitemChecks.Table.Columns.Add("imgComment", GetType(System.Drawing.Bitmap))
            ' The grid is bound once the Spacer and imgComment columns are in the table, so it shows them.
            dgFacilityCheckItemChecks.DataSource = dvFacilityitemChecks
            dgFacilityCheckItemChecks.Columns("imgComment").HeaderText = "Instructions"
            ' Every table row gets the icon, including rows that the timed-check pass below hides.
            For Each R As DataRow In dvFacilityitemChecks.Table.Rows
                Dim I As Image = My.Resources.Question
                R.Item("imgComment") = My.Resources.Question
            Next
            ' The icon comes first, then Passed, Value to Value6 and Comments at display positions
            ' 1 to 8.
            dgFacilityCheckItemChecks.Columns("imgComment").DisplayIndex = 0

            If dgFacilityCheckItemChecks.Columns.Contains("Spacer") Then
                ' Spacer fills the leftover width with a blank header.
                dgFacilityCheckItemChecks.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgFacilityCheckItemChecks.Columns("Spacer").HeaderText = String.Empty
            End If

            'Hide the ID column.
            For Each C As DataGridViewColumn In dgFacilityCheckItemChecks.Columns
                ' Hides every Guid column whatever its name. cmdSave and the double-click handler
                ' still read the hidden ID cells.
                If C.ValueType Is GetType(System.Guid) Then
                    C.Visible = False
                End If
            Next
            dgFacilityCheckItemChecks.Columns("Passed").DisplayIndex = 1
            dgFacilityCheckItemChecks.Columns("Value").DisplayIndex = 2
            dgFacilityCheckItemChecks.Columns("Value2").DisplayIndex = 3
            dgFacilityCheckItemChecks.Columns("Value3").DisplayIndex = 4
            dgFacilityCheckItemChecks.Columns("Value4").DisplayIndex = 5
            dgFacilityCheckItemChecks.Columns("Value5").DisplayIndex = 6
            dgFacilityCheckItemChecks.Columns("Value6").DisplayIndex = 7

            dgFacilityCheckItemChecks.Columns("Comments").DisplayIndex = 8
            ' All columns except the answer columns are shaded and read-only, so users can edit
            ' only Passed, Comments and the six values.
            For Each C As DataGridViewColumn In dgFacilityCheckItemChecks.Columns
                If Not (C.Name = "Passed" Or
                    C.Name = "Comments" Or
                    C.Name = "Value" Or
                    C.Name = "Value2" Or
                    C.Name = "Value3" Or
                    C.Name = "Value4" Or
                    C.Name = "Value5" Or
                    C.Name = "Value6") Then

                    C.DefaultCellStyle.BackColor = Color.MistyRose
                    C.ReadOnly = True
                End If
            Next

            ' Each value column takes its header from the check type, and an empty header text
            ' hides that column. For example, a type with only two header texts shows Value and
            ' Value2. Each block builds a new QA_Check_Type from the same ID.
            If CType(dgFacilityCheckItemChecks.DataSource, DataView).Table.Columns.Contains("Value") Then
                Dim CT As New QA_Check_Type(QA_Check_Item.QACheckType)
                dgFacilityCheckItemChecks.Columns("Value").HeaderText = CT.ValueColumnHeaderText

                If CT.ValueColumnHeaderText = String.Empty Then
                    dgFacilityCheckItemChecks.Columns("Value").Visible = False
                End If
            End If
            If CType(dgFacilityCheckItemChecks.DataSource, DataView).Table.Columns.Contains("Value2") Then
                Dim CT As New QA_Check_Type(QA_Check_Item.QACheckType)
                dgFacilityCheckItemChecks.Columns("Value2").HeaderText = CT.Value2ColumnHeaderText

                If CT.Value2ColumnHeaderText = String.Empty Then
                    dgFacilityCheckItemChecks.Columns("Value2").Visible = False
                End If
            End If
            If CType(dgFacilityCheckItemChecks.DataSource, DataView).Table.Columns.Contains("Value3") Then
                Dim CT As New QA_Check_Type(QA_Check_Item.QACheckType)
                dgFacilityCheckItemChecks.Columns("Value3").HeaderText = CT.Value3ColumnHeaderText

                If CT.Value3ColumnHeaderText = String.Empty Then
                    dgFacilityCheckItemChecks.Columns("Value3").Visible = False
                End If
            End If
            If CType(dgFacilityCheckItemChecks.DataSource, DataView).Table.Columns.Contains("Value4") Then
                Dim CT As New QA_Check_Type(QA_Check_Item.QACheckType)
                dgFacilityCheckItemChecks.Columns("Value4").HeaderText = CT.Value4ColumnHeaderText

                If CT.Value4ColumnHeaderText = String.Empty Then
                    dgFacilityCheckItemChecks.Columns("Value4").Visible = False
                End If
            End If
            If CType(dgFacilityCheckItemChecks.DataSource, DataView).Table.Columns.Contains("Value5") Then
                Dim CT As New QA_Check_Type(QA_Check_Item.QACheckType)
                dgFacilityCheckItemChecks.Columns("Value5").HeaderText = CT.Value5ColumnHeaderText

                If CT.Value5ColumnHeaderText = String.Empty Then
                    dgFacilityCheckItemChecks.Columns("Value5").Visible = False
                End If
            End If
            If CType(dgFacilityCheckItemChecks.DataSource, DataView).Table.Columns.Contains("Value6") Then
                Dim CT As New QA_Check_Type(QA_Check_Item.QACheckType)
                dgFacilityCheckItemChecks.Columns("Value6").HeaderText = CT.Value6ColumnHeaderText
                If CT.Value6ColumnHeaderText = String.Empty Then
                    dgFacilityCheckItemChecks.Columns("Value6").Visible = False
                End If
            End If

            If dgFacilityCheckItemChecks.Columns.Contains("Enabled") Then
                dgFacilityCheckItemChecks.Columns("Enabled").Visible = False
            End If
            ' Timed checks are hidden until they are due: Last Check plus Hours Between Checks.
            ' Example: Last Check at 08:00 with 24 hours stays hidden at 15:00 that day, since the
            ' next check at 08:00 the next day is still later than now. cmdSave skips hidden rows.
            If dgFacilityCheckItemChecks.Columns("Last Check") IsNot Nothing AndAlso dgFacilityCheckItemChecks.Columns("Hours Between Checks") IsNot Nothing Then
                For Each r As DataGridViewRow In dgFacilityCheckItemChecks.Rows
                    If r.Cells("Hours Between Checks") IsNot Nothing AndAlso r.Cells("Last Check") IsNot Nothing AndAlso CBool(r.Cells("Use Timed Check").Value) = True And Not IsDBNull(r.Cells("Last Check").Value) Then
                        Dim hrs As Integer = 0
                        hrs = r.Cells("Hours Between Checks").Value
                        Dim NextCheck As Date
                        NextCheck = CType(r.Cells("Last Check").Value, Date).AddHours(hrs)
                        If NextCheck > Now() Then
                            ' Binding is suspended around hiding the row, because a DataGridView
                            ' refuses to hide the row at the currency manager's position while it
                            ' is bound.
                            Dim cm As CurrencyManager = CType(BindingContext(dgFacilityCheckItemChecks.DataSource), CurrencyManager)
                            cm.SuspendBinding()
                            r.Visible = False
                            cm.ResumeBinding()
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_Item_Details.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Checks mandatory comments first, saves the header before any detail so its ID exists, then
    ''' saves the answer details and closes.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            If QA_Check_Item.SystemEntry Then

                ' For an image check, the flag is read as text from the item's first detail row
                ' and compared case-insensitively with TRUE. Whitespace-only comments count as
                ' missing.
                If DalviTra.QA_Check_Item_Detail.List(True, QA_Check_Item.ID).Rows(0).Item("Mandatory Comment").ToString.ToUpper = "TRUE" And txtImageComments.Text.Trim = String.Empty Then
                    MessageBox.Show("You have comments missing for comments that are mandatory", "Data Missing", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Exit Sub
                End If

                ' Renders the PictureBox at its current size, so the zoom level sets the size of
                ' the stored JPEG.
                Dim bm As New Bitmap(imgImageCheck.Width, imgImageCheck.Height)
                imgImageCheck.DrawToBitmap(bm, New Rectangle(0, 0, CType(imgImageCheck.Width, Integer), CType(imgImageCheck.Height, Integer)))
                Dim MSMap As System.IO.MemoryStream = New System.IO.MemoryStream
                bm.Save(MSMap, System.Drawing.Imaging.ImageFormat.Jpeg)
                bm.Dispose()


                ' A new header gets the user, the check type and the picture, and is saved before
                ' the detail that refers to its ID.
                If QA_Facility_Answer_Header Is Nothing Then
                    QA_Facility_Answer_Header = New QA_Facility_Answer_Header()
                    QA_Facility_Answer_Header.EnteredBy = User.ID
                    QA_Facility_Answer_Header.CheckType = QA_Check_Item.QACheckType
                    QA_Facility_Answer_Header.ImageCheckResult = MSMap.ToArray

                    QA_Facility_Answer_Header.Save()
                Else
                    ' An existing header has its picture replaced and is saved again.
                    QA_Facility_Answer_Header.ImageCheckResult = MSMap.ToArray

                    QA_Facility_Answer_Header.Save()

                End If

                ' The single answer is tied to the header and to the first detail row's ID. It is
                ' always stored as passed with empty values.
                Dim FD As New QA_Facility_Answer_Detail(QA_Facility_Answer_Header.ID, New Guid(DalviTra.QA_Check_Item_Detail.List(True, QA_Check_Item.ID).Rows(0).Item("ID").ToString))
                FD.Passed = True
                FD.Comments = txtImageComments.Text
                FD.Value = String.Empty
                FD.Value2 = String.Empty
                FD.Value3 = String.Empty
                FD.Value4 = String.Empty
                FD.Value5 = String.Empty
                FD.Value6 = String.Empty
                FD.LoggedBy = User.ID
                FD.Save()

            Else
                ' Validation covers all visible rows before anything is written, so a missing
                ' mandatory comment leaves no header or detail saved.
                For Each R As DataGridViewRow In dgFacilityCheckItemChecks.Rows
                    If R.Visible = True Then
                        ' A comment that is DBNull or only whitespace counts as missing.
                        If CBool(R.Cells("Mandatory Comment").Value) = True AndAlso (IsDBNull(R.Cells("Comments").Value) Or R.Cells("Comments").Value.ToString.Trim.Length = 0) Then
                            MessageBox.Show("You have comments missing for comments that are mandatory", "Data Missing", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                Next

                ' A header passed in is reused, so answers for this item are saved under it.
                If QA_Facility_Answer_Header Is Nothing Then
                    QA_Facility_Answer_Header = New QA_Facility_Answer_Header()
                    QA_Facility_Answer_Header.EnteredBy = User.ID
                    QA_Facility_Answer_Header.CheckType = QA_Check_Item.QACheckType


                    QA_Facility_Answer_Header.Save()
                End If

                ' Hidden timed rows are neither checked nor saved.
                For Each R As DataGridViewRow In dgFacilityCheckItemChecks.Rows
                    If R.Visible = True Then
                        Dim FD As New QA_Facility_Answer_Detail(QA_Facility_Answer_Header.ID, New Guid(R.Cells("ID").Value.ToString))
                        ' A Passed cell never ticked is still DBNull; it is written back as False,
                        ' so CBool below does not fail.
                        If IsDBNull(R.Cells("Passed").Value) Then
                            R.Cells("Passed").Value = False
                        End If
                        FD.CheckDetail = New Guid(R.Cells("ID").Value.ToString)
                        ' IIf evaluates both branches; it yields an empty string for DBNull cells.
                        FD.Comments = IIf(IsDBNull(R.Cells("Comments").Value), String.Empty, R.Cells("Comments").Value)
                        FD.Value = IIf(IsDBNull(R.Cells("Value").Value), String.Empty, R.Cells("Value").Value)
                        FD.Value2 = IIf(IsDBNull(R.Cells("Value2").Value), String.Empty, R.Cells("Value2").Value)
                        FD.Value3 = IIf(IsDBNull(R.Cells("Value3").Value), String.Empty, R.Cells("Value3").Value)
                        FD.Value4 = IIf(IsDBNull(R.Cells("Value4").Value), String.Empty, R.Cells("Value4").Value)
                        FD.Value5 = IIf(IsDBNull(R.Cells("Value5").Value), String.Empty, R.Cells("Value5").Value)
                        FD.Value6 = IIf(IsDBNull(R.Cells("Value6").Value), String.Empty, R.Cells("Value6").Value)
                        FD.Header = QA_Facility_Answer_Header.ID
                        FD.LoggedBy = User.ID
                        FD.Passed = CBool(R.Cells("Passed").Value)
                        FD.Save()
                    End If

                Next
            End If

            MessageBox.Show("Facility Checks Saved", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Closing raises FormClosed, which disposes the form; ShowDialog then returns the
            ' header field.
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_Item_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Try
            ' Closes without saving, so the header field keeps the value passed to ShowDialog.
            Me.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_Item_Details.cmdCancel_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmQA_Facility_Check_Item_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Left drag marks the picture and right drag pans it. Any error is rethrown with the handler
    ''' name added, not shown and logged like the others.
    ''' </summary>
    Private Sub imgImageCheck_MouseMove(sender As Object, e As MouseEventArgs) Handles imgImageCheck.MouseMove
        Try

            ' No marking in view mode, because Load disables cmdSave there.
            If imgImageCheck.Visible = True And cmdSave.Enabled = True Then
                Select Case e.Button
                    Case Windows.Forms.MouseButtons.Left

                        Dim bgBrush As Brush = Brushes.Red
                        Dim Size As Size = New Size(3, 3)
                        Dim g As Graphics

                        ' The 3x3 red dots are drawn into the image bitmap itself, which is what
                        ' cmdSave later renders.
                        g = Graphics.FromImage(imgImageCheck.Image)
                        Dim ImagePosition As Point
                        ' Maps the cursor to image pixels. Example: at scale 1.5, a cursor at
                        ' (300,150) marks pixel (200,100).
                        ImagePosition = New Point(e.X / ImageScale, e.Y / ImageScale)


                        If Me.imgImageCheck.Enabled Then
                            g.FillEllipse(bgBrush, ImagePosition.X, ImagePosition.Y, Size.Width, Size.Height)
                        End If
                        g.Dispose()

                        imgImageCheck.Refresh()

                    Case Windows.Forms.MouseButtons.Right

                        ' (0,0) means no right-button press has been recorded.
                        If pntMouseLocation = New Point(0, 0) Then Exit Select

                        Dim currentLocation As Point

                        ' Positive when the cursor moved left or up from the press point.
                        currentLocation = New Point((pntMouseLocation.X - e.Location.X), (pntMouseLocation.Y - e.Location.Y))

                        Dim picLocation As Point
                        picLocation.X = (imgImageCheck.Location.X - currentLocation.X)
                        picLocation.Y = (imgImageCheck.Location.Y - currentLocation.Y)

                        Dim actualX As Integer = picLocation.X + imgImageCheck.Width

                        Dim actualY As Integer = picLocation.Y + imgImageCheck.Height

                        Dim newLoc As Point

                        ' A move right is allowed only while the new left edge stays below 10. A
                        ' move left is allowed only while the new right edge stays past the
                        ' panel's edge; otherwise the axis stays put. Example: in a 500-wide
                        ' panel, a 800-wide picture at X=0 dragged left by 20 moves to -20, since
                        ' its right edge is 780, but dragged right by 20 it stays.
                        If (picLocation.X < 10 And currentLocation.X < 0) Then
                            newLoc.X = picLocation.X
                        ElseIf (actualX > pnlImageHolder.Width And currentLocation.X > 0) Then
                            newLoc.X = picLocation.X
                        Else
                            newLoc.X = imgImageCheck.Left
                        End If

                        ' The same limits apply vertically, against the panel height.
                        If (picLocation.Y < 10 And currentLocation.Y < 0) Then
                            newLoc.Y = picLocation.Y
                        ElseIf (actualY > pnlImageHolder.Height And currentLocation.Y > 0) Then
                            newLoc.Y = picLocation.Y
                        Else
                            newLoc.Y = imgImageCheck.Top
                        End If

                        imgImageCheck.Location = newLoc
                End Select
            End If

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "(" & "imgImageCheck_MouseMove" & ")")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the instructions of the double-clicked row's check detail.
    ''' </summary>
    Private Sub dgFacilityCheckItemChecks_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgFacilityCheckItemChecks.CellDoubleClick
        Try
            ' Row index -1 is the header row.
            If e.RowIndex < 0 Then Exit Sub
            ' The column's name stays imgComment even though its header text is Instructions; both
            ' names are matched case-insensitively.
            If dgFacilityCheckItemChecks.Columns(e.ColumnIndex).Name.ToUpper = ("INSTRUCTIONS") Or dgFacilityCheckItemChecks.Columns(e.ColumnIndex).Name.ToUpper = ("imgComment").ToUpper Then
                If dgFacilityCheckItemChecks.Rows.Count > 0 Then
                    Dim ID As New Guid
                    ' The double-click makes its row current. The first row is used only when
                    ' there is no current row.
                    If Not IsNothing(dgFacilityCheckItemChecks.CurrentRow) Then
                        ID = New Guid(dgFacilityCheckItemChecks.CurrentRow.Cells("ID").Value.ToString)
                    Else
                        ID = New Guid(dgFacilityCheckItemChecks.Rows(0).Cells("ID").Value.ToString)
                    End If

                    Dim QA_Check_Item_Detail As New DalviTra.QA_Check_Item_Detail(ID)

                    Dim MngCom As String = ""
                    MngCom = QA_Check_Item_Detail.ManagementComment

                    ' An empty management comment shows a fixed "No instructions found" message
                    ' instead.
                    If Not MngCom = String.Empty Then
                        MessageBox.Show(MngCom, "Instructions for completing check", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("No instructions found", "Instructions for completing check", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_Item_Details.dgFacilityCheckItemChecks_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try
    End Sub
    Private Sub imgImageCheck_MouseDown(sender As Object, e As MouseEventArgs) Handles imgImageCheck.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' Records the pan start point that MouseMove measures from.
                pntMouseLocation = e.Location
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_Item_Details.imgImageCheck_MouseDown", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try
    End Sub

    Private Sub imgImageCheck_MouseUp(sender As Object, e As MouseEventArgs) Handles imgImageCheck.MouseUp
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' Clears the anchor so stray moves do not pan.
                pntMouseLocation = New Point
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_Item_Details.imgImageCheck_MouseUp", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handled on the holder panel. Each wheel step changes the scale by Delta/1000, so a standard
    ''' 120 step adds or removes 0.12.
    ''' </summary>
    Private Sub imgImageCheck_MouseWheel(sender As Object, e As MouseEventArgs) Handles pnlImageHolder.MouseWheel
        Try
            Dim Newscale As Decimal = ImageScale
            Newscale = Newscale + CType((e.Delta / 1000), Decimal)

            ' New scales at or below 0.5, or at or above 3, are ignored and leave the zoom
            ' unchanged.
            If CType(Newscale, Double) > 0.5 Then

                If Newscale < New Decimal(3) Then

                    ImageScale = Newscale

                    ' The box size is the image's own size times the scale; for example, a
                    ' 1000x800 image at 1.12 becomes 1120x896.
                    Dim NewWidth As Integer = CInt(imgImageCheck.Image.Size.Width * ImageScale)
                    Dim NewHeight As Integer = CInt(imgImageCheck.Image.Size.Height * ImageScale)

                    imgImageCheck.Size = New Size(NewWidth, NewHeight)

                    Dim actualX As Integer = imgImageCheck.Location.X + imgImageCheck.Width

                    Dim actualY As Integer = imgImageCheck.Location.Y + imgImageCheck.Height

                    Dim NewLocation As Point
                    ' If the right or bottom edge ends up left of or above 100, that axis snaps
                    ' back to 0, so the picture stays in view.
                    If actualX < 100 Then
                        NewLocation.X = 0
                    Else
                        NewLocation.X = imgImageCheck.Left
                    End If

                    If actualY < 100 Then
                        NewLocation.Y = 0
                    Else
                        NewLocation.Y = imgImageCheck.Top
                    End If
                    imgImageCheck.Location = NewLocation
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_Item_Details.imgImageCheck_MouseWheel", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try
    End Sub
End Class
