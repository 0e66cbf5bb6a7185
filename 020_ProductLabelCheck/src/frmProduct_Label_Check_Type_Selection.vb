' Lets the user pick product label types from a checked list and hands the chosen IDs back through
' LabelTypes. Show or ShowDialog first records the user and the owner form. Load then fills the
' list from the PRODUCT_LABEL_TYPE control data, minus any IDs excluded by a setting, and
' cmdSave_Click collects the checked IDs. Callers read LabelTypes after ShowDialog returns OK.
Imports DalviTra

Public Class frmProduct_Label_Check_Type_Selection
    ''' <summary>
    ''' Set by Show or ShowDialog and passed to Log.Exception when a handler fails.
    ''' </summary>
    Public CurrentUser As User
    ''' <summary>
    ''' Filled by cmdSave_Click and not cleared here, so each save adds to whatever it already
    ''' holds.
    ''' </summary>
    Public LabelTypes As New List(Of Guid)
    Public Shadows Function ShowDialog(CurrentUser As User, ByVal Parent As Form) As DialogResult
        Try
            Me.CurrentUser = CurrentUser
            Me.Owner = Parent
            Return MyBase.ShowDialog()
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shadows Sub Show(CurrentUser As User, ByVal Parent As Form)
        Try
            Me.CurrentUser = CurrentUser
            Me.Owner = Parent
            MyBase.Show()
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub frmProduct_Label_Check_Type_Selection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim dtLabelTypes As DataTable = Control_Data.List("PRODUCT_LABEL_TYPE", False)
            Dim ExcludedProductLabelTypes As String = Settings.Setting("QA_ProductLabelExcludedLabelTypes", False)
            ' The setting counts as unset when it comes back empty or equal to its own key.
            If ExcludedProductLabelTypes <> "QA_ProductLabelExcludedLabelTypes" AndAlso ExcludedProductLabelTypes <> String.Empty Then
                Dim hiddenLabelTypes As New List(Of Guid)
                ' Two GUIDs joined by a comma give two ids; any entry that fails Guid.TryParse is
                ' skipped.
                Dim ids() As String = ExcludedProductLabelTypes.Split(CChar(","))
                If ids.Count > 0 Then
                    Dim newId As Guid
                    For Each id As String In ids
                        If Guid.TryParse(id, newId) Then
                            For Each row As DataRow In dtLabelTypes.Rows()
                                If New Guid(row.Item("ID").ToString) = newId Then
                                    row.Delete()
                                End If
                            Next
                            ' Drops the rows that Delete only marked, so the next id's scan and
                            ' the list binding see only the kept types.
                            dtLabelTypes.AcceptChanges()
                        End If
                    Next
                End If
            End If
            If dtLabelTypes.Rows.Count = 0 Then
                MessageBox.Show(My.Resources.Strings.NoLabelTypesEnabled, My.Resources.Strings.NoLabelTypesEnabledCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Setting DialogResult closes a modal dialog with Cancel, so the caller gets no
                ' selection.
                DialogResult = DialogResult.Cancel
                Exit Sub
            End If
            chkListLabelTypes.DataSource = dtLabelTypes
            chkListLabelTypes.DisplayMember = "Display"
            chkListLabelTypes.ValueMember = "ID"
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check_Type_Selection.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            For Each item As DataRowView In chkListLabelTypes.CheckedItems
                LabelTypes.Add(New Guid(item("ID").ToString))
            Next
            ' Guid.Empty is appended only after at least one checked ID; with nothing checked, no
            ' new entries are added.
            If LabelTypes.Count > 0 Then
                LabelTypes.Add(Guid.Empty)
            End If
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check_Type_Selection.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
