''' <summary>
''' A modal dialog for editing one QA check type record: the ShowDialog overload loads the record
''' and the acting user, Load copies the record into the controls, and Save copies them back and
''' persists it. Facility checks carry six value column headers, header and footer text and an
''' optional map image, while line checks have all of these blanked. An uploaded image waits in
''' MapBinary until Save, and the map check box drives both the image buttons and the system-entry
''' image check items that Save creates or deletes. Closing or cancelling disposes the form.
''' </summary>
Public Class frmQA_Check_Type_Details

#Region "Variables"

    ''' <summary>
    ''' Must be set through the ShowDialog overload before Load runs; a record whose ID is
    ''' Guid.Empty is treated by Load as a new type.
    ''' </summary>
    Protected QA_Check_Type As DalviTra.QA_Check_Type
    ''' <summary>
    ''' Used only as LoggedBy on the image check item and detail created by Save; error logging uses
    ''' frmQA_Check_Types.CurrentUser instead.
    ''' </summary>
    Protected CurrentUser As DalviTra.User
    ''' <summary>
    ''' Bytes of an image picked in this session; Nothing until an upload and reset by Clear, and
    ''' copied into the record by Save only when non-empty on a facility check.
    ''' </summary>
    Protected MapBinary As Byte()

#End Region

#Region "Overloads"

    ''' <summary>
    ''' Loads the record and user before the base ShowDialog raises Load; the caller gets OK only
    ''' when Save succeeds, because that is the only place DialogResult is set to OK.
    ''' </summary>
    Public Overloads Function ShowDialog(ID As Guid, CurrentUser As Guid) As DialogResult

        QA_Check_Type = New DalviTra.QA_Check_Type(ID)
        Me.CurrentUser = New DalviTra.User(CurrentUser)
        Return MyBase.ShowDialog

    End Function

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' A modal form is hidden rather than disposed when it closes, so it is disposed here once
    ''' ShowDialog has returned.
    ''' </summary>
    Private Sub frmQA_Check_Type_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Dispose()

    End Sub

    Private Sub frmQA_Check_Type_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ' For a new type only the caption changes; the other controls keep their designer
            ' defaults.
            If QA_Check_Type.ID = Guid.Empty Then

                lblQACheck_Type.Text = "NEW CHECK TYPE"

            Else

                lblQACheck_Type.Text = QA_Check_Type.Name
                txtName.Text = QA_Check_Type.Name
                chkEnabled.Checked = QA_Check_Type.Enabled
                txtValueColumnHeaderText.Text = QA_Check_Type.ValueColumnHeaderText
                txtValue2ColumnHeaderText.Text = QA_Check_Type.Value2ColumnHeaderText
                txtValue3ColumnHeaderText.Text = QA_Check_Type.Value3ColumnHeaderText
                txtValue4ColumnHeaderText.Text = QA_Check_Type.Value4ColumnHeaderText
                txtValue5ColumnHeaderText.Text = QA_Check_Type.Value5ColumnHeaderText
                txtValue6ColumnHeaderText.Text = QA_Check_Type.Value6ColumnHeaderText
                txtFooter.Text = QA_Check_Type.Footer
                txtHeader.Text = QA_Check_Type.Header
                chkFacilityMapCheck.Checked = QA_Check_Type.MapCheck
                ' The upload and clear buttons follow the map check flag, the same rule
                ' chkFacilityMapCheck_CheckedChanged applies later.
                cmdClearMap.Enabled = QA_Check_Type.MapCheck
                cmdUploadMap.Enabled = QA_Check_Type.MapCheck
                ' The image is decoded only from non-empty stored bytes, and the file label is
                ' blanked because the record keeps no file name.
                If QA_Check_Type.MapCheckFile IsNot Nothing Then
                    If QA_Check_Type.MapCheckFile.Length > 0 Then
                        imgMap.Image = Image.FromStream(New IO.MemoryStream(QA_Check_Type.MapCheckFile))
                        lblMapFile.Text = String.Empty
                    End If
                End If
                ' Setting these radio buttons raises optFacilityCheck_CheckedChanged, which shows
                ' or hides the value and map groups for the chosen kind.
                If QA_Check_Type.FacilityCheck Then
                    optFacilityCheck.Checked = True
                    optLineCheck.Checked = False
                Else
                    optFacilityCheck.Checked = False
                    optLineCheck.Checked = True
                End If

            End If

        Catch ex As Exception

            ' Errors are reported to the user and logged, and the form stays open in whatever
            ' state loading reached.
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Type_Details.frmQA_Check_Type_Details_Load",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Check_Types.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Nothing is written to the record, and DialogResult is never set to OK on this path.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        Dispose()

    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged

        Try

            ' The red and green images mark whether the required name is filled in; Save does
            ' nothing when it is empty.
            If txtName.Text.Length > 0 Then

                imgName_Left.Image = My.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.GreenLight_Right

            Else

                imgName_Left.Image = My.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.RedLight_Right

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Type_Details.txtName_TextChanged",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Check_Types.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Validates, copies the controls into the record, saves it, and then adds or removes the
    ''' system-entry image check items according to the change in the map check flag.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        ' Becomes True only when map checking is being switched on and no existing item of this
        ' type is a system entry; it decides whether an image check item is created after the
        ' save.
        Dim SystemEntry As Boolean = False
        Try

            ' An empty name skips everything without a message.
            If txtName.Text.Length > 0 Then

                ' A map check needs an image, either one newly uploaded or one already stored,
                ' unless the box is unticked; for example, ticked with nothing uploaded and the
                ' stored map cleared shows the no-image message and saves nothing.
                If (Not MapBinary Is Nothing) Or (Not QA_Check_Type.MapCheckFile Is Nothing) Or (Not chkFacilityMapCheck.Checked) Then

                    QA_Check_Type.Name = txtName.Text
                    QA_Check_Type.Enabled = chkEnabled.Checked

                    If optFacilityCheck.Checked Then

                        QA_Check_Type.FacilityCheck = True

                        If txtValueColumnHeaderText.Text.Length > 0 Then
                            QA_Check_Type.ValueColumnHeaderText = txtValueColumnHeaderText.Text
                        Else
                            QA_Check_Type.ValueColumnHeaderText = String.Empty
                        End If

                        If txtValue2ColumnHeaderText.Text.Length > 0 Then
                            QA_Check_Type.Value2ColumnHeaderText = txtValue2ColumnHeaderText.Text
                        Else
                            QA_Check_Type.Value2ColumnHeaderText = String.Empty
                        End If

                        If txtValue3ColumnHeaderText.Text.Length > 0 Then
                            QA_Check_Type.Value3ColumnHeaderText = txtValue3ColumnHeaderText.Text
                        Else
                            QA_Check_Type.Value3ColumnHeaderText = String.Empty
                        End If

                        If txtValue4ColumnHeaderText.Text.Length > 0 Then
                            QA_Check_Type.Value4ColumnHeaderText = txtValue4ColumnHeaderText.Text
                        Else
                            QA_Check_Type.Value4ColumnHeaderText = String.Empty
                        End If

                        If txtValue5ColumnHeaderText.Text.Length > 0 Then
                            QA_Check_Type.Value5ColumnHeaderText = txtValue5ColumnHeaderText.Text
                        Else
                            QA_Check_Type.Value5ColumnHeaderText = String.Empty
                        End If

                        If txtValue6ColumnHeaderText.Text.Length > 0 Then
                            QA_Check_Type.Value6ColumnHeaderText = txtValue6ColumnHeaderText.Text
                        Else
                            QA_Check_Type.Value6ColumnHeaderText = String.Empty
                        End If

                        If txtFooter.Text.Length > 0 Then
                            QA_Check_Type.Footer = txtFooter.Text
                        Else
                            QA_Check_Type.Footer = String.Empty
                        End If

                        If txtHeader.Text.Length > 0 Then
                            QA_Check_Type.Header = txtHeader.Text
                        Else
                            QA_Check_Type.Header = String.Empty
                        End If

                        ' Trace: with items A (normal) then B (system), A sets the flag True, B
                        ' resets it to False and the loop exits, so no second image check item is
                        ' added; with no items the flag is True.
                        If Not QA_Check_Type.MapCheck And chkFacilityMapCheck.Checked Then

                            Dim QaCheckItems As DataTable = DalviTra.QA_Check_Item.List(True, QA_Check_Type.ID)
                            If QaCheckItems.Rows IsNot Nothing And QaCheckItems.Rows.Count > 0 Then
                                For Each Dr As DataRow In QaCheckItems.Rows
                                    Dim qaCheckItem = New DalviTra.QA_Check_Item(New Guid(Dr("ID").ToString))
                                    If qaCheckItem.SystemEntry Then
                                        SystemEntry = False
                                        Exit For
                                    End If
                                    SystemEntry = True
                                Next
                            Else
                                SystemEntry = True
                            End If
                        End If

                        ' This reads the stored flag, so it must run before MapCheck is
                        ' overwritten below, or the image check items would be left behind.
                        If QA_Check_Type.MapCheck And Not chkFacilityMapCheck.Checked Then
                            DeleteImageCheckItems()
                        End If

                        QA_Check_Type.MapCheck = chkFacilityMapCheck.Checked

                        ' An absent or empty upload leaves MapCheckFile untouched; a cleared map
                        ' is already Nothing because cmdClearMap_Click writes the record directly.
                        If MapBinary IsNot Nothing Then
                            If MapBinary.Length > 0 Then
                                QA_Check_Type.MapCheckFile = MapBinary
                            End If
                        End If

                    Else

                        ' A line check blanks every facility-only field and removes the map and
                        ' its image check items.
                        QA_Check_Type.FacilityCheck = False
                        QA_Check_Type.ValueColumnHeaderText = String.Empty
                        QA_Check_Type.Value2ColumnHeaderText = String.Empty
                        QA_Check_Type.Value3ColumnHeaderText = String.Empty
                        QA_Check_Type.Value4ColumnHeaderText = String.Empty
                        QA_Check_Type.Value5ColumnHeaderText = String.Empty
                        QA_Check_Type.Value6ColumnHeaderText = String.Empty
                        QA_Check_Type.Footer = String.Empty
                        QA_Check_Type.Header = String.Empty
                        If QA_Check_Type.MapCheck Then
                            DeleteImageCheckItems()
                        End If
                        QA_Check_Type.MapCheck = False
                        QA_Check_Type.MapCheckFile = Nothing

                    End If

                    ' The items created below reference QA_Check_Type.ID, so the type is saved
                    ' before them.
                    QA_Check_Type.Save()

                    ' The item is saved before the detail so that the detail's ItemHeader can take
                    ' the item's ID.
                    If SystemEntry Then
                        '* Add the image check to the facility check type
                        Dim QA_Check_Item = New DalviTra.QA_Check_Item
                        With QA_Check_Item
                            .Enabled = True
                            .LoggedBy = CurrentUser.ID
                            .Name = My.Resources.Strings.ImageCheck
                            .QACheckType = QA_Check_Type.ID
                            .SystemEntry = True
                            .Save()
                        End With

                        '* Add quality level to the image check
                        Dim QA_Check_Item_Detail = New DalviTra.QA_Check_Item_Detail
                        With QA_Check_Item_Detail
                            .Enabled = True
                            .ItemHeader = QA_Check_Item.ID
                            .LoggedBy = CurrentUser.ID
                            .MandatoryComment = False
                            .Name = My.Resources.Strings.ImageCheck
                            .Save()
                        End With
                    End If


                    ' Setting DialogResult on a modal form closes it, which raises FormClosed and
                    ' disposes it.
                    DialogResult = Windows.Forms.DialogResult.OK

                Else
                    MessageBox.Show(My.Resources.Strings.ImageCheckNoImageBody,
                                    My.Resources.Strings.ImageCheckNoImageCaption,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Error)
                End If


            End If

        Catch ex As Exception
            ' A failure after QA_Check_Type.Save leaves the type saved without its image check
            ' item, and the form stays open.
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Type_Details.cmdSave_Click",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Check_Types.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the type's system-entry (image check) items, each item's details before the item.
    ''' </summary>
    Private Sub DeleteImageCheckItems()
        '* Delete the image check item details
        Dim QaCheckItems As DataTable = DalviTra.QA_Check_Item.List(True, QA_Check_Type.ID)
        If QaCheckItems.Rows IsNot Nothing Then
            For Each Dr As DataRow In QaCheckItems.Rows
                Dim qaCheckItem = New DalviTra.QA_Check_Item(New Guid(Dr("ID").ToString))
                ' Items of the type that are not system entries are kept.
                If qaCheckItem.SystemEntry Then
                    For Each QaDetailDr As DataRow In DalviTra.QA_Check_Item_Detail.List(True, qaCheckItem.ID).Rows
                        Dim qaDetail = New DalviTra.QA_Check_Item_Detail(New Guid(QaDetailDr("ID").ToString))
                        qaDetail.Delete()
                    Next
                    qaCheckItem.Delete()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Handles both radio buttons, so one switch runs it twice, once for each button's change.
    ''' </summary>
    Private Sub optFacilityCheck_CheckedChanged(sender As Object, e As EventArgs) Handles optFacilityCheck.CheckedChanged, optLineCheck.CheckedChanged

        Try

            If optFacilityCheck.Checked Then

                grpValueColumns.Visible = True
                grpMapCheck.Visible = True

            Else

                grpValueColumns.Visible = False
                grpMapCheck.Visible = False
                ' Unticking map check cascades into chkFacilityMapCheck_CheckedChanged, which
                ' clears the map and disables the image buttons.
                chkFacilityMapCheck.Checked = False

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Type_Details.optFacilityCheck_CheckedChanged",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Check_Types.CurrentUser, ex)

        End Try

    End Sub

    Private Sub cmdUploadMap_Click(sender As Object, e As EventArgs) Handles cmdUploadMap.Click

        Dim OpenFileDialog As New OpenFileDialog

        Try

            ' Only one image file can be chosen, and the filter limits it to common bitmap
            ' formats.
            OpenFileDialog.Filter = "Image Files (*.png, *.jpg, *.gif, *.bmp)|*.bmp;*.jpg;*.jpeg;*.png;*.gif"
            OpenFileDialog.Multiselect = False
            If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                If IO.File.Exists(OpenFileDialog.FileName) Then
                    Dim FileBytes As Byte() = IO.File.ReadAllBytes(OpenFileDialog.FileName)

                    '* Check size - A max of 1280 X 500, preferred
                    Dim bm As Image = Image.FromStream(New IO.MemoryStream(FileBytes))
                    ' The bytes are kept whatever the size; oversize only warns, for example a
                    ' 1600x400 image warns because its width exceeds 1280.
                    MapBinary = FileBytes

                    If bm.Width > 1280 Or bm.Height > 500 Then
                        lblSizeWarning.Text = String.Format(My.Resources.Strings.SizeWarning, bm.Width.ToString + "X" + bm.Height.ToString)
                        lblSizeWarning.Visible = True
                    Else
                        lblSizeWarning.Visible = False
                    End If

                    imgMap.Image = bm
                    lblMapFile.Text = IO.Path.GetFileName(OpenFileDialog.FileName)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Type_Details.cmdUploadMap_Click")
            DalviTra.Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        Finally
            ' The file dialog is disposed on every path, including when the image fails to load.
            OpenFileDialog.Dispose()
        End Try
    End Sub

    Private Sub cmdClearMap_Click(sender As Object, e As EventArgs) Handles cmdClearMap.Click
        Try
            ' Clears the record's stored map in memory at once, so Save's image check sees no
            ' stored map even though nothing has been persisted yet.
            QA_Check_Type.MapCheckFile = Nothing
            MapBinary = Nothing
            ' A blank bitmap sized to the picture box replaces the old image.
            imgMap.Image = New Bitmap(imgMap.Width, imgMap.Height)
            lblMapFile.Text = String.Empty
            lblSizeWarning.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Type_Details.cmdClearMap_Click")
            DalviTra.Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkFacilityMapCheck_CheckedChanged(sender As Object, e As EventArgs) Handles chkFacilityMapCheck.CheckedChanged

        ' Unticking also clears any chosen or stored map, so ticking again requires a new upload
        ' before Save accepts it.
        If Not chkFacilityMapCheck.Checked Then

            cmdClearMap_Click(sender, e)
            cmdUploadMap.Enabled = False
            cmdClearMap.Enabled = False

        Else
            cmdUploadMap.Enabled = True
            cmdClearMap.Enabled = True
        End If


    End Sub

#End Region

End Class
