Public Class frmPreDespatch_Lines_RemovePallets

    ' // User who is logged in.
    Private CurrentUser As DalviTra.User

    ' // The pre-despatch line that was selected.
    Private PreDespatchLine As DalviTra.PreDespatch_Line

    Public Sub New()

        InitializeComponent()

        ' Wired here rather than with Handles, so adding Handles as well would run the click
        ' twice.
        AddHandler cmdRemovePallet.Click, AddressOf cmdRemovePallet_Click

    End Sub

    ''' <summary>
    ''' Shadows hides the base overloads only when called through this type. Through a Form
    ''' reference the base ShowDialog runs, PreDespatchLine stays Nothing and LoadData fails on its
    ''' ID.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal _CurrentUser As DalviTra.User, ByVal _PreDespatchLine As DalviTra.PreDespatch_Line) As System.Windows.Forms.DialogResult

        ' Set the properties
        Me.CurrentUser = _CurrentUser
        ' Both fields must be set before MyBase.ShowDialog, because Load, and with it LoadData,
        ' runs inside that call.
        Me.PreDespatchLine = _PreDespatchLine

        ' Call the inherited showDialog method. 
        Return MyBase.ShowDialog()

    End Function

    Public Shadows Sub Show(ByVal _CurrentUser As DalviTra.User, ByVal _PreDespatchLine As DalviTra.PreDespatch_Line)

        ' Set the properties
        Me.CurrentUser = _CurrentUser
        Me.PreDespatchLine = _PreDespatchLine

        ' Call the inherited show method. 
        MyBase.Show()

    End Sub


    ' // Load the form
    Private Sub frmPreDespatch_Lines_RemovePallets_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' LoadData catches its own errors, so this catch mainly covers the KeyUp wiring.
        Try

            ' Load the data
            LoadData()

            ' Allow the user to cancel a row select.
            AddHandler dgPallets.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception

            MessageBox.Show(ex.Message & Environment.NewLine & "(Despatch.frmPreDespatch_Lines_RemovePallets.Load)")
            DalviTra.Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ' // Remove the selected pallet from the pre-despatch line
    Private Sub cmdRemovePallet_Click(sender As Object, e As EventArgs)

        Try

            If dgPallets.CurrentRow Is Nothing Then Exit Sub

            Dim PreDespatchPallet As New DalviTra.PreDespatch_Pallet(New Guid(dgPallets.CurrentRow.Cells("ID").Value.ToString))
            PreDespatchPallet.Delete()

            ' Reload so the pallet is gone from the list
            LoadData()

        Catch ex As Exception

            MessageBox.Show(ex.Message & Environment.NewLine & "(Despatch.frmPreDespatch_Lines_RemovePallets.cmdRemovePallet_Click)")
            DalviTra.Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ' // Load the form data
    Private Sub LoadData()

        Try

            ' Load the pallets
            dgPallets.DataSource = DalviTra.PreDespatch_Pallet.List(PreDespatchLine.ID)

            ' Add the format to the columns
            AddFormatToColumns()

        Catch ex As Exception

            MessageBox.Show(ex.Message & Environment.NewLine & "(Despatch.frmPreDespatch_Lines_RemovePallets.LoadData)")
            DalviTra.Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ' // Add the format to the columns
    Private Sub AddFormatToColumns()

        Try

            ' Set the column to not to include a guid (ID fields).
            For Each c As DataGridViewColumn In dgPallets.Columns
                If c.ValueType Is GetType(System.Guid) Then c.Visible = False
            Next

            ' Add a spacer to ensure the columns fill the gap
            If dgPallets.Columns("Spacer") Is Nothing Then

                ' Add the spacer column
                Dim columnSpacer = New DataGridViewTextBoxColumn
                ' The existence check above looks for this name, so a repeat load adds no second
                ' spacer.
                columnSpacer.Name = "Spacer"
                columnSpacer.HeaderText = String.Empty
                columnSpacer.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                ' Set before Add so it sorts last: with 4 bound columns it gets index 4.
                columnSpacer.DisplayIndex = dgPallets.Columns.Count
                dgPallets.Columns.Add(columnSpacer)

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message & Environment.NewLine & "(Despatch.frmPreDespatch_Lines_RemovePallets.AddFormatToColumns)")
            DalviTra.Log.Exception(CurrentUser, ex)

        End Try

    End Sub

End Class
