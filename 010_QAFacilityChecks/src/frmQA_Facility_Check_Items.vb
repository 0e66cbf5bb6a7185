' A modal form lists the check items under one QA check item detail in a grid, with a button
' column that opens a details dialog for each item, either to answer it or, in view mode, to see
' its answers. The answer header moves in and out of that dialog and replaces the form's field
' each time, so later steps work on whatever header the dialog last returned. Two picture boxes
' take freehand signatures, which are saved as JPEG bytes into the header when printing or
' closing. Printing and closing both ask CheckHeaderPassed whether every answer passed; on a
' failure they require the supervisor signature and can send a failure email with the report
' attached.
Imports Common_Tasks
Imports CrystalDecisions.CrystalReports.Engine
Imports DalviTra
Imports DalviTra.WELTERA_Functions


Public Class frmQA_Facility_Check_Items

    ''' <summary>
    ''' Passed on to the details dialog; errors are mostly logged against
    ''' frmQA_Facility_Checks.CurrentUser instead.
    ''' </summary>
    Protected User As DalviTra.User
    ''' <summary>
    ''' Its ID selects which check items fill the grid, and cmdCancel_Click compares it with the
    ''' factory start check setting.
    ''' </summary>
    Protected QA_Check_Item_Detail As DalviTra.QA_Check_Item_Detail
    ''' <summary>
    ''' Stays Nothing until a caller or the details dialog supplies one; load, print and close all
    ''' branch on whether it is set.
    ''' </summary>
    Public QA_Facility_Answer_Header As DalviTra.QA_Facility_Answer_Header
    ''' <summary>
    ''' Grid data source; the search sets RowFilter on this view, which also limits the rows
    ''' CheckHeaderPassed walks.
    ''' </summary>
    Protected dvFacilityitems As DataView
    ''' <summary>
    ''' Chooses the button column's label and name, and stops printing from forcing an email.
    ''' </summary>
    Protected ViewMode As Boolean = False
    ''' <summary>
    ''' Set by drawing in the first box or by loading an existing header; print and close refuse to
    ''' go on while it is False.
    ''' </summary>
    Protected booSignatureComplete As Boolean = False
    ''' <summary>
    ''' Same role for the supervisor box, which is only needed once the check has failed.
    ''' </summary>
    Protected booSupervisorSignatureComplete As Boolean = False
    ''' <summary>
    ''' Starts True, so SendFaliureEmail does nothing until a missing supervisor signature sets it
    ''' False; it goes back to True after the email attempt.
    ''' </summary>
    Protected booEmailSent As Boolean = True

    ''' <summary>
    ''' Opens the form to answer checks: ViewMode stays False and the header keeps its current
    ''' value.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal QA_Check_Item_Detail_ As DalviTra.QA_Check_Item_Detail) As DialogResult

        QA_Check_Item_Detail = QA_Check_Item_Detail_
        User = User_

        Return MyBase.ShowDialog()


    End Function
    ''' <summary>
    ''' Opens the form on an existing header, in view mode or not as the caller chooses.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal QA_Check_Item_Detail_ As DalviTra.QA_Check_Item_Detail, ViewMode_ As Boolean, ByVal QA_Facility_Answer_Header_ As DalviTra.QA_Facility_Answer_Header) As DialogResult

        QA_Check_Item_Detail = QA_Check_Item_Detail_
        User = User_
        ViewMode = ViewMode_
        QA_Facility_Answer_Header = QA_Facility_Answer_Header_

        Return MyBase.ShowDialog()


    End Function


    ''' <summary>
    ''' Builds the grid, adds the button column, formats it and then prepares the signature boxes,
    ''' in that order.
    ''' </summary>
    Private Sub frmQA_Facility_Check_Items_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            'Get all Tables
            dvFacilityitems = New DataView(DalviTra.QA_Check_Item.List(True, QA_Check_Item_Detail.ID))

            ' The column is added to the table before binding so the grid shows it. It must exist
            ' before AddFormatColumns, which looks it up by the name "Spacer".
            dvFacilityitems.Table.Columns.Add("Spacer")

            'Set Data sources for Data grids
            dgFacilityCheckItems.DataSource = dvFacilityitems

            'Create a 'do check'/'view checks' button
            Dim CheckButtonColumn As New DataGridViewButtonColumn

            ' CellContentClick compares the upper-cased column name with "VIEW CHECKS" or "CHECK",
            ' so the names set here must stay in step with those tests.
            With CheckButtonColumn
                .Name = "Check"
                .HeaderText = String.Empty
                ' Every button cell shows the column's Text rather than a value from the data.
                .UseColumnTextForButtonValue = True
                .DataPropertyName = "Check"

                If ViewMode = True Then
                    .Text = "View Checks"
                    .Name = "View Checks"
                Else
                    .Text = "Do Check"
                    .Name = "Check"
                End If

                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Width = 100
                .ReadOnly = True

            End With

            'add button to the grid
            dgFacilityCheckItems.Columns.Add(CheckButtonColumn)

            ' Runs after the button column is added, so that column is also checked when Guid
            ' columns are hidden.
            AddFormatColumns()

            'setup the signature place holders
            If QA_Facility_Answer_Header IsNot Nothing Then

                ' A stored signature is decoded from its bytes straight into the box.
                If QA_Facility_Answer_Header.Signature IsNot Nothing Then
                    imgSignatureBox.Image = Image.FromStream(New IO.MemoryStream(QA_Facility_Answer_Header.Signature))
                End If
                ' A stored supervisor signature also reveals the supervisor box, its label and its
                ' clear button, which are hidden otherwise.
                If QA_Facility_Answer_Header.SupervisorSignature IsNot Nothing Then
                    imgSupervisorSignatureBox.Image = Image.FromStream(New IO.MemoryStream(QA_Facility_Answer_Header.SupervisorSignature))
                    imgSupervisorSignatureBox.Visible = True
                    Label3.Visible = True
                    cmdClearSig2.Visible = True
                End If

                ' With a header supplied, both signatures count as done and both boxes are
                ' disabled, so drawing and clearing leave them alone; at close,
                ' SaveSupervisorSignature will still rewrite the supervisor box if the check
                ' failed.
                booSignatureComplete = True
                imgSignatureBox.Enabled = False
                booSupervisorSignatureComplete = True
                imgSupervisorSignatureBox.Enabled = False

            Else
                ' Blank bitmaps the size of each box give the MouseMove handlers an image to draw
                ' on, because Graphics.FromImage needs a real image.
                imgSignatureBox.Image = New Bitmap(imgSignatureBox.Width, imgSignatureBox.Height)
                imgSupervisorSignatureBox.Image = New Bitmap(imgSupervisorSignatureBox.Width, imgSupervisorSignatureBox.Height)
            End If

            ' Adds the shared key handling from Common_Tasks to the grid.
            AddHandler dgFacilityCheckItems.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_items.frmQA_Facility_Check_Items_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Makes the "Spacer" column fill the spare width and hides every Guid-typed column; a hidden
    ''' column's cells can still be read by name, as the click handler and CheckHeaderPassed do with
    ''' "ID".
    ''' </summary>
    Sub AddFormatColumns()

        Try
            'Auto Size Detail dgSpacer

            If dgFacilityCheckItems.Columns IsNot Nothing AndAlso dgFacilityCheckItems.Columns.Count > 0 Then

                ' Columns("Spacer") fails if the column was not added to the table before binding.
                dgFacilityCheckItems.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgFacilityCheckItems.Columns("Spacer").HeaderText = String.Empty

            End If

            'Format the grids ie hide any column with type of Guid
            For Each Col As DataGridViewColumn In dgFacilityCheckItems.Columns

                If Col.ValueType Is GetType(System.Guid) Then
                    Col.Visible = False
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_items.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the search text into a filter expression and applies it to the bound view; the cursor
    ''' is put back in Finally even if that fails.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click

        Dim sb As New System.Text.StringBuilder

        Try

            Cursor = Cursors.WaitCursor

            If dgFacilityCheckItems.DataSource IsNot Nothing Then
                Dim dvView As DataView = CType(dgFacilityCheckItems.DataSource, DataView)
                dvView.RowFilter = WELTERA_Functions.Search(dvView, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_Items.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Fires for any cell, so the column-name tests limit it to the button column; the item is
    ''' taken from CurrentRow, the row of the clicked cell.
    ''' </summary>
    Private Sub dgFacilityCheckItems_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgFacilityCheckItems.CellContentClick

        Try

            If dgFacilityCheckItems.RowCount > 0 Then

                If ViewMode = True Then
                    If dgFacilityCheckItems.Columns.Item(e.ColumnIndex).Name.ToUpper = "VIEW CHECKS" Then
                        Dim CheckItem As New DalviTra.QA_Check_Item(New Guid(dgFacilityCheckItems.CurrentRow.Cells("ID").Value.ToString))
                        ' In view mode, an item with no answer rows under this header is refused
                        ' with a message instead of opening an empty dialog.
                        If QA_Facility_Answer_Detail.List(QA_Facility_Answer_Header.ID, CheckItem.ID).Rows.Count = 0 Then
                            MessageBox.Show(My.Resources.Strings.CheckNotAnsweredBody, My.Resources.Strings.CheckNotAnsweredCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End If
                        ' The returned header replaces the field, so a header created or changed
                        ' in the dialog is the one that signatures and CheckHeaderPassed use
                        ' later.
                        QA_Facility_Answer_Header = frmQA_Facility_Check_Item_Details.ShowDialog(User, CheckItem, QA_Facility_Answer_Header, ViewMode)
                    End If
                Else
                    If dgFacilityCheckItems.Columns.Item(e.ColumnIndex).Name.ToUpper = "CHECK" Then
                        Dim CheckItem As New DalviTra.QA_Check_Item(New Guid(dgFacilityCheckItems.CurrentRow.Cells("ID").Value.ToString))
                        ' Edit mode always opens the dialog with view mode off.
                        QA_Facility_Answer_Header = frmQA_Facility_Check_Item_Details.ShowDialog(User, CheckItem, QA_Facility_Answer_Header, False)
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_Items.dgFacilityCheckItems_CellContentClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Despite its name, this closes with OK. If the QA_FactoryStartCheck setting parses as a Guid
    ''' equal to this detail's ID, the current time is first stored as its last run. Setting
    ''' DialogResult closes the modal form, which raises FormClosing, where the signature rules can
    ''' still cancel the close.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Try
            Dim SetupProductID As Guid
            If Guid.TryParse(DalviTra.Settings.Setting("QA_FactoryStartCheck", False), SetupProductID) Then
                If Me.QA_Check_Item_Detail.ID = SetupProductID Then
                    DalviTra.Settings.Setting("QA_FactoryStartCheck_LastRun", CurrentDateTime.ToString, False) 'Last Run Time Equals Now
                End If
            End If

            DialogResult = System.Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_Items.cmdCancel_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Handles the print button and is also called from FormClosing with Email True and Print
    ''' False, which skips the save dialog so the report is built only for the email. Nothing
    ''' happens without a header; the first signature is required and saved, and a failed check also
    ''' needs and saves the supervisor signature.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs, Optional ByVal Email As Boolean = False, Optional ByVal Print As Boolean = True) Handles cmdPrint.Click

        Try

            Cursor = Cursors.WaitCursor

            Dim ReportFile As String = "QA_Facility_Checks.rpt"
            Dim CompletePathName As String = String.Concat(My.Application.Info.DirectoryPath, "\Reports\", ReportFile)

            'Check the file actually exists first
            If IO.File.Exists(CompletePathName) Then

                If QA_Facility_Answer_Header IsNot Nothing Then

                    If booSignatureComplete Then

                        ' Saved before the pass check, so the header holds the signature whatever
                        ' the outcome.
                        SaveSignature()
                        imgSignatureBox.Enabled = False 'disable image from clearing

                        If Not CheckHeaderPassed() Then
                            If booSupervisorSignatureComplete Then
                                SaveSupervisorSignature()
                                imgSupervisorSignatureBox.Enabled = False 'disable image from clearing
                                ' In edit mode a failed, supervisor-signed check always leads to
                                ' an email; view mode only reprints.
                                If Not ViewMode Then
                                    Email = True
                                End If
                            Else

                                'display the box and text
                                imgSupervisorSignatureBox.Visible = True
                                cmdClearSig2.Visible = True
                                Label3.Visible = True

                                MessageBox.Show("Manager signature required", "Facility check has failed, supervisors signature is required", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                ' Arms the failure email so the next print or close that has a
                                ' supervisor signature sends it.
                                booEmailSent = False
                                Exit Sub
                            End If
                        End If
                    Else
                        MessageBox.Show("Signature Required", "Signature Required", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    Dim Report As New ReportDocument

                    'Set Reports
                    Report.Load(CompletePathName)

                    'Set Database Connections
                    Report = Reports.Connections.CrystalConnectionString(Report)

                    'Set Sub Reports and Images
                    Settings_Reports.AddToReport(Report, "Facility Check Footer", "Facility Check Footer", "FooterInformation")

                    ' The report is tied to this header through its check number.
                    Report.SetParameterValue("@CheckNumber", QA_Facility_Answer_Header.CheckNumber)

                    ' Encryption.Key_Users is passed as a report parameter.
                    Report.SetParameterValue("@EncryptionKey", Encryption.Key_Users)

                    '** used for new reports **
                    'add company logo
                    'Get the company logo image from the settings
                    Settings_Reports.AddToReport(Report, "ALL", "Company Logo", "strLogo")

                    ' Auto print sends one collated copy of all pages (0 and 0 as start and end
                    ' page) to the default printer; otherwise the user picks a PDF path, named
                    ' from the check number by default.
                    If chkAutoPrint.Checked Then
                        Report.PrintToPrinter(1, True, 0, 0)
                    Else
                        Dim SFD As New SaveFileDialog
                        SFD.FileName = String.Format("{0} {1}.pdf", "Facility Check Report", QA_Facility_Answer_Header.CheckNumber)
                        SFD.Filter = "*.pdf|*.pdf"
                        If Print Then
                            If SFD.ShowDialog() = DialogResult.OK Then
                                Report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, SFD.FileName)

                                MessageBox.Show("File Exported", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                    End If

                    ' The email is built from the same report object, so it must run before Close
                    ' and Dispose.
                    If Email Then SendFaliureEmail(Report)
                    Report.Close()
                    Report.Dispose()


                End If

            Else
                ' A missing template only shows its full path; signatures are not saved on this
                ' path.
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbCr, CompletePathName), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch de As CrystalDecisions.CrystalReports.Engine.DataSourceException
            ' Data source errors are logged against User instead of CurrentUser.
            MessageBox.Show(String.Format("{0}{1}({2})", de.Message, vbCrLf, "QA_Product_Checks.frmQAChecks.cmdPrint_Click"))
            Log.Exception(User, de)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_Items.cmdPrint_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub
    ''' <summary>
    ''' Writes only when the header has a non-empty ID and no signature yet, so a stored first
    ''' signature is never replaced. DrawToBitmap captures the box as shown, and the image is saved
    ''' as JPEG bytes before the header is saved. Failures are thrown again with the method name
    ''' added for the caller's message.
    ''' </summary>
    Protected Sub SaveSignature()
        Try
            If QA_Facility_Answer_Header.ID <> Guid.Empty Then

                If QA_Facility_Answer_Header.Signature Is Nothing Then
                    booSignatureComplete = True
                    Dim objStream As New System.IO.MemoryStream
                    Dim btmImage As New Bitmap(imgSignatureBox.Width, imgSignatureBox.Height)


                    imgSignatureBox.DrawToBitmap(btmImage, New Rectangle(0, 0, imgSignatureBox.Width, imgSignatureBox.Height))


                    btmImage.Save(objStream, System.Drawing.Imaging.ImageFormat.Jpeg)
                    btmImage.Dispose()
                    QA_Facility_Answer_Header.Signature = objStream.ToArray
                    QA_Facility_Answer_Header.Save()




                End If

            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "SaveSignature"), ex.InnerException)
        End Try


    End Sub
    ''' <summary>
    ''' Unlike SaveSignature, it replaces any stored supervisor signature on every call.
    ''' </summary>
    Protected Sub SaveSupervisorSignature()
        Try
            If QA_Facility_Answer_Header.ID <> Guid.Empty Then


                booSupervisorSignatureComplete = True
                Dim objStream As New System.IO.MemoryStream
                Dim btmImage As New Bitmap(imgSupervisorSignatureBox.Width, imgSupervisorSignatureBox.Height)


                imgSupervisorSignatureBox.DrawToBitmap(btmImage, New Rectangle(0, 0, imgSupervisorSignatureBox.Width, imgSupervisorSignatureBox.Height))


                btmImage.Save(objStream, System.Drawing.Imaging.ImageFormat.Jpeg)
                btmImage.Dispose()
                QA_Facility_Answer_Header.SupervisorSignature = objStream.ToArray
                QA_Facility_Answer_Header.Save()

            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "SaveSupervisorSignature"), ex.InnerException)

        End Try


    End Sub
    ''' <summary>
    ''' While the left button is held, each move stamps a 10 by 10 black circle at the pointer, so
    ''' dragging draws a line of dots. Any drag sets the flag, and clearing the box does not reset
    ''' it.
    ''' </summary>
    Private Sub imgSignatureBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles imgSignatureBox.MouseMove

        Try
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                booSignatureComplete = True
                ' Controls.Find searches nested controls by name; renaming the box makes index 0
                ' fail.
                Dim pic As PictureBox = CType(Me.Controls.Find("imgSignatureBox", True)(0), PictureBox)
                Dim Br As Brush = Brushes.Black
                ' Using disposes the Graphics, and Refresh repaints the box so the new dot shows.
                Using G As Graphics = Graphics.FromImage(pic.Image)
                If pic.Enabled Then
                    G.FillEllipse(Br, e.X, e.Y, 10, 10)
                End If
                End Using

                pic.Refresh()
            End If


        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "imgSignatureBox_MouseMove"))
        End Try


    End Sub
    ''' <summary>
    ''' Same drawing for the supervisor box, setting the supervisor flag instead.
    ''' </summary>
    Private Sub imgSupervisorSignatureBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles imgSupervisorSignatureBox.MouseMove

        Try
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                booSupervisorSignatureComplete = True
                Dim pic As PictureBox = CType(Me.Controls.Find("imgSupervisorSignatureBox", True)(0), PictureBox)
                Dim Br As Brush = Brushes.Black
                Using G As Graphics = Graphics.FromImage(pic.Image)
                If pic.Enabled Then
                    G.FillEllipse(Br, e.X, e.Y, 10, 10)
                End If
                End Using
                pic.Refresh()
            End If


        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "imgSupervisorSignatureBox_MouseMove"))
        End Try

    End Sub

    ''' <summary>
    ''' With no header, the form disposes and closes. With one, the first signature is required and
    ''' saved; a failed check then either saves the supervisor signature and emails the report, or
    ''' cancels the close and reveals the supervisor box.
    ''' </summary>
    Private Sub frmQA_Facility_Check_Items_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try

            If QA_Facility_Answer_Header IsNot Nothing Then
                If booSignatureComplete Then

                    SaveSignature()

                    If Not CheckHeaderPassed() Then

                        'display the box and text
                        If booSupervisorSignatureComplete Then
                            SaveSupervisorSignature()
                            ' Called with Print False so closing does no save dialog, but the
                            ' report is still built, and emailed if armed.
                            cmdPrint_Click(Me, e, True, False)
                            Me.Dispose()
                        Else
                            imgSupervisorSignatureBox.Visible = True
                            Label3.Visible = True
                            cmdClearSig2.Visible = True
                            MessageBox.Show("Manager signature required", "Facility check has failed, supervisors signature is required", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            booEmailSent = False
                            ' Cancelling keeps the form open so the supervisor can sign.
                            e.Cancel = True
                        End If
                    End If

                Else
                    ' No first signature means the close is cancelled.
                    e.Cancel = True
                    MessageBox.Show("Signature Required", "Signature Required", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                Me.Dispose()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_items.frmQA_Facility_Check_Items_FormClosing", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Starts True and sets False for an empty grid, for either table coming back Nothing, or for
    ''' any answer row whose Passed text upper-cases to "FALSE". Only rows left by the search filter
    ''' are checked, and an item with no answers does not fail. For example, answers True and False
    ''' under one item give False. On an exception it returns the value reached so far.
    ''' </summary>
    Private Function CheckHeaderPassed() As Boolean

        CheckHeaderPassed = True
        Try

            'Check if check passed or not
            If dgFacilityCheckItems.RowCount > 0 Then

                For Each dr As DataGridViewRow In dgFacilityCheckItems.Rows
                    If dgFacilityCheckItems.CurrentRow IsNot Nothing Then

                        ' Answers for this header and the row's item; the item detail list is only
                        ' tested for Nothing.
                        Dim dtQA_Facility_Answer_Details As DataTable = QA_Facility_Answer_Detail.List(QA_Facility_Answer_Header.ID, New Guid(dr.Cells("ID").Value.ToString))
                        Dim dtQA_Check_item_Details As DataTable = DalviTra.QA_Check_Item_Detail.List(True, New Guid(dr.Cells("ID").Value.ToString))


                        If dtQA_Facility_Answer_Details IsNot Nothing AndAlso dtQA_Check_item_Details IsNot Nothing Then

                            For Each drFacilityCheckItem As DataRow In dtQA_Facility_Answer_Details.Rows
                                If drFacilityCheckItem.Item("Passed").ToString.ToUpper = "FALSE" Then
                                    CheckHeaderPassed = False
                                End If
                            Next

                        Else
                            CheckHeaderPassed = False
                        End If

                    End If

                Next
            Else
                CheckHeaderPassed = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_items.CheckHeaderPassed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try


    End Function
    ''' <summary>
    ''' Runs only while booEmailSent is False. It fills the body and subject templates by replacing
    ''' {CheckNumber} with the check number and {Facility} with the check type name, then attaches
    ''' the report as a PDF.
    ''' </summary>
    Private Sub SendFaliureEmail(Report As ReportDocument)
        Dim Email As New DalviTra.Email
        Try


            If Not booEmailSent Then
                Dim CheckType As New DalviTra.QA_Check_Type
                CheckType = New DalviTra.QA_Check_Type(QA_Facility_Answer_Header.CheckType)
                Dim MemoryStream As New IO.MemoryStream
                'Create Body
                Email.Body = Template.TemplateValue("QA_Email_FacilityCheck_Fail_Body")
                Email.Body = Email.Body.Replace("{CheckNumber}", QA_Facility_Answer_Header.CheckNumber.ToString)
                Email.Body = Email.Body.Replace("{Facility}", CheckType.Name)

                'Create Subject
                Email.Subject = Template.TemplateValue("QA_Email_FacilityCheck_Fail_Subject")
                Email.Subject = Email.Subject.Replace("{CheckNumber}", QA_Facility_Answer_Header.CheckNumber.ToString)
                Email.Subject = Email.Subject.Replace("{Facility}", CheckType.Name)

                Email.HTML = True

                'Assign Recipients
                Dim Recipients() As String = DalviTra.Settings.Setting("QA_Email_Faility_Check_Recipients", True).Split(";"c)
                For Each Recipient As String In Recipients
                    If Recipient.Contains("@") Then
                        Email.Recipients.Add(Recipient)
                    End If
                Next

                Report.ExportToStream(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat).CopyTo(MemoryStream)
                Email.Attachments.Add("QA_Facility_Check.pdf", MemoryStream)


                'Send Email
                If Email.Recipients.Count > 0 Then Email.Send_Async()
                booEmailSent = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_items.SendFaliureEmail", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try

        Return
    End Sub

    ''' <summary>
    ''' Disposes the form once it has closed, including after a dialog result.
    ''' </summary>
    Private Sub frmQA_Facility_Check_Items_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Shared by both clear buttons; each button's Tag holds the name of the box it clears. A
    ''' disabled box, such as one loaded or already saved, is left as it is, and the signature flags
    ''' stay set.
    ''' </summary>
    Private Sub cmdClearSig1_Click(sender As Object, e As EventArgs) Handles cmdClearSig1.Click, cmdClearSig2.Click
        Try
            Dim pic As PictureBox = CType(Me.Controls.Find(CType(sender, Control).Tag.ToString, True)(0), PictureBox)

            If pic.Image IsNot Nothing Then
                'Clear the PictureBox as the user has asked for this drawing to be cleared
                If pic.Enabled Then
                    pic.Image = Images.ClearImage(pic.Image)
                End If

                pic.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks.frmQA_Facility_Check_items.cmdClearSig1_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try
    End Sub
End Class
