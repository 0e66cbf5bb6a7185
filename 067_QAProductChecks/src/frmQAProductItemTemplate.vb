' Lists the QA attribute check items of one template product, whose ID comes from the
' "Product_QA_Template_ID" setting, and lets the user add, edit and disable them. LoadData queries
' the items using the Active checkbox and Finished option, binds the result to the grid as a
' DataView, and hides GUID columns. The filter changes and the new, edit and disable actions all
' end by calling LoadData, so the grid is re-read after each one, while Search only filters rows
' already loaded. CurrentUser is set by the Show and ShowDialog overloads and passed to the
' details form and to each exception log call.
Imports QA_Attribute_Maintenance
Imports DalviTra

Public Class frmQAProductItemTemplate

    Private CurrentUser As User

#Region " Show "

    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult

        Try

            CurrentUser = User

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAProductItemTemplate.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

        ' The base dialog is opened outside the Try, so it is shown and its result returned even
        ' if storing the user failed.
        Return MyBase.ShowDialog()

    End Function

    Public Overloads Sub Show(ByVal User As User)

        Try

            CurrentUser = User

            MyBase.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAProductItemTemplate.Show", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try


    End Sub

#End Region

#Region " Form Load "

    Private Sub frmQAProductItemTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        LoadData()

        ' Load runs once per form instance, so the key handler is attached only once even though
        ' LoadData runs many times.
        AddHandler dgCheckItems.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

    End Sub

#End Region

#Region " Load Data "

    Private Sub LoadData()

        Try

            ' DefaultView is bound rather than the table because cmdSearch casts the DataSource
            ' back to a DataView; rebinding also drops any row filter set by an earlier search.
            Dim myData As DataView = DalviTra.QA_Product_Attribute.List(chkActive.Checked, Guid.Parse(Settings.Setting("Product_QA_Template_ID", False)), optFinished.Checked).DefaultView

            Me.dgCheckItems.DataSource = myData

            ' Runs after binding so it formats the columns produced by the new data source.
            AddFormatToColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAProductItemTemplate.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

#Region " Add Format To Columns "

    Private Sub AddFormatToColumns()

        Try

            ' Format columns
            Dim colGrid As DataGridViewColumn
            For Each colGrid In dgCheckItems.Columns

                ' If GUID then hide it 
                If colGrid.ValueType Is GetType(System.Guid) Then
                    colGrid.Visible = False
                End If

            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAProductItemTemplate.AddFormatToColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

#Region " Search "

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click

        Dim sSerachText As New System.Text.StringBuilder

        Try

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            If Not dgCheckItems.DataSource Is Nothing Then
                Dim myDataView As DataView = DirectCast(dgCheckItems.DataSource, DataView)
                ' The returned filter replaces any earlier one on the same view, and a later
                ' LoadData rebinds and clears it.
                myDataView.RowFilter = WELTERA_Functions.Search(myDataView, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAProductItemTemplate.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
        End Try

    End Sub

#End Region

#Region " New Record "

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try

            Dim myForm As New frmQA_Attribute_Details

            ' Guid.Empty is passed as the record ID along with a Product built from the template
            ' ID, and the grid is reloaded only when the dialog returns OK.
            If myForm.ShowDialog(Guid.Empty, New DalviTra.Product(Guid.Parse(Settings.Setting("Product_QA_Template_ID", False))), CurrentUser) = DialogResult.OK Then
                LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAProductItemTemplate.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

#Region " Edit Record "

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click

        Try

            Dim myForm As New frmQA_Attribute_Details

            ' Uses the selected row, falling back to the first grid row when none is current.
            If dgCheckItems.CurrentRow IsNot Nothing Then
                myForm.ShowDialog(New Guid(dgCheckItems.CurrentRow.Cells("ID").Value.ToString()), New DalviTra.Product(Guid.Parse(Settings.Setting("Product_QA_Template_ID", False))), CurrentUser)
            Else
                myForm.ShowDialog(New Guid(dgCheckItems.Rows(0).Cells("ID").Value.ToString()), New DalviTra.Product(Guid.Parse(Settings.Setting("Product_QA_Template_ID", False))), CurrentUser)
            End If
            ' Unlike New, the grid is reloaded whatever result the dialog returns.
            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAProductItemTemplate.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try

            ' With the Active box unchecked, the action stops at an information message and
            ' changes nothing.
            If Not Me.chkActive.Checked Then
                MessageBox.Show(My.Resources.Strings.Already_Disabled_Body, My.Resources.Strings.Already_Disabled_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If dgCheckItems.CurrentRow IsNot Nothing Then

                Dim myForm As New frmQA_Attribute_Details

                Dim myObject As New DalviTra.QA_Product_Attribute(New Guid(dgCheckItems.CurrentRow.Cells("ID").Value.ToString()))

                ' The record is disabled and saved rather than removed, and only when the loaded
                ' object has a non-empty ID.
                If myObject.ID <> Guid.Empty Then
                    myObject.Enabled = False
                    myObject.Save(False)

                    ' With Active checked, the reload drops the disabled item from the grid.
                    LoadData()

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAProductItemTemplate.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

    Private Sub optFinished_CheckedChanged(sender As Object, e As EventArgs) Handles optFinished.CheckedChanged
        ' Each change of the option reloads the list, since the Finished state is a query
        ' argument.
        LoadData()
    End Sub

    Private Sub optRaw_CheckedChanged(sender As Object, e As EventArgs) Handles optRaw.CheckedChanged
        LoadData()
    End Sub

    Private Sub chkActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkActive.CheckedChanged
        ' Toggling Active switches the list between the two states passed to the query.
        LoadData()
    End Sub

    Private Sub dgCheckItems_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgCheckItems.CellDoubleClick
        Try

            ' Double-clicking a cell reuses the Edit button handler, so it edits the current row
            ' and reloads the grid.
            cmdEdit_Click(Me, e)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.dgCheckItems_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
