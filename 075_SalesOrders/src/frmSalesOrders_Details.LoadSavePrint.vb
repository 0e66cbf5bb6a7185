Imports System.IO
Imports DalviTra

''' <summary>
''' The rest of the order screen: Load fills the header and the lines, the status combo confirms a
''' cancellation, Save stores the header and the lines entered before the order had a number, and
''' Print writes the order and its lines to a PDF.
''' </summary>
Partial Public Class frmSalesOrders_Details

    ''' <summary>The status the order had when shown; only a change from it is confirmed or undone.</summary>
    Protected OriginalStatus As Guid

    Private Sub frmSalesOrders_Details_Load(sender As Object, e As EventArgs)

        Try
            Me.Cursor = Cursors.WaitCursor

            ' The order's own customer is listed even when disabled.
            cboCustomer.DataSource = DalviTra.Customer.List(True, Sales_Order.Customer)
            cboCustomer.ValueMember = "ID"
            cboCustomer.DisplayColumns = "Name"

            cboStatus.DataSource = Status.List("SalesOrder")
            cboStatus.ValueMember = "ID"
            cboStatus.DisplayColumns = "Display"

            ' NONE (Guid.Empty) is an order without a marketing organisation.
            Dim MarketingOrgs As DataTable = Marketing_Org.List()
            Dim NoMarketingOrg As DataRow = MarketingOrgs.NewRow()
            NoMarketingOrg("ID") = Guid.Empty
            NoMarketingOrg("Name") = "NONE"
            MarketingOrgs.Rows.InsertAt(NoMarketingOrg, 0)
            cboMarketingOrganisation.DataSource = MarketingOrgs
            cboMarketingOrganisation.ValueMember = "ID"
            cboMarketingOrganisation.DisplayColumns = "Name"

            ' The manifests not yet despatched, and the order's own, as the bulk entry lists them.
            Dim HaulierManifests As DataTable = DalviTra.Haulier_Manifest.List(False, Sales_Order.HaulierManifest, Nothing, Nothing, Nothing, Nothing, Nothing)
            HaulierManifests.Columns.Add("DespatchDateString", GetType(String))
            For Each HaulierManifest As DataRow In HaulierManifests.Rows
                HaulierManifest("DespatchDateString") = CDate(HaulierManifest("Despatch Date")).ToLongDateString
            Next
            cboHaulierManifest.DisplayColumns = String.Empty
            cboHaulierManifest.DataSource = HaulierManifests
            cboHaulierManifest.ValueMember = "ID"
            cboHaulierManifest.DisplaySeperator = "|"
            cboHaulierManifest.DisplayColumns = "Manifest Number;Haulier;Vehicle Reg;Trailer;DespatchDateString;Comments"

            If booIsBrandNewSalesOrder Then
                ' A new order starts as NEW; its status can be changed once it is saved.
                lblOrderDetails.Text = "NEW SALES ORDER"
                Sales_Order.Status = New Status("NEW", "SalesOrder").ID
                cboStatus.SelectedValue = Sales_Order.Status
                cboStatus.Enabled = False
                Dim DefaultMarketingOrg As Guid
                If Guid.TryParse(Settings.Setting("Marketing_Organisation", False), DefaultMarketingOrg) Then
                    cboMarketingOrganisation.SelectedValue = DefaultMarketingOrg
                End If
            Else
                lblOrderDetails.Text = $"SALES ORDER {Sales_Order.Number}"
                cboCustomer.SelectedValue = Sales_Order.Customer
                cboStatus.SelectedValue = Sales_Order.Status
                dtpOrderDate.Value = Sales_Order.OrderDate
                dtpRequiredDate.Value = Sales_Order.RequiredDate
                txtCustomerRef.Text = Sales_Order.CustomerRef
                txtComments.Text = Sales_Order.Comments
                cboMarketingOrganisation.SelectedValue = Sales_Order.MarketingOrg
                cboHaulierManifest.SelectedValue = Sales_Order.HaulierManifest
                ' A saved order keeps its customer, depot and marketing organisation (the update
                ' does not change them).
                cboCustomer.Enabled = False
                cboDepot.Enabled = False
                cboMarketingOrganisation.Enabled = False
            End If
            OriginalStatus = Sales_Order.Status

            cboDepot.DataSource = Customer_Depot.List(CType(cboCustomer.SelectedValue, Guid), True)
            cboDepot.ValueMember = "ID"
            cboDepot.DisplayColumns = "Name"
            If Not booIsBrandNewSalesOrder Then cboDepot.SelectedValue = Sales_Order.Depot

            lblAttachmentName.Text = If(Sales_Order.AttachmentName, String.Empty)
            cmdAttachmentView.Enabled = Sales_Order.HasAttachment

            ' The lines as stored; a new order has none yet. The spacer goes in before binding.
            dvSalesOrderLines = New DataView(Sales_Order_Detail.List(Sales_Order.ID))
            dvSalesOrderLines.Table.Columns.Add("Spacer")
            dgSalesOrders.DataSource = dvSalesOrderLines

            booIsFormLoaded = True
            booManifestComboLoaded = True

            AddFormatColumns()
            Allignments()

            AddHandler dgSalesOrders.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrders_Details.frmSalesOrders_Details_Load)")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Choosing CANCELLED for an order that was not cancelled asks first (Cancel_Sales); No puts
    ''' the order's status back.
    ''' </summary>
    Private Sub cboStatus_SelectedIndexChanged(sender As Object, e As EventArgs)

        Try
            If booIsFormLoaded AndAlso TypeOf cboStatus.SelectedValue Is Guid Then
                Dim Cancelled As New Status("CANCELLED", "SalesOrder")
                If CType(cboStatus.SelectedValue, Guid) = Cancelled.ID AndAlso OriginalStatus <> Cancelled.ID Then
                    If MessageBox.Show(My.Resources.Strings.Cancel_Sales, "Cancel Sales Order", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        cboStatus.SelectedValue = OriginalStatus
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrders_Details.cboStatus_SelectedIndexChanged)")
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the header, then the lines entered before the order had a number, and closes with OK.
    ''' An order needs a depot and (unless cancelled) a line. Cancelling a saved order first removes
    ''' its despatches (DeleteDespatches says why it cannot). With the setting Despatch_Auto_Create
    ''' the order's despatch and production orders are made or brought up to date as well.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs)

        Try
            Me.Cursor = Cursors.WaitCursor

            Dim Cancelled As New Status("CANCELLED", "SalesOrder")
            Dim NewStatus As Guid = CType(cboStatus.SelectedValue, Guid)

            If cboDepot.SelectedValue Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Depot_Missing, My.Resources.Strings.Not_Saved, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If dvSalesOrderLines.Count = 0 AndAlso NewStatus <> Cancelled.ID Then
                MessageBox.Show(My.Resources.Strings.NoSalesLines, My.Resources.Strings.Not_Saved, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If NewStatus = Cancelled.ID AndAlso OriginalStatus <> Cancelled.ID AndAlso Sales_Order.ID <> Guid.Empty Then
                Try
                    If Not DeleteDespatches() Then Exit Sub
                Catch ex As Exception When TypeOf ex.InnerException Is SqlClient.SqlException AndAlso CType(ex.InnerException, SqlClient.SqlException).Number = 547
                    ' A despatch that a customer return names cannot go.
                    MessageBox.Show(My.Resources.Strings.CannotCancelForeignKeyViolation, My.Resources.Strings.Not_Saved, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try
            End If

            Sales_Order.Customer = CType(cboCustomer.SelectedValue, Guid)
            Sales_Order.Depot = CType(cboDepot.SelectedValue, Guid)
            Sales_Order.OrderDate = dtpOrderDate.Value
            Sales_Order.RequiredDate = dtpRequiredDate.Value
            Sales_Order.CustomerRef = txtCustomerRef.Text
            Sales_Order.Comments = txtComments.Text
            Sales_Order.Status = NewStatus
            Sales_Order.MarketingOrg = If(TypeOf cboMarketingOrganisation.SelectedValue Is Guid, CType(cboMarketingOrganisation.SelectedValue, Guid), Guid.Empty)
            Sales_Order.HaulierManifest = If(TypeOf cboHaulierManifest.SelectedValue Is Guid, CType(cboHaulierManifest.SelectedValue, Guid), Guid.Empty)
            Sales_Order.ModifiedBy = CurrentUser.ID
            Sales_Order.Save()

            For Each SalesDetail As Sales_Order_Detail In SalesDetails
                SalesDetail.Header = Sales_Order.ID
                SalesDetail.Save()
            Next
            SalesDetails = New List(Of Sales_Order_Detail)
            booIsBrandNewSalesOrder = False
            OriginalStatus = Sales_Order.Status

            If CBool(Settings.Setting("Despatch_Auto_Create", False)) Then
                If Haulier_Manifest Is Nothing Then
                    Haulier_Manifest = If(Sales_Order.HaulierManifest = Guid.Empty, New Haulier_Manifest(), New Haulier_Manifest(Sales_Order.HaulierManifest))
                End If
                Sales_Order.Generate_Despatch(CurrentUser, Haulier_Manifest, strVehicleReg, strTrailer)
                Dim ProductionError As Exception = Sales_Order.Generate_ProductionOrder(CurrentUser)
                If ProductionError IsNot Nothing Then
                    MessageBox.Show(ProductionError.Message, lblOrderDetails.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrders_Details.cmdSave_Click)")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Writes the saved order (its parameters) and its lines through the report template
    ''' Reports\Sales_Order.rpt beside the program to a PDF the user names.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs)

        Dim Report As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            If Sales_Order.ID = Guid.Empty Then
                MessageBox.Show("Please save the order before printing it.", "Print", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim ReportPath As String = Path.Combine(Path.GetDirectoryName(GetType(frmSalesOrders_Details).Assembly.Location), "Reports", "Sales_Order.rpt")
            If Not File.Exists(ReportPath) Then
                MessageBox.Show($"The report template cannot be found: {vbCr}{ReportPath}", "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            Report = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Report.Load(ReportPath)
            Report.SetDataSource(Sales_Order_Detail.List(Sales_Order.ID))
            Report.SetParameterValue("@ID", Sales_Order.ID)
            Report.SetParameterValue("Order Number", Sales_Order.Number)
            Report.SetParameterValue("Customer", New Customer(Sales_Order.Customer).Name)
            Report.SetParameterValue("Depot", New Customer_Depot(Sales_Order.Depot).Name)
            Report.SetParameterValue("Customer Order Ref", Sales_Order.CustomerRef)
            Report.SetParameterValue("Required Date", Sales_Order.RequiredDate.ToShortDateString)

            Using SaveFile As New SaveFileDialog
                SaveFile.FileName = $"Sales Order {Sales_Order.Number} {Strings.Format(Now, "yyyy-MM-dd HH-mm-ss")}.pdf"
                SaveFile.Filter = "*.pdf|*.pdf"
                If SaveFile.ShowDialog = DialogResult.OK Then
                    Report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, SaveFile.FileName)
                End If
            End Using

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrders_Details.cmdPrint_Click)")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
            If Report IsNot Nothing Then
                Report.Close()
                Report.Dispose()
            End If
        End Try

    End Sub

End Class
