' Builds or edits a product specification from a product's QA attributes. A caller opens it
' through the ShowDialog overload that takes a user and a product. That overload picks the
' product's existing specification header, or a new one, and runs LoadData, which fills the combo
' boxes, binds a view of the product's attributes to the grid, adds editing columns, merges in the
' chosen specification's detail rows and sets each row's Min and Max values from its data type.
' The shared view dvSpecifcation is the state that every handler reads and rewrites. Saving writes
' the header first, then one detail for each ticked row, linked by the header's ID.
Imports DalviTra
Imports Common_Tasks

Public Class frmQA_Attribute_Generate_Specification

#Region "Variables"
    ''' <summary>
    ''' Header being edited: replaced whenever cboSpecification changes and written by
    ''' cmdSave_Click.
    ''' </summary>
    Private Specification As Product_Specification_Header
    Private Product As Product
    Private CurrentUser As User

    ''' <summary>
    ''' Starts with no underlying table, which is why several methods test Table for Nothing;
    ''' LoadDetails replaces it with a view over the product's attribute table.
    ''' </summary>
    Private dvSpecifcation As DataView = New DataView
#End Region

#Region "Functions"
    ''' <summary>
    ''' Stores the user and product, chooses the header and loads all data; a loading error is shown
    ''' and logged, but the dialog still opens because MyBase.ShowDialog runs after the Try block.
    ''' </summary>
    Public Overloads Function ShowDialog( _
        ByVal _User As User, _
        ByVal _Product As Product) _
        As System.Windows.Forms.DialogResult

        Try
            Me.Cursor = Cursors.WaitCursor

            Me.CurrentUser = _User
            Me.Product = _Product

            ' Guid.Empty means the product has no specification yet, so a fresh header is used;
            ' otherwise the existing header is loaded by the product's specification ID.
            If Me.Product.Specification = Guid.Empty Then
                Me.Specification = New Product_Specification_Header
            Else
                Me.Specification = New Product_Specification_Header(Me.Product.Specification, False)
            End If

            ' FirstLoad True makes LoadDetails preselect the product's own group and specification
            ' in the combo boxes.
            Me.LoadData(True)
        Catch ex As Exception
            MessageBox.Show( _
            ex.Message, _
            "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.ShowDialog", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Error)

            Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

        Return MyBase.ShowDialog()
    End Function
    ''' <summary>
    ''' Hides the base parameterless ShowDialog so the form cannot open without a user and product:
    ''' it shows an error message and returns Cancel without displaying the form.
    ''' </summary>
    Public Overloads Function ShowDialog() As DialogResult

        Try
            MessageBox.Show( _
                My.Resources.Strings.Invalid_Startup_Call_Body, _
                My.Resources.Strings.Invalid_Startup_Call_Caption, _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        Catch ex As Exception
            ' A failure while showing the message is rethrown with this method's name appended
            ' after " | ", the same pattern every private method here uses.
            Throw New Exception( _
                String.Format( _
                "{0} | {1}", _
                ex.Message, _
                "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.ShowDialog"), _
                ex.InnerException)
        End Try

        Return System.Windows.Forms.DialogResult.Cancel
    End Function
    ''' <summary>
    ''' The order matters: LoadDetails creates the table, AddFormatToColumns adds the Use On Spec,
    ''' Ranged Type, Min Value, Max Value and DetailID columns that LoadOldSpecificationDetails
    ''' writes into, and CheckDataTypes then fills the Min and Max values.
    ''' </summary>
    Private Sub LoadData(Optional ByVal FirstLoad As Boolean = False)
        Try
            Me.Cursor = Cursors.WaitCursor

            LoadDetails(FirstLoad)


            AddFormatToColumns()

            LoadOldSpecificationDetails()

            CheckDataTypes()

            ' Applies the Select All box's current state to each non-image row's Use On Spec cell.
            chkSelectAll_CheckedChanged(Me, New EventArgs())
            ' Runs the formatting a second time, now that old detail rows have been appended and
            ' values set; the columns already exist, so only the placing, hiding and handler calls
            ' do work.
            AddFormatToColumns()
        Catch ex As Exception
            Throw New Exception( _
                String.Format( _
                "{0} | {1}", _
                ex.Message, _
                "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.LoadData"), _
                ex.InnerException)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' Fills the product group, specification and customer combo boxes, then binds the grid to a
    ''' fresh view of the product's attributes with image attributes removed.
    ''' </summary>
    Private Sub LoadDetails(Optional ByVal FirstLoad As Boolean = False)
        Try

            Me.cboProductGroup.DataSource = Product_Group.ProductGroups(True, False, Me.Product.ProductGroup, True)
            Me.cboProductGroup.ValueMember = "ID"
            Me.cboProductGroup.DisplayMember = "Name"

            ' Only the first load preselects the product's group, so later reloads keep the user's
            ' choice.
            If FirstLoad Then Me.cboProductGroup.SelectedValue = Me.Product.ProductGroup

            ' The specification list is filtered by the product's own group, not by the group
            ' combo's selection.
            Dim dtSpecification As DataTable = Product_Specification_Header.List(True, Me.Product.ProductGroup)

            ' A "New Specification" row with ID Guid.Empty is appended;
            ' cboSpecification_SelectedIndexChanged treats that ID as a request for a new header.
            Dim Drow = dtSpecification.NewRow
            Drow("ID") = Guid.Empty
            Drow("Reference") = "New Specification"
            dtSpecification.Rows.Add(Drow)

            Me.cboSpecification.DataSource = dtSpecification
            Me.cboSpecification.ValueMember = "ID"
            Me.cboSpecification.DisplayMember = "Reference"

            ' Setting DataSource or SelectedValue can raise cboSpecification_SelectedIndexChanged
            ' before the attribute view has a table, so that handler checks Table for Nothing.
            If FirstLoad Then Me.cboSpecification.SelectedValue = Me.Product.Specification

            'Customer
            Dim DTCustomer = Customer.List(True, Nothing)

            ' A "No Customer" row with ID Guid.Empty gives cmdSave_Click a value that always
            ' parses as a Guid.
            Drow = DTCustomer.NewRow()
            Drow("ID") = Guid.Empty
            Drow("Name") = "No Customer"

            DTCustomer.Rows.Add(Drow)

            Me.cboCustomer.DataSource = DTCustomer
            Me.cboCustomer.ValueMember = "ID"
            Me.cboCustomer.DisplayMember = "Name"

            ' The customer is preselected only when the header has one; otherwise the combo keeps
            ' its default selection.
            If Not Me.Specification.Customer = Guid.Empty Then Me.cboCustomer.SelectedValue = Me.Specification.Customer
            dvSpecifcation = New DataView(QA_Product_Attribute.List(True, Me.Product.ID, Nothing))

            ' Delete only marks image rows; the AcceptChanges below removes the marked rows from
            ' the table, so the grid never shows image attributes.
            If dvSpecifcation.Table.Rows.Count > 0 Then
                For Each AttributeRow As DataRow In dvSpecifcation.Table.Rows
                    If AttributeRow("Data Type").ToString.ToUpper() = "IMAGE" Then
                        AttributeRow.Delete()
                    End If
                Next
            End If
            dvSpecifcation.Table.AcceptChanges()

            Me.dgSpecificationItemDetails.DataSource = dvSpecifcation
        Catch ex As Exception
            Throw New Exception( _
                String.Format( _
                "{0} | {1}", _
                ex.Message, _
                "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.LoadDetails"), _
                ex.InnerException)
        End Try
    End Sub
    ''' <summary>
    ''' Merges the current header's detail rows into the attribute table, matching them by Name. A
    ''' detail with no matching attribute becomes a new row. A matched attribute gets the detail's
    ''' ID in DetailID, so a later save passes that ID instead of Guid.Empty.
    ''' </summary>
    Private Sub LoadOldSpecificationDetails()
        Try
            'Get Items from Specification
            Dim dtOldDetail As DataTable = Product_Specification_Detail.List(Me.Specification.ID)

            'Append new specification to Attributes
            If dtOldDetail.Rows IsNot Nothing And dvSpecifcation.Table IsNot Nothing Then

                If dtOldDetail.Rows.Count > 0 Then
                    For Each oldDetailRow As DataRow In dtOldDetail.Rows
                        ' Single quotes in the name are doubled for the Select filter; for example
                        ' O'Neil becomes [Name] = 'O''Neil'.
                        Dim DRow = dvSpecifcation.Table.Select(String.Format("[Name] = '{0}'", oldDetailRow("Name").ToString().Replace("'", "''")))
                        ' No attribute has this name, so the detail exists only on the
                        ' specification and is added as its own row.
                        If DRow.Count = 0 Then

                            Dim Item = dvSpecifcation.Table.NewRow
                            Item("Name") = oldDetailRow("Name")
                            Item("Min Value") = oldDetailRow("Min Value")
                            Item("Max Value") = oldDetailRow("Max Value")
                            Item("Sort Order") = oldDetailRow("Sort Order")
                            ' Only a ranged detail sets Data Type, to Numeric; CheckDataTypes then
                            ' marks it Ranged Type, and other added rows keep Data Type unset.
                            If oldDetailRow("Ranged Type").ToString().ToUpper() = "TRUE" Then
                                Item("Data Type") = "Numeric"
                            End If

                            ' DetailID is filled from the detail's own ID text, parsed as a Guid.
                            Item("DetailID") = New Guid(oldDetailRow("ID").ToString())
                            dvSpecifcation.Table.Rows.Add(Item)

                            ' Each added row is committed at once, so it shows the Unchanged row
                            ' state like the rows loaded from the database.
                            dvSpecifcation.Table.AcceptChanges()

                        Else

                            If DRow(0)("Product") Is Nothing Then
                                DRow(0)("DetailID") = New Guid(oldDetailRow("ID").ToString())
                            Else


                                ' A matched row whose Product is empty text or Guid.Empty takes
                                ' the detail's ID directly.
                                If DRow(0)("Product").ToString() = String.Empty Or DRow(0)("Product").ToString() = Guid.Empty.ToString() Then
                                    DRow(0)("DetailID") = New Guid(oldDetailRow("ID").ToString())
                                Else

                                    If dvSpecifcation.Table.Select(String.Format("[Name] = '{0}'", oldDetailRow("Name").ToString().Replace("'", "''"))).Count > 0 Then

                                        DRow(0)("DetailID") = New Guid(oldDetailRow("ID").ToString())
                                    Else

                                        DRow(0)("DetailID") = Guid.Empty

                                    End If
                                End If


                            End If


                        End If


                    Next
                End If
            End If

        Catch ex As Exception
            Throw New Exception( _
                String.Format( _
                "{0} | {1}", _
                ex.Message, _
                "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.LoadOldSpecificationDetails"), _
                ex.InnerException)
        End Try
    End Sub
    ''' <summary>
    ''' Adds the editing columns that the attribute query does not supply, places them next to Name
    ''' or Sort Order, hides ID and internal columns, and adds a fill column. Each column is added
    ''' only when it is missing, so the method can run several times: LoadData calls it twice and
    ''' the Load event may call it again.
    ''' </summary>
    Private Sub AddFormatToColumns()
        Try


            If dvSpecifcation.Table.Columns("Use On Spec") Is Nothing Then
                Dim USESPEC = New DataColumn
                USESPEC.ColumnName = "Use On Spec"
                ' Use On Spec defaults to True, so rows added later, such as rows from old
                ' details, start ticked.
                USESPEC.DefaultValue = True
                USESPEC.DataType = GetType(Boolean)
                dvSpecifcation.Table.Columns.Add(USESPEC)

            End If

            If Not dgSpecificationItemDetails.Columns("Use On Spec") Is Nothing Then
                ' Puts Use On Spec just left of Name; if Name shows at index 3, Use On Spec gets
                ' index 2.
                Me.dgSpecificationItemDetails.Columns("Use On Spec").DisplayIndex = (Me.dgSpecificationItemDetails.Columns("Name").DisplayIndex) - 1
            End If


            If dvSpecifcation.Table.Columns("Ranged Type") Is Nothing Then
                Dim RANGED = New DataColumn
                RANGED.ColumnName = "Ranged Type"
                RANGED.DefaultValue = True
                RANGED.DataType = GetType(Boolean)
                dvSpecifcation.Table.Columns.Add(RANGED)

            End If

            If Not dgSpecificationItemDetails.Columns("Ranged Type") Is Nothing Then
                ' Puts Ranged Type just right of Name.
                Me.dgSpecificationItemDetails.Columns("Ranged Type").DisplayIndex = (Me.dgSpecificationItemDetails.Columns("Name").DisplayIndex) + 1
            End If


            ' Max Value and Min Value are added untyped, which makes them String columns; both are
            ' filled with text from old details and by CheckDataTypes.
            If dvSpecifcation.Table.Columns("Max Value") Is Nothing Then
                Dim MaxValue = New DataColumn
                MaxValue.ColumnName = "Max Value"
                dvSpecifcation.Table.Columns.Add(MaxValue)

            End If

            If dvSpecifcation.Table.Columns("Min Value") Is Nothing Then
                Dim MinValue = New DataColumn
                MinValue.ColumnName = "Min Value"
                dvSpecifcation.Table.Columns.Add(MinValue)
            End If
            dvSpecifcation.Table.AcceptChanges()
            If Not dgSpecificationItemDetails.Columns("Max Value") Is Nothing Then
                ' Max Value goes just before Sort Order, then Min Value just before Max Value, so
                ' the columns read Min, Max, Sort Order.
                Me.dgSpecificationItemDetails.Columns("Max Value").DisplayIndex = (Me.dgSpecificationItemDetails.Columns("Sort Order").DisplayIndex) - 1
            End If
            If Not dgSpecificationItemDetails.Columns("Min Value") Is Nothing Then
                Me.dgSpecificationItemDetails.Columns("Min Value").DisplayIndex = (Me.dgSpecificationItemDetails.Columns("Max Value").DisplayIndex) - 1
            End If


            ' DetailID is a Guid defaulting to Guid.Empty, which both the save code and the
            ' specification handler read as "not linked to a saved detail".
            If dvSpecifcation.Table.Columns("DetailID") Is Nothing Then
                Dim detailID As New DataColumn
                With detailID
                    .ColumnName = "DetailID"
                    .DataType = GetType(Guid)
                    .DefaultValue = Guid.Empty
                End With

                dvSpecifcation.Table.Columns.Add(detailID)
            End If

            ' Under Mono the grid shows no column added to its table after binding: bind it again.
            If dgSpecificationItemDetails.Columns("DetailID") Is Nothing Then
                Me.dgSpecificationItemDetails.DataSource = Nothing
                Me.dgSpecificationItemDetails.DataSource = dvSpecifcation
            End If

            ' Hides every Guid-typed grid column, DetailID among them.
            For Each Column As DataGridViewColumn In dgSpecificationItemDetails.Columns
                If Column.ValueType Is GetType(Guid) Then
                    Column.Visible = False
                End If
            Next


            ' Makes the Enabled check boxes two-state, so they show only ticked or unticked.
            DirectCast(Me.dgSpecificationItemDetails.Columns("Enabled"), DataGridViewCheckBoxColumn).ThreeState = False

            ' Runs the specification-change logic with LoadData False: it drops or unlinks rows
            ' tied to other specifications and shows the header's fields, but leaves the detail
            ' merge to LoadData itself.
            Me.cboSpecification_SelectedIndexChanged(Me, New EventArgs(), False)

            ' Reapplies Select All, because the handler above may have deleted rows.
            Me.chkSelectAll_CheckedChanged(Me, New EventArgs())

            'FORMAT GRID
            Me.dgSpecificationItemDetails.AutoGenerateColumns = False

            ' adds blank column to the grid to autosize to fill gap
            If Me.dgSpecificationItemDetails.Columns("Spacer") Is Nothing Then
                ' An unbound, read-only spacer column fills the leftover grid width and is kept
                ' just after Sort Order.
                Me.dgSpecificationItemDetails.Columns.Add("Spacer", String.Empty)
                Me.dgSpecificationItemDetails.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Me.dgSpecificationItemDetails.Columns("Spacer").ReadOnly = True
                Me.dgSpecificationItemDetails.Columns("Spacer").DisplayIndex = (Me.dgSpecificationItemDetails.Columns("Sort Order").DisplayIndex) + 1
            Else
                'Move it back to the end
                Me.dgSpecificationItemDetails.Columns("Spacer").DisplayIndex = (Me.dgSpecificationItemDetails.Columns("Sort Order").DisplayIndex) + 1
            End If
            ' Each named column must exist in the bound data, or Columns(name) returns Nothing and
            ' setting Visible throws, which the Catch rethrows with this method's name.
            Me.dgSpecificationItemDetails.Columns("Data Type").Visible = False
            Me.dgSpecificationItemDetails.Columns("Decimal Places").Visible = False
            Me.dgSpecificationItemDetails.Columns("Affects RAG Result").Visible = False
            Me.dgSpecificationItemDetails.Columns("Mandatory").Visible = False
            Me.dgSpecificationItemDetails.Columns("Min Number").Visible = False
            Me.dgSpecificationItemDetails.Columns("Max Number").Visible = False
            Me.dgSpecificationItemDetails.Columns("Finished Product Check").Visible = False
            Me.dgSpecificationItemDetails.Columns("Level of Check").Visible = False
            Me.dgSpecificationItemDetails.Columns("Green Min Value").Visible = False
            Me.dgSpecificationItemDetails.Columns("Green Max Value").Visible = False
            Me.dgSpecificationItemDetails.Columns("Amber Min Value").Visible = False
            Me.dgSpecificationItemDetails.Columns("Amber Max Value").Visible = False
            Me.dgSpecificationItemDetails.Columns("Boolean Fails On").Visible = False
            Me.dgSpecificationItemDetails.Columns("ID").Visible = False
        Catch ex As Exception
            Throw New Exception( _
                String.Format( _
                "{0} | {1}", _
                ex.Message, _
                "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.AddFormatToColumns"), _
                ex.InnerException)
        End Try
    End Sub
    ''' <summary>
    ''' Sets each row's Min and Max values according to its data type and the green or amber radio
    ''' choice, commits them, then sets grid cells to hide image rows and set the Ranged Type flag.
    ''' </summary>
    Private Sub CheckDataTypes()
        Try


            If dvSpecifcation.Table IsNot Nothing Then
                'Check all data types and fix up amber/green violations and boolean values
                For Each ChildRow As DataRow In dvSpecifcation.Table.Rows
                    If Not ChildRow("ID") Is Nothing Then
                        If ChildRow("Data Type").ToString.ToUpper() = "Boolean".ToUpper() Then

                            ChildRow("Max Value") = String.Empty
                            ' For Boolean rows, Min holds the passing value, the opposite of
                            ' Boolean Fails On: Fails On "True" gives Min "False", and any other
                            ' value gives "True".
                            ChildRow("Min Value") = IIf(ChildRow("Boolean Fails On").ToString().ToUpper() = "TRUE", "False", "True")

                        ElseIf ChildRow("Data Type").ToString.ToUpper() = "String (Single Line)".ToUpper() Then
                            ' String attributes have no limits, so both values are cleared.
                            ChildRow("Max Value") = String.Empty
                            ChildRow("Min Value") = String.Empty
                        ElseIf ChildRow("Data Type").ToString.ToUpper() = "String (Multi Line)".ToUpper() Then

                            ChildRow("Max Value") = String.Empty
                            ChildRow("Min Value") = String.Empty

                        ElseIf Me.optGreenValues.Checked Then 'reset the values to the greens if they are using green

                            ' With green chosen, a value that is empty or still equals the amber
                            ' limit is replaced by the green limit. For example, with Amber Max 10
                            ' and Green Max 8, a Max of 10 becomes 8, while a Max of 9 that the
                            ' user typed is kept.
                            If ChildRow("Max Value").ToString() = ChildRow("Amber Max Value").ToString() Or ChildRow("Max Value").ToString() = String.Empty Then ChildRow("Max Value") = ChildRow("Green Max Value")
                            If ChildRow("Min Value").ToString() = ChildRow("Amber Min Value").ToString() Or ChildRow("Min Value").ToString() = String.Empty Then ChildRow("Min Value") = ChildRow("Green Min Value")
                        ElseIf Me.optAmberValues.Checked Then 'reset the values to the ambers if they are using amber

                            ' Does the same as the green branch in reverse, so switching the radio
                            ' flips only the values the user has not edited.
                            If ChildRow("Max Value").ToString() = ChildRow("Green Max Value").ToString() Or ChildRow("Max Value").ToString() = String.Empty Then ChildRow("Max Value") = ChildRow("Amber Max Value")
                            If ChildRow("Min Value").ToString() = ChildRow("Green Min Value").ToString() Or ChildRow("Min Value").ToString() = String.Empty Then ChildRow("Min Value") = ChildRow("Amber Min Value")
                        End If
                    End If


                Next
                dvSpecifcation.Table.AcceptChanges()


                'Setting check box values and Grid visible properties
                For Each SelectedDgRow As DataGridViewRow In dgSpecificationItemDetails.Rows

                    ' The current cell is cleared first because WinForms will not hide the row
                    ' that holds the current cell.
                    If SelectedDgRow.Cells("Data Type").Value.ToString.ToUpper() = "Image".ToUpper Then
                        dgSpecificationItemDetails.CurrentCell = Nothing

                        SelectedDgRow.Cells("Use On Spec").Value = False
                        SelectedDgRow.Visible = False

                    End If

                    ' Ranged Type is True only for Numeric and Calculated Percentage rows; it is
                    ' written through the grid cells, not the table.
                    If SelectedDgRow.Cells("Data Type").Value.ToString.ToUpper() = "Numeric".ToUpper Or SelectedDgRow.Cells("Data Type").Value.ToString.ToUpper() = "Calculated Percentage".ToUpper Then
                        SelectedDgRow.Cells("Ranged Type").Value = True

                    Else
                        SelectedDgRow.Cells("Ranged Type").Value = False

                    End If


                Next

            End If
        Catch ex As Exception
            Throw New Exception( _
                String.Format( _
                "{0} | {1}", _
                ex.Message, _
                "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.CheckDataTypes"), _
                ex.InnerException)
        End Try
    End Sub
    ''' <summary>
    ''' Handles both radio buttons, so it runs whenever either one changes its checked state.
    ''' </summary>
    Private Sub DefaultRAGValuesChanged() Handles optAmberValues.CheckedChanged, optGreenValues.CheckedChanged

        Try
            'CheckDataTypes will make sure that they are in line with the new threshold
            CheckDataTypes()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.DefaultRAGValuesChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Rejects a blank reference, copies the form fields into the header and saves it, then saves
    ''' one detail for each ticked row; DialogResult is set to OK only when nothing threw.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            If Me.txtReference.Text.Trim() = String.Empty Then
                MessageBox.Show( _
                My.Resources.Strings.Specification_Reference_Black_Body, _
                My.Resources.Strings.Specification_Reference_Black_Caption, _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)

                Me.Cursor = Cursors.Arrow
                Exit Sub
            End If

            ' SelectedValue is parsed as a Guid; the "No Customer" row gives Guid.Empty.
            Me.Specification.Customer = New Guid(Me.cboCustomer.SelectedValue.ToString())
            Me.Specification.Enabled = True
            Me.Specification.LastModified = Now
            Me.Specification.LastModifiedBy = Me.CurrentUser.ID
            Me.Specification.ProductGroup = New Guid(Me.cboProductGroup.SelectedValue.ToString())
            Me.Specification.Reference = Me.txtReference.Text
            Me.Specification.ValidFrom = Me.dtpValidFrom.Value
            Me.Specification.ValidTo = Me.dtpValidTo.Value

            ' The header is saved before its details, which then take Me.Specification.ID as their
            ' Header.
            Me.Specification.Save(Me.CurrentUser.ID)


            For Each SelectedDgRow As DataGridViewRow In dgSpecificationItemDetails.Rows

                ' The value is compared as text because the cell may hold a Boolean or the string
                ' "True" or "False" written by Select All.
                If SelectedDgRow.Cells("Use On Spec").Value.ToString.ToUpper() = "TRUE" Then
                    Dim Item = New Product_Specification_Detail
                    ' A linked row passes its DetailID to the detail; an unlinked row passes
                    ' Guid.Empty.
                    Item.ID = New Guid(IIf(Not SelectedDgRow.Cells("DetailID").Value.ToString = Guid.Empty.ToString(), SelectedDgRow.Cells("DetailID").Value.ToString(), Guid.Empty).ToString())
                    Item.Header = Me.Specification.ID
                    Item.MinValue = SelectedDgRow.Cells("Min Value").Value.ToString
                    Item.MaxValue = SelectedDgRow.Cells("Max Value").Value.ToString
                    Item.Name = SelectedDgRow.Cells("Name").Value.ToString

                    Item.RangeType = SelectedDgRow.Cells("Ranged Type").Value.ToString
                    Item.SortOrder = SelectedDgRow.Cells("Sort Order").Value
                    Item.Save()
                    ' Writes the saved ID back into the row, so a later save in the same session
                    ' passes that ID.
                    SelectedDgRow.Cells("DetailID").Value = Item.ID
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

        ' Setting DialogResult on a modal form closes it, and ShowDialog returns OK.
        Me.DialogResult = DialogResult.OK
    End Sub
    ''' <summary>
    ''' Rebuilds the specification list for the newly selected group, including the "New
    ''' Specification" row; TryParse skips the update when SelectedValue is not a Guid, as can
    ''' happen while the combo is being bound.
    ''' </summary>
    Private Sub cboProductGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedIndexChanged

        Try
            Dim SpecificationID As Guid

            If Guid.TryParse(Me.cboProductGroup.SelectedValue.ToString, SpecificationID) Then
                Dim dtSpecification As DataTable = Product_Specification_Header.List(True, New Guid(Me.cboProductGroup.SelectedValue.ToString()))

                Dim Drow = dtSpecification.NewRow
                Drow("ID") = Guid.Empty
                Drow("Reference") = "New Specification"
                dtSpecification.Rows.Add(Drow)
                ' Assigning a new DataSource can raise cboSpecification_SelectedIndexChanged.
                Me.cboSpecification.DataSource = dtSpecification

                Me.cboSpecification.ValueMember = "ID"
                Me.cboSpecification.DisplayMember = "Reference"

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.cboProductGroup_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Writes "True" or "False" as text into each row's Use On Spec cell; image rows are always
    ''' unticked and hidden, with the current cell cleared first so the row can be hidden.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            Dim isChecked As Boolean = Me.chkSelectAll.Checked

            If Not Me.dgSpecificationItemDetails.RowCount <= 0 Then

                For Each RowItem As DataGridViewRow In dgSpecificationItemDetails.Rows
                    If RowItem.Cells("Data Type").Value.ToString.ToUpper() = "IMAGE" Then

                        dgSpecificationItemDetails.CurrentCell = Nothing
                        RowItem.Cells("Use On Spec").Value = False
                        RowItem.Visible = False
                    Else
                        RowItem.Cells("Use On Spec").Value = isChecked.ToString()
                    End If
                Next


            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.chkSelectAll_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The extra optional LoadData parameter lets AddFormatToColumns run this logic without merging
    ''' details. Rows linked to details of a different specification are removed or unlinked, image
    ''' rows are dropped, and the selected header's fields are shown before its details are merged.
    ''' </summary>
    Private Sub cboSpecification_SelectedIndexChanged(sender As Object, e As EventArgs, Optional ByVal LoadData As Boolean = True) Handles cboSpecification.SelectedIndexChanged
        Try
            Dim SpecificationID As Guid
            Me.Cursor = Cursors.WaitCursor
            ' The value is checked as a Guid first because SelectedValue may hold other data while
            ' the combo is being bound.
            If Guid.TryParse(Me.cboSpecification.SelectedValue.ToString, SpecificationID) Then

                If Not Me.Product.Specification = Guid.Empty Then
                    Dim oldspec = New Product_Specification_Header(Me.Product.Specification, False)
                    If Not dvSpecifcation.Table Is Nothing Then
                        If dvSpecifcation.Table.Rows.Count > 0 Then
                            For Each drOldRow As DataRow In dvSpecifcation.Table.Rows
                                ' Deleted rows are skipped because reading their fields throws.
                                If drOldRow.RowState = DataRowState.Deleted Then

                                Else
                                    If Not drOldRow("DetailID").ToString = Guid.Empty.ToString Then
                                        ' Loads each linked row's detail to compare its Header
                                        ' with the selection; a row from the specification now
                                        ' selected keeps its link.
                                        Dim detail = New Product_Specification_Detail(New Guid(drOldRow("DetailID").ToString()))
                                        If detail.Header <> SpecificationID Then

                                            ' A row with no product came only from the old
                                            ' specification, so it is deleted; a product attribute
                                            ' row just loses its link.
                                            If drOldRow("Product") Is Nothing Or drOldRow("Product").ToString() = String.Empty Or drOldRow("Product").ToString() = Guid.Empty.ToString() Then
                                                drOldRow.Delete()

                                            Else
                                                drOldRow("DetailID") = Guid.Empty
                                            End If
                                        End If

                                    End If
                                End If
                            Next

                            ' Commits the deletions before the image pass, so that pass does not
                            ' meet rows in the Deleted state.
                            dvSpecifcation.Table.AcceptChanges()
                            For Each drOldRow As DataRow In dvSpecifcation.Table.Rows
                                If drOldRow.RowState = DataRowState.Deleted Then

                                Else
                                    If drOldRow("Data Type").ToString.ToUpper() = "IMAGE" Then
                                        drOldRow.Delete()
                                    End If
                                End If

                            Next
                            dvSpecifcation.Table.AcceptChanges()

                        End If
                    End If
                Else
                    ' When the product has no specification, any linked row came from an earlier
                    ' selection, so each one is deleted or unlinked without loading its detail.
                    If Not dvSpecifcation.Table Is Nothing Then
                        For Each drOldRow As DataRow In dvSpecifcation.Table.Rows
                            If drOldRow.RowState = DataRowState.Deleted Then

                            Else

                                If Not drOldRow("DetailID").ToString = Guid.Empty.ToString Then
                                    If drOldRow("Product") Is Nothing Or drOldRow("Product").ToString() = String.Empty Or drOldRow("Product").ToString() = Guid.Empty.ToString() Then
                                        drOldRow.Delete()

                                    Else
                                        drOldRow("DetailID") = Guid.Empty

                                    End If
                                End If

                            End If
                        Next
                        dvSpecifcation.Table.AcceptChanges()


                    End If


                End If

                ' The "New Specification" row gives a blank header and clears the reference; the
                ' customer and dates keep their current values.
                If Me.cboSpecification.SelectedValue.ToString() = Guid.Empty.ToString() Then

                    Me.Specification = New Product_Specification_Header
                    Me.txtReference.Text = String.Empty
                Else
                    Me.Specification = New Product_Specification_Header(New Guid(Me.cboSpecification.SelectedValue.ToString()), False)
                    Me.txtReference.Text = Me.Specification.Reference
                    Me.cboCustomer.SelectedValue = Me.Specification.Customer.ToString()
                    Me.dtpValidFrom.Value = Me.Specification.ValidFrom
                    Me.dtpValidTo.Value = Me.Specification.ValidTo

                End If

                ' Merges the chosen specification's details unless the caller asked only for the
                ' header fields.
                If LoadData Then Me.LoadOldSpecificationDetails()


            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.cboSpecification_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' The form disposes of itself as it closes, so the instance cannot be shown again after
    ''' ShowDialog returns.
    ''' </summary>
    Private Sub frmQA_Attribute_Generate_Specification_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Me.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.frmQA_Attribute_Generate_Specification_FormClosing", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Handling DataError stops the grid's default error dialog; a resource message is shown with
    ''' {columnHeader} replaced by the column's header text.
    ''' </summary>
    Private Sub dgSpecificationItemDetails_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgSpecificationItemDetails.DataError
        Try
            'Stop the Invalid_Value Error however it is changing the RAG values to make sure they are nto outside the Spec values!
            Dim columnHeader As String = Me.dgSpecificationItemDetails.Columns(e.ColumnIndex).HeaderText

            MessageBox.Show( _
                    My.Resources.Strings.Datagrid_Invalid_Value_Body.Replace("{columnHeader}", columnHeader), _
                    My.Resources.Strings.Datagrid_Invalid_Value_Caption, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.dgSpecificationItemDetails_DataError", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Private Sub frmQA_Attribute_Generate_Specification_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Attaches the shared KeyUp handler from Common_Tasks to the grid.
            AddHandler Me.dgSpecificationItemDetails.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
            ' Under Mono the grid drops its bound columns when it is shown: bind and format it again.
            If Me.dgSpecificationItemDetails.Columns("Data Type") Is Nothing Then
                ' Column generation is turned back on so the rebind recreates the bound columns
                ' before AddFormatToColumns adds and places the others.
                Me.dgSpecificationItemDetails.AutoGenerateColumns = True
                Me.dgSpecificationItemDetails.DataSource = Nothing
                Me.dgSpecificationItemDetails.DataSource = dvSpecifcation
                AddFormatToColumns()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Generate_Specification.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub
#End Region


End Class
