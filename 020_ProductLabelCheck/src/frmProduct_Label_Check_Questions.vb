' Lists the questions of the label type picked in the combo box and edits one question at a time
' in the fields below the grid. Selected holds the question being edited. It is a new, unsaved
' question after loading, after New and after each save, and a stored question after a
' double-click on its row, which also locks its text and data type. Saving a new question first
' checks that none with the same label type, text and data type exists. Saving a stored question
' writes only its decimal places and enabled flag. Every successful save reloads the grid and
' clears the fields.
Imports DalviTra

''' <summary>
''' Maintains the questions a product label check asks, per label type ("General" holds those that
''' belong to no label type). A saved question keeps its text, label type and data type; its decimal
''' places and enabled flag can be changed.
''' </summary>
Public Class frmProduct_Label_Check_Questions
    Inherits Form

    Public CurrentUser As User
    ''' <summary>
    ''' An empty ID means the fields describe a new question. The save tests this to choose between
    ''' adding and updating.
    ''' </summary>
    Private Selected As New Product_Label_Check_Question

    Friend WithEvents cboLabelType As New ComboBox With {.Name = "cboLabelType", .DropDownStyle = ComboBoxStyle.DropDownList, .Left = 110, .Top = 10, .Width = 300}
    Friend WithEvents dgvQuestions As New DataGridView With {.Name = "dgvQuestions", .Left = 10, .Top = 40, .Width = 660, .Height = 250,
        .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Friend WithEvents txtQuestion As New TextBox With {.Name = "txtQuestion", .Left = 110, .Top = 300, .Width = 560}
    Friend WithEvents cboDataType As New ComboBox With {.Name = "cboDataType", .DropDownStyle = ComboBoxStyle.DropDownList, .Left = 110, .Top = 330, .Width = 150}
    Friend WithEvents nudDecimalPlaces As New NumericUpDown With {.Name = "nudDecimalPlaces", .Left = 380, .Top = 330, .Width = 60, .Maximum = 6}
    Friend WithEvents chkEnabled As New CheckBox With {.Name = "chkEnabled", .Text = "Enabled", .Left = 460, .Top = 330, .Checked = True}
    Friend WithEvents cmdNew As New Button With {.Name = "cmdNew", .Text = "NEW", .Left = 460, .Top = 370, .Width = 100}
    Friend WithEvents cmdSave As New Button With {.Name = "cmdSave", .Text = "SAVE", .Left = 570, .Top = 370, .Width = 100}

    Public Sub New()
        Text = "Product Label Check Questions"
        Size = New Size(700, 450)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(New Label With {.Text = "Label Type", .Left = 10, .Top = 13, .Width = 95})
        Controls.Add(New Label With {.Text = "Question", .Left = 10, .Top = 303, .Width = 95})
        Controls.Add(New Label With {.Text = "Data Type", .Left = 10, .Top = 333, .Width = 95})
        Controls.Add(New Label With {.Text = "Decimals", .Left = 300, .Top = 333, .Width = 75})
        Controls.AddRange(New Control() {cboLabelType, dgvQuestions, txtQuestion, cboDataType, nudDecimalPlaces, chkEnabled, cmdNew, cmdSave})
        ' The chosen item's text is what gets saved as the data type. A double-click selects the
        ' item equal to the stored value.
        cboDataType.Items.AddRange(New Object() {"Text", "Number", "Yes/No"})
        cboDataType.SelectedIndex = 0
    End Sub

    Public Overloads Function ShowDialog(ByVal CurrentUser_ As User, ByVal Parent As Form) As DialogResult
        CurrentUser = CurrentUser_
        Owner = Parent
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmProduct_Label_Check_Questions_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Dim dt As DataTable = Control_Data.List("PRODUCT_LABEL_TYPE", False)
            Dim general As DataRow = dt.NewRow()
            ' The General row with Guid.Empty is inserted first, so the box opens on the questions
            ' that belong to no label type.
            general("ID") = Guid.Empty
            general("Display") = "General"
            dt.Rows.InsertAt(general, 0)
            cboLabelType.DisplayMember = "Display"
            cboLabelType.ValueMember = "ID"
            cboLabelType.DataSource = dt
            LoadQuestions()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check_Questions.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private ReadOnly Property SelectedLabelType As Guid
        Get
            ' Guid.Empty (General) is also returned when nothing is selected or when the value is
            ' not a Guid.
            If cboLabelType.SelectedValue Is Nothing OrElse TypeOf cboLabelType.SelectedValue IsNot Guid Then Return Guid.Empty
            Return CType(cboLabelType.SelectedValue, Guid)
        End Get
    End Property

    Private Sub LoadQuestions()
        ' False is passed here, whereas the check form passes True to get only the enabled
        ' questions.
        dgvQuestions.DataSource = Product_Label_Check_Question.List(False, SelectedLabelType)
        For Each column As DataGridViewColumn In dgvQuestions.Columns
            ' The ID columns are hidden rather than removed, because a double-click reads the ID
            ' cell.
            If column.ValueType Is GetType(Guid) Then column.Visible = False
        Next
        ClearEntry()
    End Sub

    Private Sub ClearEntry()
        ' A fresh question with an empty ID, so the next save adds a question instead of updating
        ' one.
        Selected = New Product_Label_Check_Question
        txtQuestion.Text = String.Empty
        txtQuestion.ReadOnly = False
        cboDataType.Enabled = True
        cboDataType.SelectedIndex = 0
        nudDecimalPlaces.Value = 0
        chkEnabled.Checked = True
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted is raised only for the user's choices, not for the binding in Load,
    ''' which loads the list itself.
    ''' </summary>
    Private Sub cboLabelType_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboLabelType.SelectionChangeCommitted
        Try
            LoadQuestions()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check_Questions.cboLabelType", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgvQuestions_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvQuestions.CellDoubleClick
        Try
            ' A double-click on the column header row gives a row index of -1.
            If e.RowIndex < 0 Then Exit Sub
            Selected = New Product_Label_Check_Question(CType(dgvQuestions.Rows(e.RowIndex).Cells("ID").Value, Guid))
            txtQuestion.Text = Selected.Question
            ' Text and data type are locked until New or a reload clears the fields.
            txtQuestion.ReadOnly = True
            cboDataType.SelectedItem = Selected.DataType
            cboDataType.Enabled = False
            nudDecimalPlaces.Value = Selected.DecimalPlaces
            chkEnabled.Checked = Selected.Enabled
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check_Questions.dgvQuestions_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        ClearEntry()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            If txtQuestion.Text.Trim = String.Empty Then
                MessageBox.Show(Me, My.Resources.Strings.QuestionRequired, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Selected.ID = Guid.Empty Then
                ' HasValue means a question with the same label type, text and data type is
                ' already stored.
                If Product_Label_Check_Question.DoesQuestionExist(SelectedLabelType, txtQuestion.Text.Trim, cboDataType.Text).HasValue Then
                    MessageBox.Show(Me, My.Resources.Strings.QuestionExists, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                Selected.LabelType = SelectedLabelType
                Selected.Question = txtQuestion.Text.Trim
                Selected.DataType = cboDataType.Text
            End If
            Selected.DecimalPlaces = CInt(nudDecimalPlaces.Value)
            Selected.Enabled = chkEnabled.Checked
            Selected.Save(CurrentUser)
            ' Reloading also clears the fields, so the next save starts a new question.
            LoadQuestions()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check_Questions.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
