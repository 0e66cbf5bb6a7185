' Changes the supplier recorded for one consignment and logs that change against each of its
' pallets. The caller passes the user and consignment through the ShowDialog overload, which
' stores them before the base dialog opens. The Load handler then fills the supplier list and the
' pallet grid from them, and locks the form if any pallet is off stock. Save writes the new
' supplier, logs each pallet row held in the shared DataView, and closes with OK.
Imports DalviTra
Imports Common_Tasks

Public Class frmConsignment_Supplier

    ''' <summary>
    ''' Set only by the ShowDialog overload. If the form is shown any other way, this stays Nothing,
    ''' so Load fails and ends in its catch block.
    ''' </summary>
    Protected Consignment_Header As Consignment
    Protected CurrentUser As User
    ''' <summary>
    ''' Filled in Load. Save walks its underlying table rather than the view, so sorting the grid
    ''' does not change which pallets are logged.
    ''' </summary>
    Protected dvPallets As DataView

    Private Sub frmConsignment_Supplier_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmConsignment_Supplier_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try


            'Display the current Consignment Number
            lblConsignment.Text = String.Format("CHANGE SUPPLIER FOR CONSIGNMENT - {0}", Consignment_Header.ConsNo)

            'Setup Current Supplier Display
            Dim curSupplier As Supplier = New Supplier(Consignment_Header.Supplier)

            lblCurrentSupplier_Name.Text = curSupplier.Name


            'Populate selection box
            cboSupplier.DataSource = DalviTra.Supplier.List(True, True, False, Guid.Empty, Nothing)
            cboSupplier.ValueMember = "ID"
            cboSupplier.DisplayMember = "Name"

            'Setup the DataGrid
            dvPallets = New DataView(DalviTra.Consignment_Supplier.List(Consignment_Header.ID))
            dgPallets.DataSource = dvPallets
            ' Hidden columns stay in the table, so the loop below can still read StatusCode.
            dgPallets.Columns("ParentPallet").Visible = False
            dgPallets.Columns("StatusCode").Visible = False

            'Check to make sure no Pallet has been moved to Off-Stock
            For Each drPallet As DataRow In dvPallets.Table.Rows
                ' Every pallet row is checked, and a single off-stock pallet locks the whole form.
                ' A null StatusCode reads as an empty string, so the loop carries on to the next pallet.
                If drPallet("StatusCode").ToString() = "OFFSTOCK" Then
                    MessageBox.Show("One or more pallets associated with this consignment are now off stock. You cannot change the supplier", "Change Not allowed", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    cboSupplier.Enabled = False
                    cmdSave.Enabled = False
                    ' Formatting is still applied on this early exit, but the KeyUp handler below
                    ' is never attached in the locked state.
                    AddFormatColumns()
                    Exit Sub
                End If
            Next

            AddFormatColumns()

            AddHandler dgPallets.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Supplier.frmConsignment_Supplier_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Public Overloads Function ShowDialog(User_ As User, Header_ As Consignment) As DialogResult
        Try
            CurrentUser = User_
            Consignment_Header = Header_
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try


        ' Returns OK only after a successful save.
        Return MyBase.ShowDialog()

    End Function

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim OldSupplier As String = ""
        Dim NewSupplier As String = ""


        Try

            'Get Old Name
            OldSupplier = (New Supplier(Consignment_Header.Supplier)).Name
            'Get New Name
            NewSupplier = (New Supplier(CType(cboSupplier.SelectedValue, Guid))).Name


            'update new Supplier
            Dim newCS As New Consignment_Supplier With {
                .ID = Consignment_Header.ID,
                .Supplier = CType(cboSupplier.SelectedValue, Guid),
                .LastModifiedBy = CurrentUser.ID
                }

            ' If Save throws, no pallet entries are logged and the form stays open.
            newCS.Save()


            'Log each palletMovement
            For Each drPallet As DataRow In dvPallets.Table.Rows
                Dim pLog As New Pallet(CType(drPallet("ID"), Guid))
                pLog.Log(CurrentUser, String.Format("Changed Supplier From - {0}, to - {1}", OldSupplier, NewSupplier), "Consignment Changes", "")
            Next

            MessageBox.Show("Supplier Changed", "Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Supplier.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try


    End Sub

    ''' <summary>
    ''' Hides every Guid column and right-aligns Decimal, Integer and Date columns. Any other type,
    ''' such as Long or Double, keeps its default alignment.
    ''' </summary>
    Private Sub AddFormatColumns()

        Try

            For Each dgCol As DataGridViewColumn In dgPallets.Columns
                If dgCol.ValueType Is GetType(Guid) Then
                    dgCol.Visible = False
                ElseIf dgCol.ValueType Is GetType(Decimal) Or dgCol.ValueType Is GetType(Integer) Or dgCol.ValueType Is GetType(Date) Then
                    dgCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    dgCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If


            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Supplier.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub
End Class
