''' <summary>
''' Modal list form that shows the detail rows of one QA template header in a grid and lets the user
''' search, add, edit and delete them. Callers must open it through the overloaded ShowDialog so the
''' user and header are set before Load runs LoadData. Each change made through the detail form or a
''' delete reloads the grid through LoadData, which builds a new DataView and formats its columns
''' again. Each handler shows any error in a message box and logs it against the current user.
''' </summary>
Public Class frmQA_Template_Detail_List
    Protected Property User As DalviTra.User
    Protected Property QA_Template_Header As DalviTra.QA_Template_Header
    Protected dvItems As DataView
    ''' <summary>
    ''' Stores the header and user before the base ShowDialog raises Load. If the base ShowDialog is
    ''' called directly, QA_Template_Header stays Nothing and LoadData fails and reports the error.
    ''' </summary>
    Public Overloads Function ShowDialog(QA_Template_Header_ As DalviTra.QA_Template_Header, User_ As DalviTra.User) As DialogResult
        Me.User = User_
        Me.QA_Template_Header = QA_Template_Header_
        Return MyBase.ShowDialog()
    End Function
    Private Sub frmQA_Template_Detail_List_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the form once it closes, so this instance cannot be shown again afterwards.
        MyBase.Dispose()
    End Sub
    Private Sub frmQA_Template_Detail_List_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadData()
            ' LoadData catches its own errors, so the shared key handler is attached even when
            ' loading fails.
            AddHandler dgItems.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "QA_Checks_frmQA_Template_Detail_List.frmQA_Template_Detail_List_Load", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.User, ex)
        End Try
    End Sub
    Private Sub AddFormatToColumns()
        Try
            If dgItems.Columns IsNot Nothing AndAlso dgItems.Columns.Count > 0 Then
                ' Spacer is the column LoadData adds. It fills the leftover width with a blank
                ' header, and indexing it by name throws if it is missing.
                dgItems.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgItems.Columns("Spacer").HeaderText = String.Empty
            End If
            For Each dgc As DataGridViewColumn In dgItems.Columns
                ' Columns typed as Guid are hidden but stay in the grid, so their cells can still
                ' be read.
                If dgc.ValueType Is GetType(Guid) Then
                    dgc.Visible = False
                End If
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "QA_Checks_frmQA_Template_Detail_List.AddFormatToColumns", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.User, ex)
        End Try
    End Sub
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim ssbErrors As New System.Text.StringBuilder
        Dim StrError As String = String.Empty
        Try
            Cursor = Windows.Forms.Cursors.WaitCursor
            If Me.dgItems.DataSource IsNot Nothing Then
                Dim dgSource As DataView = Me.dgItems.DataSource
                ' Search builds the filter from the bound view and the typed text. The filter is
                ' lost whenever LoadData binds a new view.
                dgSource.RowFilter = DalviTra.WELTERA_Functions.Search(dgSource, Me.txtSearch.Text)
            End If
            Me.txtSearch.Focus()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "QA_Checks_frmQA_Template_Detail_List.cmdSearch_Click", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.User, ex)
        Finally
            Cursor = Windows.Forms.Cursors.Arrow
        End Try
    End Sub
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Dim objQA_Template_Detail As New DalviTra.QA_Template_Detail
        Try
            ' A new, empty detail goes to the detail form together with the header. The grid is
            ' reloaded only when the form returns OK.
            If frmQA_Template_Detail.ShowDialog(Me.User, objQA_Template_Detail, Me.QA_Template_Header) = Windows.Forms.DialogResult.OK Then
                LoadData()
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "QA_Checks_frmQA_Template_Detail_List.cmdNew_Click", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.User, ex)
        End Try
    End Sub
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            If Me.dgItems.Rows.Count > 0 Then
                Dim idItem As Guid
                ' Uses the current row's ID, or the first row when there is no current row. The
                ' Rows.Count check keeps Rows(0) valid, and an ID whose text is not a Guid throws
                ' and is reported.
                If Not IsNothing(Me.dgItems.CurrentRow) Then idItem = New Guid(dgItems.CurrentRow.Cells("ID").Value.ToString)
                If IsNothing(Me.dgItems.CurrentRow) Then idItem = New Guid(dgItems.Rows(0).Cells("ID").Value.ToString)

                If MessageBox.Show("Delete Template Detail?", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Cursor = Windows.Forms.Cursors.WaitCursor
                    ' The detail is loaded by its ID and then deleted. The Finally block resets
                    ' the cursor even when this throws.
                    Dim deleteItem As New DalviTra.QA_Template_Detail(idItem)
                    deleteItem.Delete()
                    LoadData()
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "QA_Checks_frmQA_Template_Detail_List.cmdDelete_Click", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.User, ex)
        Finally
            Cursor = Windows.Forms.Cursors.Arrow
        End Try
    End Sub
    Protected Sub LoadData()
        Try
#Disable Warning BC42016
            ' Builds a new view each call from the header's ID and Enabled flag. Warning BC42016
            ' is muted only for this call.
            dvItems = New DataView(DalviTra.QA_Template_Detail.List(QA_Template_Header.ID, QA_Template_Header.Enabled, Nothing))
#Enable Warning BC42016
            ' Spacer is added before binding so the grid creates a column for it, which
            ' AddFormatToColumns then stretches.
            dvItems.Table.Columns.Add("Spacer")
            Me.dgItems.DataSource = dvItems
            AddFormatToColumns()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "QA_Checks_frmQA_Template_Detail_List.LoadData", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.User, ex)
        End Try
    End Sub
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If Me.dgItems.Rows.Count > 0 Then
                Dim objQA_Template_Detail As DalviTra.QA_Template_Detail
                ' Picks the row the same way cmdDelete_Click does: the current row, or else the
                ' first row.
                If Not IsNothing(Me.dgItems.CurrentRow) Then objQA_Template_Detail = New DalviTra.QA_Template_Detail(New Guid(dgItems.CurrentRow.Cells("ID").Value.ToString))
                If IsNothing(Me.dgItems.CurrentRow) Then objQA_Template_Detail = New DalviTra.QA_Template_Detail(New Guid(dgItems.Rows(0).Cells("ID").Value.ToString))
                If frmQA_Template_Detail.ShowDialog(Me.User, objQA_Template_Detail, Me.QA_Template_Header) = Windows.Forms.DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "frmQA_Template_Detail_List.cmdEdit_Click", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.User, ex)
        End Try
    End Sub
End Class
