' Lets the user pick which supporting reports to output alongside a pallet's traceability report,
' offering only those for which data exists. The ShowDialog overload stores the user, pallet and
' printer choice before the form opens. The Load handler then queries each kind of data once,
' enables each checkbox accordingly and caches what it found in the properties. The print button's
' handler reads only those cached values, loading, parameterising and outputting one Crystal
' report per record. Two recursive helpers walk the pallet tree: one up through parent pallets,
' one down through raw-material allocations to find source consignments.
Imports DalviTra

Public Class frmTraceability_Report_Options
    'Feilds
    Protected Property CurrentUser As DalviTra.User
    Protected Property Pallet As DalviTra.Pallet

    ''' <summary>
    ''' ShelfLife, dtPackagingBatches, dtSourcePallets and PositiveRelease are set only when the
    ''' Load handler finds data, and cmdPrint_Click skips a ticked section whose value is still
    ''' Nothing.
    ''' </summary>
    Protected Property ShelfLife As DalviTra.Shelf_Life = Nothing
    Protected Property dtPackagingBatches As DataTable = Nothing
    Protected Property dtSourcePallets As DataTable = Nothing
    Protected Property dtQAReports As DataTable = Nothing

    ''' <summary>
    ''' Assigning Nothing to a Boolean gives False, so output goes to files unless ShowDialog says
    ''' otherwise.
    ''' </summary>
    Protected Property PrintToPrinter As Boolean = Nothing
    Protected Property PositiveRelease As DalviTra.QA_Positive_Release_Header = Nothing
    Protected Property lstConsignments As List(Of Consignment) = Nothing

    Public Sub New()
        InitializeComponent()
        ' cmdPrint_Click has no Handles clause, so this is its only wiring; adding a Handles
        ' clause as well would run the printing twice per click.
        AddHandler cmdPrint.Click, AddressOf cmdPrint_Click
    End Sub

    ''' <summary>
    ''' Callers must use this overload rather than the plain ShowDialog, because the Load handler
    ''' reads Pallet. Without it, Pallet is Nothing and loading fails into the error message.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal _Owner As Form, ByVal _User As DalviTra.User, ByVal _Pallet As DalviTra.Pallet, ByVal _PrintToPrinter As Boolean) As System.Windows.Forms.DialogResult
        Pallet = _Pallet
        CurrentUser = _User
        PrintToPrinter = _PrintToPrinter
        Owner = _Owner
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmTraceability_Report_Options_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            'QA Reports
            dtQAReports = DalviTra.QA_Product_Check.List(Pallet.CreatedDate, Now, True, Nothing, Nothing, Pallet.ID, Nothing)
            ' QA checks are searched from the pallet's creation up to now, filtered by the
            ' pallet's ID. dtQAReports is kept even when it has no rows, and then its loop in
            ' cmdPrint_Click simply prints nothing.
            If Not dtQAReports.Rows Is Nothing AndAlso dtQAReports.Rows.Count > 0 Then
                chkQAReports.Enabled = True
                Me.chkQAReports.Text = String.Format(My.Resources.Strings.chkQAReports_Text, dtQAReports.Rows.Count)
            Else
                chkQAReports.Enabled = False
            End If

            'get the shelf life for the pallet
            Dim _ShelLife As New DalviTra.Shelf_Life(Pallet)
            ' When no shelf life is recorded against the pallet itself, the one recorded against
            ' the production order the pallet came from is used instead.
            If _ShelLife.ID = Guid.Empty Then
                _ShelLife = New DalviTra.Shelf_Life(New DalviTra.Production_Order(Pallet.Production))
            End If
            If Not _ShelLife Is Nothing AndAlso _ShelLife.ID <> Guid.Empty Then
                chkSelfLife.Enabled = True
                ShelfLife = _ShelLife
            Else
                chkSelfLife.Enabled = False
            End If


            Dim _PackagingBatches As DataTable
            _PackagingBatches = DalviTra.Logs_PackagingStock.PackagingBatchesByPallet(Pallet.ID)
            If Not _PackagingBatches.Rows Is Nothing AndAlso _PackagingBatches.Rows.Count > 0 Then
                chkPackagingReport.Enabled = True
                chkPackagingReport.Text = String.Format(My.Resources.Strings.chkPackagingReport_Text, _PackagingBatches.Rows.Count)
                Me.dtPackagingBatches = _PackagingBatches
            Else
                chkPackagingReport.Enabled = False
            End If

            'RAW Pallets Used
            Dim _OrigionlParentPallet As Guid = Pallet.ID
            ' Allocations are recorded against the first pallet of a load. For example, if pallet
            ' C has parent B and B has parent A with no parent, the lookup below uses A's ID.
            If Pallet.ParentPallet <> Guid.Empty Then
                'Pallet is the child of another load. Need to find origional.
                _OrigionlParentPallet = FindOrigionalParentPallet(Pallet)
            End If
            Dim _SourcePallets As DataTable = DalviTra.Production_Raw_Material_Allocation.List(Guid.Empty, Guid.Empty, _OrigionlParentPallet, Guid.Empty, Guid.Empty)
            If Not _SourcePallets Is Nothing AndAlso _SourcePallets.Rows.Count > 0 Then
                chkSourcePalletTraceabilityReports.Enabled = True
                ' The count is appended to the checkbox's existing text rather than formatted from
                ' a resource string.
                chkSourcePalletTraceabilityReports.Text &= String.Format(" ({0})", _SourcePallets.Rows.Count)
                dtSourcePallets = _SourcePallets
            Else
                chkSourcePalletTraceabilityReports.Enabled = False
            End If

            'QA Positive Release
            Dim _PositiveRelease As New DalviTra.QA_Positive_Release_Header(Pallet)
            ' Nothing here stands for the default value of ID's type, so the box is enabled only
            ' when a release header was actually loaded.
            If _PositiveRelease.ID <> Nothing Then
                Me.PositiveRelease = _PositiveRelease
                chkPositiveRelease.Enabled = True
            Else
                chkPositiveRelease.Enabled = False
            End If

            'Consignment Receipts
            lstConsignments = New List(Of Consignment)
            ' A pallet with a consignment line was received directly, so its own consignment is
            ' the only one. Otherwise the allocation tree is searched downward.
            If Pallet.ConsignmentLine <> Nothing Then
                'Pallet is a source pallet
                lstConsignments.Add(New Consignment(Pallet.ConsignmentHeader))
            Else
                FindPalletsSourceConsignments(Pallet)
            End If

            ' The count is appended even when it is zero, and the checkbox stays enabled either
            ' way.
            chkConsignmentReceipt.Text &= String.Format(" ({0})", lstConsignments.Count)
        Catch ex As Exception
            ' The message names the failing method, and the exception is logged against the
            ' current user.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "frmTraceability_Report_Options.frmTraceability_Report_Options_Load"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads each parent pallet in turn and returns the ID of the first pallet whose ParentPallet
    ''' is empty. A pallet with no parent returns its own ID.
    ''' </summary>
    Private Function FindOrigionalParentPallet(ByVal Pallet As DalviTra.Pallet) As Guid
        Try
            If Pallet.ParentPallet = Guid.Empty Then
                FindOrigionalParentPallet = Pallet.ID
            Else
                FindOrigionalParentPallet = FindOrigionalParentPallet(New DalviTra.Pallet(Pallet.ParentPallet))
            End If
        Catch ex As Exception
            ' Rethrowing keeps the original stack trace, so errors surface in the Load handler's
            ' catch block.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Depth-first search that adds to lstConsignments, which the caller must have created first.
    ''' Recursion only happens for sub-pallets with no consignment header, so the top branch's
    ''' unchecked Add runs only on the outermost call.
    ''' </summary>
    Private Sub FindPalletsSourceConsignments(ByVal Pallet As DalviTra.Pallet)
        Try
            'is the pallet a source pallet?
            If Pallet.ConsignmentHeader <> Nothing Then
                'Pallet is a source pallet
                lstConsignments.Add(New Consignment(Pallet.ConsignmentHeader))
            Else
                'find all sub pallets til a source pallet is found
                Dim dtPallets As DataTable
                ' Lists the raw pallets allocated to this pallet. Each row's "RAW Pallet ID" text
                ' is parsed as a Guid, which throws if it is not one.
                dtPallets = DalviTra.Production_Raw_Material_Allocation.List(Guid.Empty, Guid.Empty, Pallet.ID, Guid.Empty, Guid.Empty)
                For Each RW As DataRow In dtPallets.Rows
                    Dim subPallet As New DalviTra.Pallet(New Guid(RW("RAW Pallet ID").ToString))
                    If subPallet.ConsignmentHeader <> Nothing Then
                        Dim Consignment As New Consignment(subPallet.ConsignmentHeader)
                        ' Contains relies on Consignment's own equality, so duplicates are dropped
                        ' only as far as that comparison treats two instances for the same header
                        ' as equal.
                        If Not lstConsignments.Contains(Consignment) Then
                            lstConsignments.Add(Consignment)
                        End If
                    Else
                        FindPalletsSourceConsignments(subPallet)
                    End If
                Next
            End If
        Catch ex As Exception
            ' Errors propagate to the Load handler, which reports them.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Prints each ticked set of accompanying reports (to the printer when the traceability report
    ''' went there, else each as a PDF file the user names): the pallet's QA checks, its shelf life
    ''' check, the audit of each packaging batch used on it, the traceability report of each source
    ''' pallet, its positive release and the receipt of each source consignment.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs)
        Try
            Cursor = Cursors.WaitCursor
            ' Counts outputs for which Output returned True. It is used only to decide whether to
            ' show the export-complete message.
            Dim Saved As Integer = 0
            Dim Report As CrystalDecisions.CrystalReports.Engine.ReportDocument

            If chkQAReports.Checked AndAlso dtQAReports IsNot Nothing Then
                For Each Check As DataRow In dtQAReports.Rows
                    Report = LoadReport("QA_Product_Checks_2016.rpt")
                    ' An unloadable report ends the whole click, skipping every later report and
                    ' leaving DialogResult unset. The Finally block still restores the cursor.
                    If Report Is Nothing Then Exit Sub
                    Report.SetParameterValue("@CheckNumber", Check("Number"))
                    Report.SetParameterValue("@EncryptionKey", Encryption.Key_Users)
                    Settings_Reports.AddToReport(Report, "ALL", "Company Logo", "strLogo")
                    ' The last argument names the output. For example, a check numbered 42 becomes
                    ' "QA Check 42".
                    If Output(Report, PrintToPrinter, String.Format("QA Check {0}", Check("Number"))) Then Saved += 1
                Next
            End If

            If chkSelfLife.Checked AndAlso ShelfLife IsNot Nothing Then
                Report = LoadReport("Shelf_Life.rpt")
                If Report Is Nothing Then Exit Sub
                Report.SetParameterValue("@CheckNumber", ShelfLife.Number)
                Settings_Reports.AddToReport(Report, "ALL", "Company Logo", "strLogo")
                Settings_Reports.AddToReport(Report, "ALL", "Footer Information", "FooterInformation")
                If Output(Report, PrintToPrinter, String.Format("Shelf Life Report - {0}", ShelfLife.Number)) Then Saved += 1
            End If

            If chkPackagingReport.Checked AndAlso dtPackagingBatches IsNot Nothing Then
                For Each Batch As DataRow In dtPackagingBatches.Rows
                    Report = LoadReport("Packaging_Stock_Audit.rpt")
                    If Report Is Nothing Then Exit Sub
                    Report.SetParameterValue("@EncryptionKey", Encryption.Key_Users)
                    ' Covers the batch from its creation day up to the end of today. For example,
                    ' a batch created at 14:20 three days ago gives midnight of that day through
                    ' 23:59:59 today.
                    Report.SetParameterValue("@DateFrom", CDate(Batch("Created")).Date)
                    Report.SetParameterValue("@DateTo", Today.AddDays(1).AddSeconds(-1))
                    ' DBNull leaves the product unfiltered, so the batch ID selects the data.
                    Report.SetParameterValue("@ProductID", DBNull.Value)
                    Report.SetParameterValue("strProductName", Batch("Product").ToString)
                    Report.SetParameterValue("strBatchNumber", Batch("Number").ToString)
                    Report.SetParameterValue("@BatchID", Batch("ID"))
                    Settings_Reports.AddToReport(Report, "ALL", "Footer Information", "FooterInformation")
                    ' This report takes the logo in a field named imgLogo, whereas the other
                    ' reports use strLogo.
                    Settings_Reports.AddToReport(Report, "ALL", "Company Logo", "imgLogo")
                    If Output(Report, PrintToPrinter, String.Format("Packaging Batch {0}", Batch("Number"))) Then Saved += 1
                Next
            End If

            If chkSourcePalletTraceabilityReports.Checked AndAlso dtSourcePallets IsNot Nothing Then
                For Each Source As DataRow In dtSourcePallets.Rows
                    Dim SourcePallet As New DalviTra.Pallet(New Guid(Source("RAW Pallet ID").ToString))
                    ' Each source pallet gets its own full traceability report, built by the same
                    ' routine used for the main pallet.
                    Report = TraceabilityReport(SourcePallet)
                    If Report Is Nothing Then Exit Sub
                    If Output(Report, PrintToPrinter, String.Format("Traceability Report - Pallet {0}", SourcePallet.Number)) Then Saved += 1
                Next
            End If

            If chkPositiveRelease.Checked AndAlso PositiveRelease IsNot Nothing Then
                Report = LoadReport("QA_Positive_Release.rpt")
                If Report Is Nothing Then Exit Sub
                Report.SetParameterValue("@PositiveReleaseNumber", PositiveRelease.Number)
                Settings_Reports.AddToReport(Report, "ALL", "Company Logo", "strLogo")
                Settings_Reports.AddToReport(Report, "ALL", "Footer Information", "FooterInformation")
                If Output(Report, PrintToPrinter, String.Format("Positive Release {0}", PositiveRelease.Number)) Then Saved += 1
            End If

            If chkConsignmentReceipt.Checked AndAlso lstConsignments IsNot Nothing Then
                For Each Received As Consignment In lstConsignments
                    Report = LoadReport("Consignment_Receipt.rpt")
                    If Report Is Nothing Then Exit Sub
                    Report.SetParameterValue("@ConsignmentNumber", Received.ConsNo)
                    Settings_Reports.AddToReport(Report, "ALL", "Company Logo", "strLogo")
                    Settings_Reports.AddToReport(Report, "ALL", "Footer Information", "FooterInformation")
                    If Output(Report, PrintToPrinter, String.Format("Consignment Receipt {0}", Received.ConsNo)) Then Saved += 1
                Next
            End If

            ' Printing needs no confirmation, and when nothing was saved there is nothing to
            ' announce.
            If Not PrintToPrinter AndAlso Saved > 0 Then
                MessageBox.Show(My.Resources.Strings.Exported, My.Resources.Strings.Export_Complete, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' Setting DialogResult on a modal form closes it, which happens only after every
            ' selected section has run.
            DialogResult = DialogResult.OK

        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "frmTraceability_Report_Options.cmdPrint_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "frmTraceability_Report_Options.cmdPrint_Click"),
                            My.Resources.Strings.Export_Failed_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
