' Lets a user view, add, edit and remove the weight samples of one weight type for a shelf life
' record, shown through the Show or ShowDialog overloads. Those overloads store the header, weight
' type and user before the base form is shown, so the Load handler can read them. Load fills a
' shared DataTable, adds a Remove image column when editing is allowed, and LoadData binds a
' sorted view of it to the grid and reapplies column formatting. Saving either stores each sample
' directly or, when there is no header, gathers them into SampleList for the caller to read after
' the dialog closes.
Imports DalviTra

Public Class frmShelf_Life_Weights
    Private _CurrentUser As DalviTra.User
    ''' <summary>
    ''' Filled only by cmdSave_Click when ShelfLifeHeader is Nothing; it stays Nothing for forms
    ''' opened with a header.
    ''' </summary>
    Public SampleList As List(Of DalviTra.Shelf_Life_Samples)
    ''' <summary>
    ''' Nothing means the samples are not tied to a stored header, which makes the grid editable and
    ''' makes Save build SampleList instead of saving.
    ''' </summary>
    Public ShelfLifeHeader As DalviTra.Shelf_Life

    ''' <summary>
    ''' dvSamples is the DefaultView of dtSamples, so edits made through the grid land in dtSamples,
    ''' which the button and grid handlers read and change.
    ''' </summary>
    Private dtSamples As DataTable
    Private dvSamples As DataView
    Private _WeightType As Guid

#Region " Properties "
    Private Property CurrentUser() As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property

    Private Property WeightType As Guid
        Get
            Return _WeightType
        End Get
        Set(ByVal value As Guid)
            _WeightType = value
        End Set
    End Property

#End Region

#Region " Show Methods "
    ''' <summary>
    ''' State is assigned before MyBase.ShowDialog so the Load handler sees it; if assigning fails,
    ''' the error is reported and the dialog still opens.
    ''' </summary>
    Overloads Function ShowDialog(ByVal User As DalviTra.User, ByVal ShelfLifeHeader As DalviTra.Shelf_Life, ByVal WeightType As Guid) As System.Windows.Forms.DialogResult
        Try
            Me.WeightType = WeightType
            Me.ShelfLifeHeader = ShelfLifeHeader
            CurrentUser = User
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Weights.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Modeless variant; unlike ShowDialog, an error while assigning state skips showing the form.
    ''' </summary>
    Overloads Sub Show(ByVal User As DalviTra.User, ByVal ShelfLifeHeader As DalviTra.Shelf_Life, ByVal WeightType As Guid)
        Try
            Me.WeightType = WeightType
            Me.ShelfLifeHeader = ShelfLifeHeader
            CurrentUser = User
            MyBase.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Weights.Show", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region " From Events "

    Private Sub frmShelf_Life_Weights_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Stays True when there is no header, so samples for an unsaved header can always be
            ' edited.
            Dim Active As Boolean = True

            If ShelfLifeHeader IsNot Nothing Then
                dtSamples = Shelf_Life_Samples.List(ShelfLifeHeader.ID, WeightType)
                If ShelfLifeHeader.Active = False Then
                    Active = False
                End If
            Else
                ' With no header, samples are listed under Guid.Empty, the same value cmdAdd gives
                ' new rows.
                dtSamples = Shelf_Life_Samples.List(Guid.Empty, WeightType)
            End If

            If Active = True Then
                ' The Remove column exists only for active or absent headers. DefaultValue covers
                ' rows added later by cmdAdd, and the loop fills rows that already exist, whose
                ' new cell is DBNull and so reads as an empty string.
                dtSamples.Columns.Add("Remove", GetType(System.Drawing.Bitmap))
                dtSamples.Columns("Remove").DefaultValue = My.Resources.delete_cross

                If dtSamples.Rows IsNot Nothing Then
                    For Each dr As DataRow In dtSamples.Rows
                        If dr("Remove").ToString = String.Empty Then
                            dr("Remove") = My.Resources.delete_cross
                        End If
                    Next
                End If
            Else
                ' Inactive header: no Remove column, no adding or saving, and AddFormatToColumns
                ' makes Weight read-only.
                cmdAdd.Enabled = False
                cmdSave.Enabled = False
            End If

            ' Typing Weight as Decimal makes the grid parse input as a number; text that does not
            ' parse raises dgvWeights_DataError.
            dtSamples.Columns("Weight").DataType = GetType(Decimal)
            ' Untyped filler column that AddFormatToColumns sets to fill the remaining grid width.
            dtSamples.Columns.Add("Spacer")

            dvSamples = dtSamples.DefaultView

            LoadData()
            ' Attached here rather than in LoadData, which runs after every change and would
            ' attach it again each time.
            AddHandler dgvWeights.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Weights.frmShelf_Life_Weights_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region " Form Methods "

    ''' <summary>
    ''' Called after every change to dtSamples, so the sort by sample number and the column
    ''' formatting are applied again each time the grid is bound.
    ''' </summary>
    Private Sub LoadData()
        Try
            dvSamples.Sort = "SampleNumber ASC"
            dgvWeights.DataSource = dvSamples

            AddFormatToColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Weights.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Matches columns by name. Weight is editable unless a header exists and is inactive. Any
    ''' other column typed as Guid is hidden and read-only.
    ''' </summary>
    Private Sub AddFormatToColumns()
        Try
            For Each dgvc As DataGridViewColumn In dgvWeights.Columns
                If dgvc.Name = "SampleNumber" Then
                    dgvc.HeaderText = "Weight Number"
                    dgvc.ReadOnly = True
                ElseIf dgvc.Name = "Weight" Then
                    If ShelfLifeHeader Is Nothing Then
                        dgvc.ReadOnly = False
                    Else
                        If ShelfLifeHeader.Active Then
                            dgvc.ReadOnly = False
                        Else
                            dgvc.ReadOnly = True
                        End If
                    End If
                ElseIf dgvc.Name = "Spacer" Then
                    dgvc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    dgvc.HeaderText = String.Empty
                    dgvc.ReadOnly = True
                ElseIf dgvc.Name = "Remove" Then
                    dgvc.ReadOnly = True
                Else
                    If dgvc.ValueType Is GetType(Guid) Then
                        dgvc.Visible = False
                        dgvc.ReadOnly = True
                    End If
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Weights.AddFormatToColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region " Form Buttons "

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            Dim dr As DataRow = dtSamples.NewRow
            ' Guid.Empty marks the row as unsaved; cmdSave_Click and the Remove handler test for
            ' this value.
            dr("ID") = Guid.Empty
            If ShelfLifeHeader IsNot Nothing Then
                dr("ShelfLifeHeader") = ShelfLifeHeader.ID
            Else
                dr("ShelfLifeHeader") = Guid.Empty
            End If
            dr("WeightType") = WeightType
            ' The new number is one past the highest number in the table, so it stays unique even
            ' when the numbers have gaps. For example, with samples 1, 2 and 4 the new sample gets 5.
            Dim NextNumber As Integer = 1
            For Each row As DataRow In dtSamples.Rows
                ' Deleted rows are skipped because reading a field of a deleted DataRow throws.
                If row.RowState <> DataRowState.Deleted AndAlso CInt(row("SampleNumber").ToString) >= NextNumber Then
                    NextNumber = CInt(row("SampleNumber").ToString) + 1
                End If
            Next
            dr("SampleNumber") = NextNumber

            dtSamples.Rows.Add(dr)
            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Weights.cmdAdd_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Dim dt As DataTable = CType(dgvWeights.DataSource, DataView).Table

            If ShelfLifeHeader Is Nothing Then
                ' Rebuilt on each click, so saving twice does not add the same samples twice.
                SampleList = New List(Of Shelf_Life_Samples)
            End If

            For Each dr As DataRow In dtSamples.Rows
                ' Rows with a blank weight are neither saved nor added to SampleList.
                If Not dr("Weight").ToString = String.Empty Then
                    Dim SL_S As Shelf_Life_Samples
                    ' An empty ID creates a new sample; any other ID builds the sample for that
                    ' existing record, so Save updates it.
                    If dr("ID").ToString = Guid.Empty.ToString Then
                        SL_S = New Shelf_Life_Samples()
                    Else
                        SL_S = New Shelf_Life_Samples(New Guid(dr("ID").ToString))
                    End If
                    SL_S.SampleNumber = CInt(dr("SampleNumber").ToString)
                    SL_S.ShelfLifeHeader = New Guid(dr("ShelfLifeHeader").ToString)
                    SL_S.Weight = CDec(dr("Weight").ToString)
                    SL_S.WeightType = New Guid(dr("WeightType").ToString)
                    If ShelfLifeHeader Is Nothing Then
                        SampleList.Add(SL_S)
                    Else
                        SL_S.Save()
                    End If

                End If
            Next

            ' Setting DialogResult closes a modal form and returns OK from ShowDialog.
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Weights.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region " Grid Events "
    ''' <summary>
    ''' This event will handle when a Remove cell is clicked
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvWeights_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvWeights.CellContentClick
        Try
            ' RowIndex below zero is the header row, which has no sample to remove.
            If dgvWeights.Columns(e.ColumnIndex).Name = "Remove" And e.RowIndex >= 0 Then
                ' Taken before deletion so the renumbering loop below knows which numbers to shift
                ' down.
                Dim SampleNumber As Integer = CType(dgvWeights.Rows(e.RowIndex).Cells("SampleNumber").Value.ToString, Integer)
                ' Unsaved rows are only removed from the table; saved rows are also deleted
                ' through Shelf_Life_Samples.Delete.
                If dgvWeights.Rows(e.RowIndex).Cells("ID").Value.ToString = Guid.Empty.ToString Then
                    For Each dr As DataRow In dtSamples.Select(String.Format("[SampleNumber] = {0}", dgvWeights.Rows(e.RowIndex).Cells("SampleNumber").Value.ToString))
                        dr.Delete()
                    Next
                Else
                    For Each dr As DataRow In dtSamples.Select(String.Format("[SampleNumber] = {0}", dgvWeights.Rows(e.RowIndex).Cells("SampleNumber").Value.ToString))
                        Dim S_L_S As New Shelf_Life_Samples(New Guid(dr("ID").ToString))
                        S_L_S.Delete()
                        dr.Delete()
                    Next
                End If
                ' AcceptChanges drops the deleted rows from the table, so the renumbering loop
                ' does not read them.
                dtSamples.AcceptChanges()

                ' Close the gap left by the removed sample. For example, removing sample 2 of 4
                ' turns samples 3 and 4 into 2 and 3. This keeps numbers running 1..n.
                For Each dr As DataRow In dtSamples.Rows
                    If CType(dr("SampleNumber").ToString, Integer) > SampleNumber Then
                        dr("SampleNumber") = (CType(dr("SampleNumber").ToString, Integer)) - 1
                    End If
                Next
                ' Marks the renumbered rows as unchanged.
                dtSamples.AcceptChanges()

                LoadData()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Weights.dgvWeights_CellPainting", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgvWeights_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvWeights.DataError
        Try
            ' Finds the row by sample number and resets its weight to 0. For example, typing "abc"
            ' into Weight for sample 3 sets sample 3 back to 0, shows the message and rebinds the
            ' grid.
            For Each dr As DataRow In dtSamples.Select(String.Format("[SampleNumber] = {0}", dgvWeights.Rows(e.RowIndex).Cells("SampleNumber").Value.ToString))
                dr("Weight") = 0
            Next
            MessageBox.Show(My.Resources.Strings.Weight_Data_Error_Body, My.Resources.Strings.Weight_Data_Error_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Weights.dgvWeights_DataError", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region


End Class
