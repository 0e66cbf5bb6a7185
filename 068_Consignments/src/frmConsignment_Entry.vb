Imports DalviTra
Imports DalviTra.Consignment
Imports Consignment_Receipts

Public Class frmConsignment_Entry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LoadData replaces this view, so any reference held before the load points to the old, empty
    ''' view.
    ''' </summary>
    Public dvConsignmentLines As New DataView
    Protected Supplier As DalviTra.Supplier
    Protected Vehicle As DalviTra.Vehicle
    Protected Consignment_Header As DalviTra.Consignment
    ''' <summary>
    ''' Only entries whose Tag matches a row in the lines table are saved with the header.
    ''' </summary>
    Public Consignment_Details As New List(Of Consignment_Detail)
    Protected ConsignmentDetails As DalviTra.Consignment_Detail
    Protected Setting As DalviTra.Settings
    Protected booIsFormLoaded As Boolean = False
    Protected CurrentUser As DalviTra.User
    Protected OwnSupplierID As Guid

    ''' <summary>
    ''' Passing a header loads that consignment. The overload without a header leaves it Nothing,
    ''' and the load then builds a new consignment.
    ''' </summary>
    Public Overloads Function ShowDialog(User_ As User, Header As Consignment) As DialogResult
        Try
            CurrentUser = User_
            Consignment_Header = Header

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

        ' The dialog is shown even if the assignments above failed.
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Function ShowDialog(User_ As User) As DialogResult
        Try
            CurrentUser = User_
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

        Return MyBase.ShowDialog()
    End Function

    Private Sub Consignment_Entry_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed once closed, so every showing needs a new instance.
        MyBase.Dispose()
    End Sub

    Private Sub Consignment_Entry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            cboSupplier.Enabled = Not chkOwnSupplier.Checked

            cboGang.Enabled = True
            ' The OwnSupplier setting must hold a Guid string. Otherwise this throws, the catch
            ' below shows it, and the rest of the load never runs.
            OwnSupplierID = New Guid(DalviTra.Settings.Setting("OwnSupplier", False))
            ' Select the own supplier field and disable 
            If cboSupplier.Enabled Then
                cboSupplier.SelectedValue = OwnSupplierID
            End If

            cboVehicle.DataSource = DalviTra.Vehicle.List(True)
            cboVehicle.DisplayColumns = "Registration;Description"
            cboVehicle.ValueMember = "ID"

            ' A "None" row with an empty Guid is put at index 0 before binding. This lets the
            ' header be saved with no gang, and that row shows first.
            Dim dttGangs As DataTable = DalviTra.Supplier.List(True, False, False, , True)
            Dim drwNew As DataRow = dttGangs.NewRow
            drwNew.Item("ID") = Guid.Empty
            drwNew.Item("Name") = "None"
            dttGangs.Rows.InsertAt(drwNew, 0)

            cboGang.DataSource = dttGangs
            cboGang.ValueMember = "ID"
            cboGang.DisplayMember = "Name"

            ' With no header passed in, this is a new consignment built on a local table. The
            ' column names below must match those that AddFormatColumns, Allignments and
            ' chkOwnSupplier_CheckedChanged look up by name. A missing one returns Nothing from
            ' Columns(...) and the next .Visible throws.
            If Consignment_Header Is Nothing Then

                ' If we are creating a new consignment then create an empty consignment header
                Consignment_Header = New DalviTra.Consignment
                lblConsignment.Text = "NEW CONSIGNMENT"

                ' The user wants to manually create a new consignment so set up a datatable with the columns we need

                Dim NewTable As New DataTable("Lines")

                dvConsignmentLines.Table = NewTable
                dvConsignmentLines.Table.Columns.Add("ID", GetType(Guid))
                dvConsignmentLines.Table.Columns.Add("ProductID", GetType(Guid))
                dvConsignmentLines.Table.Columns.Add("Product Name", GetType(String))
                dvConsignmentLines.Table.Columns.Add("CustomerID", GetType(String))
                dvConsignmentLines.Table.Columns.Add("Customer", GetType(String))
                dvConsignmentLines.Table.Columns.Add("Quantity", GetType(Int32))
                dvConsignmentLines.Table.Columns.Add("Unit Price", GetType(Decimal))
                dvConsignmentLines.Table.Columns.Add("Order Line Value", GetType(Decimal))
                dvConsignmentLines.Table.Columns.Add("Vat", GetType(Decimal))
                dvConsignmentLines.Table.Columns.Add("Total Value", GetType(Decimal))
                dvConsignmentLines.Table.Columns.Add("Pallets", GetType(Int32))
                dvConsignmentLines.Table.Columns.Add("ProductGroupID", GetType(Guid))
                dvConsignmentLines.Table.Columns.Add("Product Group", GetType(String))
                dvConsignmentLines.Table.Columns.Add("Received", GetType(Int32))
                dvConsignmentLines.Table.Columns.Add("Trays Per Pallet", GetType(Int32))
                dvConsignmentLines.Table.Columns.Add("FieldID", GetType(Guid))
                dvConsignmentLines.Table.Columns.Add("Field Name", GetType(String))
                dvConsignmentLines.Table.Columns.Add("PlotID", GetType(Guid))
                dvConsignmentLines.Table.Columns.Add("Plot Name", GetType(String))
                dvConsignmentLines.Table.Columns.Add("PlotRefID", GetType(Guid))
                dvConsignmentLines.Table.Columns.Add("Plot Ref", GetType(String))
                dvConsignmentLines.Table.Columns.Add("Country", GetType(Guid))
                dvConsignmentLines.Table.Columns.Add("Country Name", GetType(String))
                dvConsignmentLines.Table.Columns.Add("Despatchable", GetType(Boolean))
                dvConsignmentLines.Table.Columns.Add("Region", GetType(Guid))
                dvConsignmentLines.Table.Columns.Add("Region Name", GetType(String))
                dvConsignmentLines.Table.Columns.Add("PreferredCustomer", GetType(Guid))
                dvConsignmentLines.Table.Columns.Add("Prefered Customer", GetType(String))
                dvConsignmentLines.Table.Columns.Add("Variety", GetType(Guid))
                ' These two columns are added in either branch before the grid is bound. For an
                ' existing consignment they go onto the table from Consignment_Detail.List (in
                ' LoadData), so that table must not already contain them, or Add throws.
                dvConsignmentLines.Table.Columns.Add("QA Log Notes", GetType(String))
                dvConsignmentLines.Table.Columns.Add("Tag", GetType(String))

                ' This binds the grid to the new, empty view. With no rows it neither locks the
                ' checkbox nor formats the columns.
                LoadDetails()

                cboSupplier.DataSource = DalviTra.Supplier.List(True, True, False, Consignment_Header.Supplier)
                cboSupplier.ValueMember = "ID"
                cboSupplier.DisplayMember = "Name"
                cboSupplier.SelectedValue = DalviTra.Settings.Setting("OwnSupplier", False)

            Else
                ' We have been called with some header information so populate the form ready to receive lines
                ' If this is, then, an existing consignment then we will be passed the ID in the consignment header of 
                ' the existing consignment header record.  We can then populate the forms with data from this record
                ' and, if necessary, allow the addition of new consignment lines
                ' If this is, however, a consignment that has been inserted from WoodStar then we will be passed 
                ' an instance of the consignment header record that has been loaded into this instance of the 
                ' consignment.  The header values will need to be saved and the detailed lines of the consignment will
                ' be returned in the recordset of the consignment header object.  We can then show this recordset 
                ' using the Consignment Receipts screen

                cboSupplier.DataSource = DalviTra.Supplier.List(True, True, False, Consignment_Header.Supplier)
                cboSupplier.ValueMember = "ID"
                cboSupplier.DisplayMember = "Name"

                cboSupplier.SelectedValue = Consignment_Header.Supplier

                If Consignment_Header.OwnSupplier Then
                    chkOwnSupplier.Checked = True
                Else
                    chkOwnSupplier.Checked = False
                End If
                ' An existing consignment keeps the supplier it was saved with.
                cboSupplier.Enabled = False
                LoadData()

            End If

            ' The flag is set only after the grid is bound and every column exists. Setting
            ' Checked in the branch above raises CheckedChanged, and that handler and
            ' AddFormatColumns do nothing until this point.
            booIsFormLoaded = True
            Allignments()
            AddFormatColumns()

            ' The key handler is attached once, at the end of each load.
            AddHandler dgConsignmentLines.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry.Consignment_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub


    Private Sub cmdNewLine_Click(sender As Object, e As EventArgs) Handles cmdNewLine.Click
        Dim supEntry As New DalviTra.Supplier
        Dim booIsReadOnly As Boolean = False


        ' For own supply, the own supplier ID is used whatever the combo shows. Otherwise a
        ' supplier must be selected before a line can be added.
        If chkOwnSupplier.Checked Then
            supEntry = New DalviTra.Supplier(OwnSupplierID)
        Else
            If cboSupplier.SelectedValue Is Nothing Then
                MessageBox.Show("Please select a supplier From the list", "Supplier Missing", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                supEntry = New DalviTra.Supplier(New Guid(cboSupplier.SelectedValue.ToString))
            End If
        End If

        ' The user wants to manually add a consignment line - this is accomplished on the Consignment_Entry_Details for so let's open that so that they can capture data
        ' We need to start with a new line so clear out any previously selected row indexes or count the rows in the current data table anything that is greater than zero
        ' should allow the user to edit the current consignment line.

        Try

            ' Set the cursor to wait whilst we do some processing
            Me.Cursor = Cursors.WaitCursor

            ' Nothing as the detail ID opens the line editor for a new line. The grid is reloaded
            ' only when the editor returns OK.
            If frmConsignment_Entry_Details.ShowDialog(CurrentUser, Nothing, dtpExpectedDate.Value, chkOwnSupplier.Checked, supEntry, booIsReadOnly) = Windows.Forms.DialogResult.OK Then

                LoadDetails()

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry.cmdNewLine_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow             ' Return the Cursor back to the normal arrow
            ' The edit button is disabled after every add attempt, whether it succeeded or failed.
            cmdEdit.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' The key and ID columns are always hidden. Despatchable is shown only for own supply, either
    ''' with the box ticked or with the own supplier selected.
    ''' </summary>
    Public Sub AddFormatColumns()

        Try
            ' Does nothing before the load completes, because the grid columns may not exist yet.
            If booIsFormLoaded Then
                dgConsignmentLines.Columns("ProductID").Visible = False
                dgConsignmentLines.Columns("FieldID").Visible = False
                dgConsignmentLines.Columns("PlotID").Visible = False
                dgConsignmentLines.Columns("PlotRefID").Visible = False
                dgConsignmentLines.Columns("CustomerID").Visible = False
                dgConsignmentLines.Columns("ProductGroupID").Visible = False
                dgConsignmentLines.Columns("ID").Visible = False
                dgConsignmentLines.Columns("Tag").Visible = False
                dgConsignmentLines.Columns("Country").Visible = False
                dgConsignmentLines.Columns("Region").Visible = False
                dgConsignmentLines.Columns("PreferredCustomer").Visible = False
                dgConsignmentLines.Columns("Customer").Visible = False
                dgConsignmentLines.Columns("Variety").Visible = False
                dgConsignmentLines.Sort(dgConsignmentLines.Columns("Product Name"), System.ComponentModel.ListSortDirection.Ascending)

                If Not chkOwnSupplier.Checked Then
                    If cboSupplier.SelectedValue Is Nothing Then
                        dgConsignmentLines.Columns("Despatchable").Visible = False

                    Else
                        ' Use the OwnSupplier setting value not the value in the settings file as that may not be the same
                        If OwnSupplierID.ToString = cboSupplier.SelectedValue.ToString Then       ' If the two values are the same then the own supplier is the value held in the row
                            dgConsignmentLines.Columns("Despatchable").Visible = True
                        Else
                            dgConsignmentLines.Columns("Despatchable").Visible = False
                        End If
                    End If

                Else
                    dgConsignmentLines.Columns("Despatchable").Visible = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Public Sub LoadDetails()

        Try


            dgConsignmentLines.DataSource = dvConsignmentLines
            ' Once the grid has any rows, the own-supplier choice is locked. An empty table leaves
            ' the checkbox enabled.
            If dgConsignmentLines.Rows.Count > 0 Then
                ' Once we have read the supplier from the settings file then disable the own supplier checkbox
                '    and make it readonly

                chkOwnSupplier.Enabled = False
                AddFormatColumns()

            End If

        Catch ex As Exception
            ' The method name is appended after a carriage return and the error is rethrown. The
            ' caller shows and logs it.
            Throw New Exception(String.Format("{0}, {1}, {2}", ex.Message, Chr(13), "Consignments.frmConsignment_Entry.LoadDetails"))
        End Try

    End Sub

    Private Sub hlpOwnSupplier_Click(sender As Object, e As EventArgs) Handles hlpOwnSupplier.Click
        Try
            MessageBox.Show(DalviTra.Template.TemplateValue("Help_Own_Supplier"), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry.hlpOwnSupplier_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Disposing the form here also closes it, and the caller receives the Cancel result set on
        ' this button.
        MyBase.Dispose()
    End Sub

    Private Sub cboSupplier_Enter(sender As Object, e As EventArgs) Handles cboSupplier.Enter
    End Sub

    Private Sub cboSupplier_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSupplier.SelectedIndexChanged
        Dim guidType As Type
        Dim objType As Type

        Try
            If cboSupplier.SelectedValue IsNot Nothing Then
                objType = cboSupplier.SelectedValue.GetType
                guidType = GetType(Guid)

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry.cboSupplier_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)


        End Try

    End Sub


    Private Sub chkOwnSupplier_CheckedChanged(sender As Object, e As EventArgs) Handles chkOwnSupplier.CheckedChanged
        ' Change the enables on the supplier combo box so that the user cannot select something else
        ' Populate the value with the own supplier guid
        Try
            ' Ignored until the load completes, so the Checked values set during load do not touch
            ' the grid.
            If booIsFormLoaded Then
                If chkOwnSupplier.Checked Then
                    cboSupplier.SelectedValue = OwnSupplierID
                    cboSupplier.Enabled = False

                    dgConsignmentLines.Columns("FieldID").Visible = True
                    dgConsignmentLines.Columns("Field Name").Visible = True
                    dgConsignmentLines.Columns("PlotID").Visible = True
                    dgConsignmentLines.Columns("Plot Name").Visible = True
                    dgConsignmentLines.Columns("PlotRefID").Visible = True
                    dgConsignmentLines.Columns("Plot Ref").Visible = True
                    dgConsignmentLines.Columns("Order Line Value").Visible = False
                    dgConsignmentLines.Columns("Vat").Visible = False
                    dgConsignmentLines.Columns("Total Value").Visible = False

                    cboGang.Enabled = True
                Else
                    cboSupplier.Enabled = True
                    cboSupplier.SelectedValue = DalviTra.Settings.Setting("OwnSupplier", False)
                    dgConsignmentLines.Columns("FieldID").Visible = False
                    dgConsignmentLines.Columns("Field Name").Visible = False
                    dgConsignmentLines.Columns("PlotID").Visible = False
                    dgConsignmentLines.Columns("Plot Name").Visible = False
                    dgConsignmentLines.Columns("PlotRefID").Visible = False
                    dgConsignmentLines.Columns("Plot Ref").Visible = False
                    dgConsignmentLines.Columns("Order Line Value").Visible = True     ' Ensure that these columns are visible when an own supplier is not required
                    dgConsignmentLines.Columns("Vat").Visible = True
                    dgConsignmentLines.Columns("Total Value").Visible = True

                    cboGang.Enabled = False
                End If
                ' Vat and Total Value end up hidden whichever branch ran.
                dgConsignmentLines.Columns("Vat").Visible = False
                dgConsignmentLines.Columns("Total Value").Visible = False
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry.chkOwnSupplier_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' SelectedValue can be a DataRowView between setting DataSource and ValueMember at load. The
    ''' Guid test keeps that from turning the lights green, and any other non-Guid value leaves the
    ''' lights unchanged.
    ''' </summary>
    Private Sub cboVehicle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboVehicle.SelectedValueChanged
        ' If the user chooses a vehicle then change the images so that they appear green instead of red
        Try
            If Not cboVehicle.SelectedValue Is Nothing Then
                If cboVehicle.SelectedValue.GetType Is GetType(Guid) Then
                    imgVehicle_Left.Image = My.Resources.Resources.GreenLight_Left
                    imgVehicle_Right.Image = My.Resources.Resources.GreenLight_Right
                End If
            Else
                imgVehicle_Left.Image = My.Resources.Resources.RedLight_Left
                imgVehicle_Right.Image = My.Resources.Resources.RedLight_Right

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry.cboVehicle_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim newStatus As DalviTra.Status
        Try

            ' When saving the consignment header we need a status to write in the default status field - we can tell what if its a new 
            ' consignment as the ID will be empty.  If we don't clear this now then the consignment header record ID will not be 
            ' be allocated automatically
            newStatus = New DalviTra.Status("NEW", "CONSIGNMENT")
            If Consignment_Header Is Nothing Then
                Consignment_Header = New DalviTra.Consignment
            End If
            ' [22/12/2009]
            ' NO not necessarily.  In the case of the old consignment header being saved for the first time the ID will be empty as we just created the header, however, 
            ' if the header was originally saved from WoodStar then the header will need to be saved first so it will need updating as the status may have become OPEN and
            ' will no longer be new.
            If Consignment_Header.ID = Guid.Empty Then
                ' Reaching here means the header is new (empty ID), so it gets the NEW status.
                ' Headers that already have an ID keep their current status.
                My.Settings.Save()
                Consignment_Header.Status = newStatus.ID
            End If

            If cboVehicle.SelectedValue Is Nothing Then
                If sender Is cmdNewReceipts Then
                    Throw New Exception(My.Resources.Strings.No_Vehicle)
                End If
                MessageBox.Show(My.Resources.Strings.No_Vehicle, My.Resources.Strings.Missing_Data_Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            ElseIf cboVehicle.SelectedValue.ToString = Guid.Empty.ToString Then
                If sender Is cmdNewReceipts Then
                    Throw New Exception("You must enter a vehicle")
                Else
                    MessageBox.Show("You must enter a vehicle", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If

            End If

            Consignment_Header.OrderDate = dtpOrderDate.Value
            Consignment_Header.ExpectedDate = dtpExpectedDate.Value
            ' New Guid requires the selected value to be in Guid form. Nothing and the empty Guid
            ' have already been turned away above.
            Consignment_Header.Vehicle = New Guid(cboVehicle.SelectedValue.ToString)
            Consignment_Header.CreatedBy = CurrentUser.ID
            Consignment_Header.ModifiedBy = CurrentUser.ID
            Consignment_Header.PurchaseOrder = txtPurchaseOrder.Text
            ' Picking the "None" row stores Guid.Empty as the gang.
            Consignment_Header.Gang = cboGang.SelectedValue

            ' When no supplier is selected, the header falls back to the own supplier ID.
            If cboSupplier.SelectedValue Is Nothing Then
                Consignment_Header.Supplier = OwnSupplierID
            Else
                Consignment_Header.Supplier = cboSupplier.SelectedValue
            End If


            ' The OwnSupplier flag is written only for new headers and is only ever set to True
            ' here. Existing headers keep the value they were loaded with.
            If Consignment_Header.ID = Guid.Empty Then      ' Only store this value in the header for NEW consignments
                If chkOwnSupplier.Checked Then
                    Consignment_Header.OwnSupplier = True
                End If
            End If

            ' The header must be saved before the lines, because each line takes its HeaderID from
            ' Consignment_Header.ID just below. A new header only has an ID once this save has
            ' run.
            Consignment_Header.Save()

            ' Now save all of the lines

            For Each tmpLine As Consignment_Detail In Me.Consignment_Details

                ' Only entries in Consignment_Details whose Tag matches a row of the lines table
                ' are saved. The Tag sits inside single quotes in the filter, so a Tag containing
                ' a quote would change the expression.
                If dvConsignmentLines.Table.Select(String.Format("[Tag] = '{0}'", tmpLine.Tag)).Length > 0 Then
                    ' A line with no status is treated as new and gets the same NEW status as the
                    ' header.
                    tmpLine.HeaderID = Consignment_Header.ID

                    ' Set the status value if it is not set (it will not be set if this is a new line being added to the consignment)
                    If tmpLine.Status = Guid.Empty Then
                        tmpLine.Status = newStatus.ID
                    End If

                    tmpLine.Save()

                    ' A QA log entry is written for every saved line with a non-empty Tag, using
                    ' the notes from the first row carrying that Tag.
                    If tmpLine.Tag <> String.Empty Then
                        Dim QA_Line As System.Data.DataRow()
                        Dim newQA_Log As QA_Log

                        QA_Line = dvConsignmentLines.Table.Select(String.Format("[Tag]='{0}'", tmpLine.Tag))
                        newQA_Log = New DalviTra.QA_Log
                        newQA_Log.ConsignmentDetailID = CType(tmpLine.ID, Guid)
                        newQA_Log.EnteredBy = CurrentUser.ID
                        newQA_Log.Notes = QA_Line(0).Item("QA Log Notes").ToString
                        newQA_Log.Task = "Consignment Out of Harvest Range"
                        newQA_Log.Save()
                    End If

                End If

            Next

            ' Under the receive button the dialog result is left alone, so the form stays open
            ' until the receipt screens have closed.
            If Not sender Is cmdNewReceipts Then

                Me.DialogResult = Windows.Forms.DialogResult.OK          ' Exit the form after the record has been updated
            End If

        Catch ex As Exception
            ' When the receive button calls this, the error is rethrown with the message only and
            ' is not logged here. cmdNewReceipts_Click shows and logs it, and stops before any
            ' receipt screen opens.
            If sender Is cmdNewReceipts Then
                ' if this was called from the save button then trap this error directly but if this function was called from the cmdReceive button code then return the error to
                ' its calling function
                Throw New Exception(ex.Message)
            Else
                MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Log.Exception(CurrentUser, ex)
            End If
        End Try
    End Sub

    Protected Sub LoadData()

        Try
            ' The consignment has some lines so fetch them here
            dtpExpectedDate.Value = Consignment_Header.ExpectedDate
            dtpOrderDate.Value = Consignment_Header.OrderDate
            cboVehicle.SelectedValue = Consignment_Header.Vehicle
            cboSupplier.SelectedValue = Consignment_Header.Supplier
            lblConsignment.Text = "CONSIGNMENT NUMBER: " & Consignment_Header.ConsNo
            txtPurchaseOrder.Text = Consignment_Header.PurchaseOrder
            cboGang.SelectedValue = Consignment_Header.Gang
            ' An existing consignment keeps its saved gang.
            cboGang.Enabled = False

            ' The view is replaced here, so dvConsignmentLines refers to the loaded table from now
            ' on, including for the two columns added to it before it is bound.
            dvConsignmentLines = New DataView(DalviTra.Consignment_Detail.List(Consignment_Header.ID))
            dvConsignmentLines.Table.Columns.Add("QA Log Notes", GetType(String))
            dvConsignmentLines.Table.Columns.Add("Tag", GetType(String))
            dgConsignmentLines.DataSource = dvConsignmentLines

            ' [11/11/2011] Tidy up the data loading and allow formatting call to handle column removal
            dgConsignmentLines.Columns("ProductID").Visible = False
            dgConsignmentLines.Columns("FieldID").Visible = False
            dgConsignmentLines.Columns("PlotID").Visible = False
            dgConsignmentLines.Columns("ID").Visible = False
            ' HeaderID and StatusID must exist in the table returned by Consignment_Detail.List,
            ' or these lines throw.
            dgConsignmentLines.Columns("HeaderID").Visible = False
            dgConsignmentLines.Columns("PlotRefID").Visible = False
            dgConsignmentLines.Columns("StatusID").Visible = False
            dgConsignmentLines.Columns("ProductGroupID").Visible = False
            dgConsignmentLines.Columns("CustomerID").Visible = False
            dgConsignmentLines.Columns("Customer").Visible = False


            ' For an existing consignment the own-supplier choice is fixed from the start.
            chkOwnSupplier.Enabled = False

            ' Ensure the cells are aligned correctly
            Allignments()


        Catch ex As Exception
            ' Rethrown with the method name appended, so Consignment_Entry_Load reports it in its
            ' own message box.
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, Chr(13), "Consignments.frmConsignment_Entry.LoadData"))
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Dim selConsignment_Detail As DalviTra.Consignment_Detail
        Dim booIsReadOnly As Boolean = False
        Dim drwConsignmentLine As DataGridViewRow

        Try
            ' Set the cursor to wait whilst we do some processing
            Me.Cursor = Cursors.WaitCursor

            If dgConsignmentLines.Rows.Count > 0 Then
                If Consignment_Header.PurchaseOrder.ToUpper = "AUTO GENERATED" Then
                    MessageBox.Show(My.Resources.Strings.AutoGeneratedOrdersEditNotAllowed, My.Resources.Strings.NotSupported, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                ElseIf Not IsNothing(dgConsignmentLines.CurrentRow) Then
                    ' In this instance the datagrid passes a collection of rows and an ID of a specific row that was double clicked by the user.  
                    ' This ID will be the row that is currently selected and/or highlighted by the user.  As this row
                    ' is how the user initiates an edit we need to check that this record has been saved already - this is necessary as the user might
                    ' add a new row and click on that row before saving.  This would then toggle the selected row ID to an empty GUID
                    ' Note that we do not have to perform this test if we are editing the first row in a collection.
                    ' [20DEC2012]  In the case that no row is selected using the SelectedRow method the dgConsignmentLines will default to show the empty record row if it 
                    ' exists.  This will cause the attempted edit to fail considering the edit is looking for the corresponding ID value instead of 
                    ' delivering only the index.


                    If IsDBNull(dgConsignmentLines.CurrentRow.Cells("ID").Value) Then       ' Has the record been saved yet
                        MessageBox.Show("You cannot edit this record as it has not been saved yet", "Unable to edit", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    Else
                        ' The Current row ID could return a Guid or Nothing.  If this value is nothing then presume that this is a tagged record that has been 
                        ' added by the user but not yet saved.  You cannot access a tag directly from the datagridview so use this to allow the code to run by
                        ' setting the RowID to the ID of the Tag passed by the datagrid.
                        selConsignment_Detail = New DalviTra.Consignment_Detail(New Guid(dgConsignmentLines.CurrentRow.Cells("ID").Value.ToString))
                        ' [27/02/2014] Check whether any lines with a received quantity have been found.  If so then set to readonly
                        For Each drwConsignmentLine In dgConsignmentLines.Rows
                            ' Convert.ToInt32 turns DBNull into 0, so a line with no received
                            ' value stays editable. Any received quantity above zero opens the
                            ' line read-only.
                            If Convert.ToInt32(dgConsignmentLines.CurrentRow.Cells("Received").Value) > 0 Then
                                booIsReadOnly = True
                                cmdEdit.Enabled = False
                            End If
                        Next

                    End If
                Else
                    ' Retrieve the Row Id from the first row in the collection

                    If IsDBNull(dgConsignmentLines.Rows(0).Cells("ID").Value) Then       ' Has the record been saved yet
                        MessageBox.Show("You cannot edit this record as it has not been saved yet", "Unable to edit", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    Else
                        ' The Current row ID could return a Guid or Nothing.  If this value is nothing then presume that this is a tagged record that has been 
                        ' added by the user but not yet saved.  You cannot access a tag directly from the datagridview so use this to allow the code to run by
                        ' setting the RowID to the ID of the Tag passed by the datagrid.
                        selConsignment_Detail = New DalviTra.Consignment_Detail(New Guid((dgConsignmentLines.Rows(0).Cells("ID").Value.ToString)))

                    End If

                End If

                ' The supplier passed to the line editor comes from the saved header, not the
                ' combo box.
                Dim supEntry As New Supplier(Consignment_Header.Supplier)


                frmConsignment_Entry_Details.ShowDialog(CurrentUser, selConsignment_Detail.ID, dtpExpectedDate.Value, chkOwnSupplier.Checked, supEntry, booIsReadOnly)

            End If


        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Consignments.frmConsignment_Entry.cmdEdit_Click"))
            Log.Exception(CurrentUser, ex)

        Finally
            Me.Cursor = Cursors.Arrow             ' Return the Cursor back to the normal arrow
            ' The edit button is disabled after every edit attempt, including read-only views and
            ' failures.
            cmdEdit.Enabled = False

        End Try


    End Sub

    ''' <summary>
    ''' Right-aligns date, integer and decimal columns, then formats the money columns. "c2" uses
    ''' the current culture's currency with two decimals, so 12.5 shows as £12.50 under en-GB.
    ''' </summary>
    Public Sub Allignments()
        ' Aligns the fields in the datagrid view
        Try
            ' First align all dates, times and numeric fields to the right.  Then align specific values
            For Each dc As DataGridViewColumn In dgConsignmentLines.Columns
                If dc.ValueType Is GetType(DateTime) Then       ' To right align all date time fields
                    dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf dc.ValueType Is GetType(Integer) Then    ' To right align all integer fields
                    dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf dc.ValueType Is GetType(Decimal) Then
                    dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

            ' The price
            dgConsignmentLines.Columns("Unit Price").DefaultCellStyle.Format = "c2"
            dgConsignmentLines.Columns("Order Line Value").DefaultCellStyle.Format = "c2"
            dgConsignmentLines.Columns("Vat").DefaultCellStyle.Format = "c2"
            dgConsignmentLines.Columns("Total Value").DefaultCellStyle.Format = "c2"

            If chkOwnSupplier.Checked Then
                dgConsignmentLines.Columns("Order Line Value").Visible = False
                dgConsignmentLines.Columns("Vat").Visible = False
                dgConsignmentLines.Columns("Total Value").Visible = False
            Else
                dgConsignmentLines.Columns("Order Line Value").Visible = True
                dgConsignmentLines.Columns("Vat").Visible = True
                dgConsignmentLines.Columns("Total Value").Visible = True
            End If

            ' Vat and Total Value end up hidden whatever the own-supplier state.
            dgConsignmentLines.Columns("Vat").Visible = False
            dgConsignmentLines.Columns("Total Value").Visible = False

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Consignments.frmConsignments.Allignments"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgConsignmentLines_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgConsignmentLines.CellDoubleClick
        Try
            ' The double-click reuses the edit handler, passing the form as sender.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Consignments.frmConsignments_Entry.dgConsignmentLines_CellDoubleClick"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdNewReceipts_Click(sender As Object, e As EventArgs) Handles cmdNewReceipts.Click
        Dim consignmentDetails As DalviTra.Consignment_Detail
        Dim priProduct As DalviTra.Product
        Dim frmReceive As Consignment_Receipts.frmPallet_Creation
        Dim frmLines As Consignment_Receipts.frmConsignment_Lines

        Try
            ' Check that there are detail lines in the grid - if there are none then there is nothing to be received so exit the function
            If dgConsignmentLines.Rows.Count = 0 Then
                ' With no lines there is nothing to receive, so the header is not saved either.
                MessageBox.Show(My.Resources.Strings.No_Consignment_Lines, My.Resources.Strings.Missing_Data_Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            Else
                ' First call save to save the header data for this screen
                ' Note that I am using the Sende to identify the source of the call and the fact that it was from the cmdReceive 
                ' button click event.  The code uses this information to handle errors correctly
                cmdSave_Click(cmdNewReceipts, e)


                ' [01/06/2014]  In here check whether the product that we have specified is a binproduct or not.  If it is not then call the receiving pane from here with
                ' the consignment detail that has been selected.  If it is a binproduct then call the consignment lines receiving screen and pass the consignment header.

                If dgConsignmentLines.Rows.Count = 1 And DalviTra.Settings.Setting("WoodStarConnection", False).Length = 0 Then
                    ' This branch runs only for a single line with an empty connection setting.
                    ' The line goes straight to pallet creation or, for a bin product, to the
                    ' lines screen. Every other case opens the lines screen for the whole header.
                    Dim selID As Guid

                    ' A DBNull ID gives an empty string, so TryParse leaves selID as Guid.Empty.
                    ' The first detail row is then fetched from the database, where the save above
                    ' has just stored it. That lookup throws if the list comes back empty.
                    Guid.TryParse(dgConsignmentLines.Rows(0).Cells("ID").Value.ToString, selID)
                    If selID = Guid.Empty Then          ' Check that the row selected is not empty 
                        ' Get the GUID of the first consignment detail line 
                        Guid.TryParse(DalviTra.Consignment_Detail.List(Consignment_Header.ID).Rows(0).Item("ID").ToString, selID)
                    End If
                    consignmentDetails = New DalviTra.Consignment_Detail(selID)
                    priProduct = New DalviTra.Product(consignmentDetails.ProductID)

                    ' Now check whether the supplier passed by the consignment detail has expired accreditations.
                    ' [19/07/2021] updated to return the condition of supplier accreditations
                    If consignmentDetails.SupplierAccreditationsValid = False Then
                        Dim state As String = New DalviTra.Supplier(Consignment_Header.Supplier).EvaluateAccreditations()

                        ' State is compared in upper case. WARNING asks the user, with No as the
                        ' default button. FAIL stops the receipt. Any other state carries on.
                        If state.ToUpper() = "WARNING" Then
                            If MessageBox.Show(My.Resources.Strings.Supplier_Accreditation_Warning_Body, My.Resources.Strings.Supplier_Accreditation_Warning_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                                Exit Sub
                            End If

                        ElseIf state.ToUpper() = "FAIL" Then
                            MessageBox.Show(My.Resources.Strings.Supplier_Accreditation_Fail_Body, My.Resources.Strings.Supplier_Accreditation_Fail_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If

                    If priProduct.BinProduct Then
                        ' This line is a BinProduct and WoodStar is not connected to this category.  The user should 
                        ' be prompted and informed to select the purchase order from the list and that the order lines will then be presented
                        ' so the pallets can be created.

                        frmLines = New Consignment_Receipts.frmConsignment_Lines
                        frmLines.ShowDialog(CurrentUser, Consignment_Header)

                    Else
                        frmReceive = New Consignment_Receipts.frmPallet_Creation
                        frmReceive.ShowDialog(CurrentUser, consignmentDetails)

                    End If
                Else

                    frmLines = New Consignment_Receipts.frmConsignment_Lines
                    frmLines.ShowDialog(CurrentUser, Consignment_Header)

                End If


            End If
            ' OK is returned once the receipt screens close, whatever they return. A failed save
            ' never reaches here, because its error lands in the catch below.
            Me.DialogResult = Windows.Forms.DialogResult.OK     ' Exit the form and tell the calling form that the process was ok.


        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Consignments.frmConsignments_Entry.cmdNewReceipts_Click"))
            Log.Exception(CurrentUser, ex)

        End Try
    End Sub

End Class
