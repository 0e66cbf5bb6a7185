''' <summary>
''' Shows the production lines a packaging stock batch is allocated to, and lets the user add or
''' remove allocations. The caller must open it through the ShowDialog overload that takes the user
''' and the batch, because Load and both buttons read those fields. Adding opens
''' frmProductionLineAllocation_LineSelection and reloads the grid only when that dialog returns OK.
''' Removing deletes the selected allocation, writes a DEALLOCATE log entry and then reloads the
''' grid.
''' </summary>
Public Class frmProductionLineAllocation
    Inherits System.Windows.Forms.Form

#Region "Fields"

    ''' <summary>
    ''' Set by ShowDialog before the form loads. The user is stamped on log entries and error logs,
    ''' and the batch's ID selects which allocations are listed.
    ''' </summary>
    Protected CurrentUser As DalviTra.User
    Protected PackagingBatch As DalviTra.Packaging_Stock

#End Region

#Region "Properties"

    ''' <summary>
    ''' Read only inside ShowDialog to enable the remove button, so it must be set before ShowDialog
    ''' is called. Changing it later has no effect on the open form.
    ''' </summary>
    Private _AllowDeallocation As Boolean = True
    Public Property AllowDeallocation() As Boolean
        Get
            Return Me._AllowDeallocation
        End Get
        Set(ByVal value As Boolean)
            Me._AllowDeallocation = value
        End Set
    End Property

    ''' <summary>
    ''' Like AllowDeallocation, this is read once in ShowDialog to enable the add button, and it
    ''' defaults to True.
    ''' </summary>
    Private _AllowAllocation As Boolean = True
    Public Property AllowAllocation() As Boolean
        Get
            Return Me._AllowAllocation
        End Get
        Set(ByVal value As Boolean)
            Me._AllowAllocation = value
        End Set
    End Property

    Private _EnforceTabletMode As Boolean
    Protected Property EnforceTabletMode() As Boolean
        Get
            Return Me._EnforceTabletMode
        End Get
        Set(ByVal value As Boolean)
            Me._EnforceTabletMode = value
        End Set
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Stores the user and the batch, applies the allocation switches, and copies the owner's
    ''' border style and window state before showing the form modally. For example, a maximized
    ''' owner gives a maximized dialog. Owner must not be Nothing, because its properties are read.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As System.Windows.Forms.Form, ByVal User As DalviTra.User, ByVal StockItem As DalviTra.Packaging_Stock, Optional ByVal EnforceTabletMode As Boolean = False) As System.Windows.Forms.DialogResult
        Me.Owner = Owner
        Me.CurrentUser = User
        Me.PackagingBatch = StockItem
        Me.cmdNew.Enabled = Me.AllowAllocation
        Me.cmdDelete.Enabled = Me.AllowDeallocation
        Me.EnforceTabletMode = EnforceTabletMode
        Me.lblPackaging.Text = CType(New DalviTra.Product_Packaging(CType(Me.PackagingBatch, PritaRia.Packaging_Stock).Product), PritaRia.Product_Packaging).Name
        Me.FormBorderStyle = Owner.FormBorderStyle
        Me.WindowState = Owner.WindowState
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmProductionLineAllocation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Tablet resizing runs before the grid is bound. Either the global setting or the
            ' caller's flag turns it on.
            If Common_Tasks.Settings.TabletMode OrElse Me.EnforceTabletMode = True Then
                Common_Tasks.TabletMode.ResizeControls(Me)
            End If
            Me.LoadData()
            AddHandler Me.dgAllocation.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ProjectError As Exception
            MessageBox.Show(ProjectError.Message, "Packaging_Stock.frmProductionLineAllocation.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ProjectError)
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            Dim Data As New DataView(DalviTra.Production_Line_Packaging.List(CType(Me.PackagingBatch, PritaRia.Packaging_Stock).ID))
            Me.dgAllocation.DataSource = Data
            ' Every Guid column, such as ID, is hidden but stays in the grid, so cmdDelete_Click
            ' can still read the selected row's ID.
            For Each Column As DataColumn In Data.Table.Columns
                If Column.DataType Is GetType(System.Guid) Then
                    dgAllocation.Columns(Column.ColumnName).Visible = False
                End If
            Next
        Catch ProjectError As Exception
            ' Errors are rethrown with the method name appended, and the calling handler shows and
            ' logs them. For example, the message "Timeout" becomes "Timeout | (LoadData)".
            Throw New Exception(String.Format("{0} | (LoadData)", ProjectError.Message))
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' ADD TO LINE: picks a line for the batch; the grid reloads when one was chosen.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Dim LineSelection As New frmProductionLineAllocation_LineSelection
            If LineSelection.ShowDialog(Me.CurrentUser, Me.PackagingBatch, Me.EnforceTabletMode) = System.Windows.Forms.DialogResult.OK Then Me.LoadData()
        Catch ProjectError As Exception
            MessageBox.Show(ProjectError.Message, "Packaging_Stock.frmProductionLineAllocation.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ProjectError)
        End Try
    End Sub

    ''' <summary>
    ''' REMOVE: takes the batch off the selected line and logs it.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' With no current row, the click does nothing.
            If Me.dgAllocation.CurrentRow Is Nothing Then Exit Sub

            Dim Allocation As New DalviTra.Production_Line_Packaging(New Guid(Me.dgAllocation.CurrentRow.Cells("ID").Value.ToString))
            ' The allocation is deleted before the log entry is built, so a failed delete writes
            ' no log. The log note names the line read from Allocation.Line.
            Allocation.Delete()

            ' The entry records the batch's full quantity and a zero transaction value. Its event
            ' type is looked up by the DEALLOCATE code, mirroring the ALLOCATE entry written when
            ' a line is chosen.
            Dim LogEntry As New DalviTra.Logs_PackagingStock With {
                .BatchID = Me.PackagingBatch.ID,
                .EnteredBy = Me.CurrentUser.ID,
                .EnteredDate = Now,
                .Event = My.Resources.Strings.Packaging_Stock_Deallocated_Log_Event,
                .Notes = New DalviTra.Production_Line(Allocation.Line).Name,
                .Quantity = Me.PackagingBatch.Quantity,
                .TransactionValue = 0D,
                .EventType = (New DalviTra.Control_Data("Packaging_Stock_Log_Event_Type", "DEALLOCATE")).ID
            }
            LogEntry.Save()

            Me.LoadData()
        Catch ProjectError As Exception
            MessageBox.Show(ProjectError.Message, "Packaging_Stock.frmProductionLineAllocation.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ProjectError)
        End Try
    End Sub

End Class
