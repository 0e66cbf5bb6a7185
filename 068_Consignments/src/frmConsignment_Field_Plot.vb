''' <summary>
''' A modal dialog that moves one consignment detail line to another field, plot and plot reference.
''' The caller passes the user and the line through the ShowDialog overload, and the Load handler
''' and both combo handlers read them. Choosing a field reloads the plot list, and choosing a plot
''' reloads the plot reference list. Save rejects the change when the plot's product group differs
''' from the line's, when a booked-in pallet date falls outside the plot reference's harvest range,
''' or when any pallet's quantity has changed. Only after those checks does it write the three IDs
''' and save the line.
''' </summary>
Public Class frmConsignment_Field_Plot
    Protected objCurrentUser As DalviTra.User
    Protected objConsignment_Detail As DalviTra.Consignment_Detail
    ''' <summary>
    ''' Stays False until the field list is bound, so the change events raised while binding
    ''' cboField load no plots.
    ''' </summary>
    Protected booIsFormLoad As Boolean = False
    ''' <summary>
    ''' Set once a plot list has been bound; until then, plot changes load no references.
    ''' </summary>
    Protected booPlotLoaded As Boolean = False

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmConsignment_Field_Plot_Load
    End Sub

    ''' <summary>
    ''' Both values must be set before the base ShowDialog runs, because Load reads them; the plain
    ''' ShowDialog would leave objConsignment_Detail as Nothing, and Load would fail into its Catch.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User,
                                         ByVal Consignment_Detail_ As DalviTra.Consignment_Detail) As DialogResult
        objConsignment_Detail = Consignment_Detail_
        objCurrentUser = User_
        Return MyBase.ShowDialog()
    End Function
    Private Sub frmConsignment_Field_Plot_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close makes each instance single use.
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Lists the enabled fields and puts the line's field, plot and plot reference back; each list is
    ''' filled by the handler of the one before it.
    ''' </summary>
    Private Sub frmConsignment_Field_Plot_Load(sender As Object, e As EventArgs)
        Try
            lblConsignment.Text = String.Format("CHANGE FIELD AND PLOT - {0}", objConsignment_Detail.ProductName)

            cboField.DataSource = DalviTra.Field.List(True, Nothing)
            cboField.DisplayMember = "Name"
            cboField.ValueMember = "ID"
            booIsFormLoad = True

            cboField.SelectedValue = objConsignment_Detail.FieldID
            ' Called directly so the plots for the stored field are listed even if setting
            ' SelectedValue raised no change event.
            cboField_SelectedIndexChanged(cboField, e)
            cboPlot.SelectedValue = objConsignment_Detail.PlotID
            cboPlot_SelectedIndexChanged(cboPlot, e)
            cboPlotReference.SelectedValue = objConsignment_Detail.PlotRefID
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignment_Field_Plot.frmConsignment_Field_Plot_Load"))
            DalviTra.Log.Exception(objCurrentUser, ex)
        End Try
    End Sub

    Private Sub cboField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboField.SelectedIndexChanged

        Try
            If booIsFormLoad Then


                cboPlot.DataSource = DalviTra.Plot.List(CType(cboField.SelectedValue, Guid), True)
                cboPlot.DisplayMember = "Name"
                cboPlot.ValueMember = "ID"
                booPlotLoaded = True

            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignment_Field_Plot.cboField_SelectedIndexChanged"))
            DalviTra.Log.Exception(objCurrentUser, ex)
        End Try

    End Sub

    Private Sub cboPlot_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPlot.SelectedIndexChanged
        Try
            ' The Nothing check covers rebinding cboPlot, which can raise this event before any
            ' plot is selected.
            If booPlotLoaded AndAlso cboPlot.SelectedValue IsNot Nothing Then


                cboPlotReference.DataSource = DalviTra.Plot_Reference.List(True, CType(cboPlot.SelectedValue, Guid))
                cboPlotReference.DisplayMember = "NAME"
                cboPlotReference.ValueMember = "ID"
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignment_Field_Plot.cboPlot_SelectedIndexChanged"))
            DalviTra.Log.Exception(objCurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try


            Dim objPlot As New DalviTra.Plot(CType(cboPlot.SelectedValue, Guid))
            ' The product group is checked before any pallets are read, so a mismatch costs no
            ' pallet query.
            If objConsignment_Detail.ProductGroupID <> objPlot.ProductGroupID Then
                MessageBox.Show(My.Resources.Strings.Product_Groups_No_Match,
                                My.Resources.Strings.Product_Groups_No_Match_Title,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
            Else
                Dim objPlot_Reference As New DalviTra.Plot_Reference(CType(cboPlotReference.SelectedValue, Guid))
                Dim Pallet_Table As New DataTable
                ' Lists the pallets of this detail line only.
                Pallet_Table = DalviTra.Pallet.List(Nothing, objConsignment_Detail.ID, Nothing, Nothing, False, Nothing, Nothing)
                For Each Row As DataRow In Pallet_Table.Rows
                    ' A pallet with no booked-in date skips the harvest check but still gets the
                    ' quantity check below.
                    If Not IsDBNull(Row.Item("BookedInDate")) Then
                        Dim dtmCheckDate As DateTime = CType(Row.Item("BookedInDate"), DateTime)
                        ' Only the date part is compared, and both bounds are inclusive: with a
                        ' range of 1 to 10 June, a pallet booked in at 23:00 on 10 June passes,
                        ' and one booked in on 11 June fails.
                        If dtmCheckDate.Date < objPlot_Reference.EarliestHarvestDate Or
                            dtmCheckDate.Date > objPlot_Reference.LatestHarvestDate Then
                            MessageBox.Show(My.Resources.Strings.Out_Of_Harvest_Range,
                                            My.Resources.Strings.Out_Of_Harvest_Range_Title,
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Error)
                            ' Leaves the dialog open with nothing saved, so the user can pick
                            ' another plot reference.
                            Exit Sub
                        End If
                    End If
                    Dim decOriginalQuanity As Decimal = CDec(Row.Item("OriginalQuanity"))
                    Dim decCurrentQuantity As Decimal = CDec(Row.Item("CurrentQuantity"))
                    ' Any difference blocks the move, for example 40 originally and 38 now.
                    If decOriginalQuanity <> decCurrentQuantity Then
                        MessageBox.Show(My.Resources.Strings.Pallet_Has_Been_Used,
                                        My.Resources.Strings.Pallet_Has_Been_Used_Title,
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Next
                ' Reached only when every pallet passed both checks.
                objConsignment_Detail.FieldID = CType(cboField.SelectedValue, Guid)
                objConsignment_Detail.PlotID = CType(cboPlot.SelectedValue, Guid)
                objConsignment_Detail.PlotRefID = CType(cboPlotReference.SelectedValue, Guid)
                objConsignment_Detail.Save()
                ' Setting DialogResult closes the modal dialog and returns OK to the caller of
                ' ShowDialog.
                Me.DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignment_Field_Plot.cmdSave_Click"))
            DalviTra.Log.Exception(objCurrentUser, ex)
        End Try
    End Sub
End Class
