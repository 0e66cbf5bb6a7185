''' <summary>
''' Lets the user pick a production line and allocates the packaging batch to it. The caller
''' supplies the user and the batch through the ShowDialog overload, and Load binds the list of
''' lines. The select button saves a Production_Line_Packaging record, writes an ALLOCATE log entry
''' and closes with OK, so the caller reloads its grid. The other button closes without OK, so
''' nothing is saved.
''' </summary>
Public Class frmProductionLineAllocation_LineSelection
    Inherits System.Windows.Forms.Form

    Protected CurrentUser As DalviTra.User
    Protected PackagingBatch As DalviTra.Packaging_Stock
    Protected EnforceTabletMode As Boolean = False

    Public Overloads Function ShowDialog(ByVal User As DalviTra.User, ByVal StockItem As DalviTra.Packaging_Stock, Optional ByVal EnforceTabletMode As Boolean = False) As System.Windows.Forms.DialogResult
        Me.CurrentUser = User
        Me.PackagingBatch = StockItem
        Me.EnforceTabletMode = EnforceTabletMode
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmProductionLineAllocation_LineSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.cboProductionLine.DataSource = DalviTra.Production_Line.List(True, False)
            Me.cboProductionLine.DisplayColumns = "Name"
            ' ValueMember makes SelectedValue the line's ID, which cmdNew_Click parses as a Guid.
            Me.cboProductionLine.ValueMember = "ID"

            If Common_Tasks.Settings.TabletMode OrElse Me.EnforceTabletMode = True Then
                Common_Tasks.TabletMode.ResizeControls(Me)
            End If
        Catch ProjectError As Exception
            ' Load errors are shown as the message, then a new line, then the context in
            ' parentheses; they are not logged.
            System.Windows.Forms.MessageBox.Show(String.Format("{1}{0}({2})", Environment.NewLine, ProjectError.Message, "Stock.frmProductionLineAllocation_LineSelection.Load"))
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' Closing a modal form this way returns Cancel, so the caller does not reload.
        Me.Close()
    End Sub
    ''' <summary>
    ''' SELECT: allocates the batch to the chosen line, logs it and closes with OK.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' If no line is chosen, a warning is shown and the dialog stays open.
            If Me.cboProductionLine.SelectedValue Is Nothing Then
                System.Windows.Forms.MessageBox.Show(My.Resources.Strings.Invalid_Packaging, My.Resources.Strings.Invalid_Packaging_Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' The line is loaded from its ID so that its Name can go into the log note.
            Dim Line As New DalviTra.Production_Line(New Guid(Me.cboProductionLine.SelectedValue.ToString))
            Dim Allocation As New DalviTra.Production_Line_Packaging With {
                .Line = Line.ID,
                .PackagingStockID = Me.PackagingBatch.ID
            }
            ' The allocation is saved before the log entry. If the log save then fails, the
            ' allocation stays saved and the dialog stays open, because DialogResult is never set.
            Allocation.Save()

            Dim LogEntry As New DalviTra.Logs_PackagingStock With {
                .BatchID = Me.PackagingBatch.ID,
                .EnteredBy = Me.CurrentUser.ID,
                .EnteredDate = Now,
                .Event = My.Resources.Strings.Packaging_Stock_Allocated_Log_Event,
                .Notes = Line.Name,
                .Quantity = Me.PackagingBatch.Quantity,
                .TransactionValue = 0D,
                .EventType = (New DalviTra.Control_Data("Packaging_Stock_Log_Event_Type", "ALLOCATE")).ID
            }
            LogEntry.Save()

            ' Setting DialogResult closes the modal dialog and returns OK to the caller.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ProjectError As Exception
            System.Windows.Forms.MessageBox.Show(String.Format("{1}{0}({2})", Environment.NewLine, ProjectError.Message, "Stock.frmProductionLineAllocation_LineSelection.cmdNew_Click"))
            DalviTra.Log.Exception(Me.CurrentUser, ProjectError)
        End Try
    End Sub
End Class
