' A modal dialog that lists the lines of one despatch and opens the positive release form for a
' chosen line. The ShowDialog overload stores the despatch, user and view-mode flag before the
' form loads, and Load reads them to fill the header labels and bind the grid. AddFormatColumns
' then tidies the grid's generated columns. The search box narrows the bound view in place. Edit
' opens the release document already linked to the selected line, and New opens the same form with
' an empty release header.
Imports DalviTra
Imports Common_Tasks

Partial Public Class frmDespatch_Details_Positive_Lines
#Region "Public Declarations"
    ''' <summary>
    ''' These fields are filled by the ShowDialog overload and read by Load and the button handlers.
    ''' If the form is opened any other way, Despatch is Nothing and Load fails into its catch
    ''' block.
    ''' </summary>
    Protected CurrentUser As User
    Protected Despatch As DalviTra.Despatch
    Protected dvDespatch_Lines As DataView
    ''' <summary>
    ''' Only Load reads this flag: True disables the New button, and Edit stays available.
    ''' </summary>
    Protected booViewMode As Boolean = False
#End Region

    ''' <summary>
    ''' Copies the parent's border style and window state so the dialog matches its owner, stores
    ''' the context, then shows the dialog modally and returns the result.
    ''' </summary>
    Public Overloads Function ShowDialog(_Parent As Form, User_ As User, Despatch_ As DalviTra.Despatch, booViewMode_ As Boolean) As System.Windows.Forms.DialogResult
        MyBase.Owner = _Parent
        MyBase.FormBorderStyle = _Parent.FormBorderStyle

        MyBase.WindowState = _Parent.WindowState
        Despatch = Despatch_
        CurrentUser = User_
        booViewMode = booViewMode_
        '
        ' Show the dialog.
        '
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmDespatch_Details_Positive_Lines_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' The depot record is built from the despatch's depot identifier to get its display
            ' name.
            Dim objDepot As New Customer_Depot(Despatch.Depot)
            lblDepotName.Text = objDepot.Name
            lblDepotRequiredDate.Text = CStr(Despatch.RequiredDate)
            If Despatch.VehicleReg = String.Empty Then
                lblVehicle.Text = String.Empty
            Else
                lblVehicle.Text = Despatch.VehicleReg
            End If
            If Despatch.Trailer = String.Empty Then
                lblTrailer.Text = String.Empty
            Else
                lblTrailer.Text = Despatch.Trailer
            End If

            ' Binds a view over the detail rows belonging to this despatch. The search button
            ' later filters this view.
            dvDespatch_Lines = New DataView(Despatch_Detail.List(Despatch.ID, Nothing))
            ' An untyped extra column is added to the underlying table before binding, so the grid
            ' generates a column for it. AddFormatColumns sets that column to Fill so it absorbs
            ' any spare width.
            dvDespatch_Lines.Table.Columns.Add("Spacer")
            dgDespatcheLines.DataSource = dvDespatch_Lines
            If booViewMode Then
                cmdNew.Enabled = False
            Else
                cmdNew.Enabled = True
            End If
            ' Must run after the DataSource is set, because the grid only creates its columns on
            ' binding.
            Me.AddFormatColumns()

            AddHandler dgDespatcheLines.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            ' Errors are shown and logged instead of being raised, so the dialog still opens with
            ' whatever was filled before the failure.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatch_Details_Postive_Lines.frmDespatch_Details_Positive_Lines_Load"))
            Log.Exception(CurrentUser, ex)
        Finally
        End Try
    End Sub


    Protected Sub AddFormatColumns()
        Try
            ' Hides every Guid-typed column. The hidden "ID" column stays bound, and the Edit and
            ' New handlers read it.
            For Each Column As DataGridViewColumn In dgDespatcheLines.Columns
                If Column.ValueType Is GetType(System.Guid) Then
                    Column.Visible = False
                End If
            Next
            ' These columns are looked up by name. If a name is missing, the lookup throws, the
            ' remaining formatting lines are skipped, and the catch block reports the error.
            dgDespatcheLines.Columns.Item("PriceExVat").Visible = False
            dgDespatcheLines.Columns.Item("Despatched Quantity").Visible = False
            dgDespatcheLines.Columns.Item("Qty On Other Despatch").Visible = False
            dgDespatcheLines.Columns.Item("Already Despatched").Visible = False
            dgDespatcheLines.Columns.Item("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgDespatcheLines.Columns.Item("Spacer").HeaderText = String.Empty

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.AddFormatColumns"))
            Log.Exception(CurrentUser, ex)
        Finally
        End Try
    End Sub


    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim strFilter As New Text.StringBuilder

        Try
            Cursor = Cursors.WaitCursor
            If dgDespatcheLines.DataSource IsNot Nothing Then
                Dim dvSearch As DataView = CType(dgDespatcheLines.DataSource, DataView)
                ' The filter is set on the same view the grid is bound to, so the grid narrows
                ' without rebinding.
                dvSearch.RowFilter = WELTERA_Functions.Search(dvSearch, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub dgDespatcheLines_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgDespatcheLines.CellContentClick

    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            ' Uses the current row, or row 0 when no row is current. A line whose "Quantity
            ' Required" converts to 0 is refused before anything is loaded.
            If dgDespatcheLines.Rows.Count > 0 Then
                Dim SelectedLine As DataGridViewRow
                If Not IsNothing(dgDespatcheLines.CurrentRow) Then

                    If CInt(dgDespatcheLines.CurrentRow.Cells("Quantity Required").Value) = 0 Then
                        MessageBox.Show("There are no required quantities for this despatch line", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    SelectedLine = dgDespatcheLines.CurrentRow
                Else
                    If CInt(dgDespatcheLines.Rows.Item(0).Cells("Quantity Required").Value) = 0 Then
                        MessageBox.Show("There are no required quantities for this despatch line", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    SelectedLine = dgDespatcheLines.Rows.Item(0)
                End If
                ' The detail is reloaded from its ID so the release form receives a full object
                ' rather than the grid row.
                Dim objDespatchLine As New Despatch_Detail(New System.Guid(SelectedLine.Cells("ID").Value.ToString))
                Dim ObjPR As New QA_Positive_Release_Header(objDespatchLine)
                ' An empty ID on the looked-up header means no release document is linked to this
                ' line, so the form is not opened.
                If ObjPR.ID = Guid.Empty Then
                    MessageBox.Show("There are no positive release documents for this despatch", "Record Not Found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Else
                    Dim frmDespatchLinePositiveRelease As New Positive_Release.frmPositive_Release
                    ' The release form is owned by this dialog's owner, not by this dialog, and it
                    ' receives the existing header.
                    frmDespatchLinePositiveRelease.ShowDialog(Me.Owner, CurrentUser, objDespatchLine, ObjPR, False)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.cmdEdit_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Dim SelectedLine As DataGridViewRow
        Dim objDespatchLine As Despatch_Detail
        ' A blank header is created up front. Passing it to the release form makes the form start
        ' a new document instead of loading one.
        Dim ObjPR As New QA_Positive_Release_Header
        Try
            ' Uses the same row choice and zero-quantity check as Edit, but does not look for an
            ' existing release first.
            If dgDespatcheLines.Rows.Count > 0 Then
                If Not IsNothing(dgDespatcheLines.CurrentRow) Then
                    If CInt(dgDespatcheLines.CurrentRow.Cells("Quantity Required").Value) = 0 Then
                        MessageBox.Show("There are no required quantities for this despatch line", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    SelectedLine = dgDespatcheLines.CurrentRow
                    objDespatchLine = New Despatch_Detail(New System.Guid(SelectedLine.Cells("ID").Value.ToString))
                Else
                    If CInt(dgDespatcheLines.Rows.Item(0).Cells("Quantity Required").Value) = 0 Then
                        MessageBox.Show("There are no required quantities for this despatch line", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    SelectedLine = dgDespatcheLines.Rows.Item(0)
                    objDespatchLine = New Despatch_Detail(New System.Guid(SelectedLine.Cells("ID").Value.ToString))
                End If

                Dim frmDespatchLinePositiveRelease As New Positive_Release.frmPositive_Release
                frmDespatchLinePositiveRelease.ShowDialog(Me.Owner, CurrentUser, objDespatchLine, ObjPR, False)
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.cmdNew_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
        End Try
    End Sub
End Class
