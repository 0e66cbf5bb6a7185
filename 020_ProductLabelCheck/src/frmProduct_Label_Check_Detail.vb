' Builds one tab per label type, each with a grid of questions and answers, and saves them as a
' check with one answer header per tab and one answer detail per row. A new check gets its tabs
' from the label type list passed in and its rows from the enabled questions of each type. A saved
' check gets one tab per stored answer header and its rows from the stored answers. Each tab's Tag
' carries its label type and answer header, and each row carries its answer detail ID, so the save
' can write back against the records already stored.
Imports DalviTra

''' <summary>
''' One product label check: a question grid per chosen label type (the trailing Guid.Empty from the
''' type selection stands for the questions that belong to no label type). A new check is opened with
''' the chosen label types; a saved one with its record, for editing or read only.
''' </summary>
Public Class frmProduct_Label_Check_Detail
    Inherits Form

    Public CurrentUser As User
    ''' <summary>
    ''' An ID of Guid.Empty marks a check not saved yet. Load and the save both test it to choose
    ''' between new and saved.
    ''' </summary>
    Public Check As DalviTra.Product_Label_Check
    ''' <summary>
    ''' Only the new-check overload sets this. A saved check takes its tabs from its stored headers,
    ''' so the list stays empty for it.
    ''' </summary>
    Public LabelTypes As New List(Of Guid)
    ''' <summary>
    ''' The new-check overload does not set this, so a new check opens editable.
    ''' </summary>
    Private IsReadOnly As Boolean

    Friend WithEvents tabLabelTypes As New TabControl With {.Name = "tabLabelTypes", .Dock = DockStyle.Fill}
    Friend WithEvents cmdSave As New Button With {.Name = "cmdSave", .Text = "SAVE", .Dock = DockStyle.Right, .Width = 100}
    Friend WithEvents cmdCancel As New Button With {.Name = "cmdCancel", .Text = "CANCEL", .Dock = DockStyle.Right, .Width = 100, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Product Label Check"
        Size = New Size(800, 600)
        StartPosition = FormStartPosition.CenterParent
        Dim pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        ' Both buttons dock right. The one added later (Cancel) takes the right edge, and Save
        ' sits to its left.
        pnlButtons.Controls.Add(cmdSave)
        pnlButtons.Controls.Add(cmdCancel)
        ' The tab control is added before the button panel, so the panel docks to the bottom first
        ' and the Fill tab control takes the space left above it.
        Controls.Add(tabLabelTypes)
        Controls.Add(pnlButtons)
        ' Together with cmdCancel's DialogResult of Cancel, this lets Esc or the button close the
        ' dialog without saving.
        CancelButton = cmdCancel
    End Sub

    ''' <summary>Start a new check for the label types chosen in frmProduct_Label_Check_Type_Selection.</summary>
    Public Overloads Function ShowDialog(ByVal CurrentUser_ As User, ByVal Parent As Form, ByVal LabelTypes_ As List(Of Guid)) As DialogResult
        CurrentUser = CurrentUser_
        Owner = Parent
        Check = New DalviTra.Product_Label_Check
        ' The caller's list is kept by reference. Its trailing Guid.Empty adds the General tab.
        LabelTypes = LabelTypes_
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>Open a saved check, read only when ReadOnly_ is True.</summary>
    Public Overloads Function ShowDialog(ByVal CurrentUser_ As User, ByVal Parent As Form, ByVal Check_ As DalviTra.Product_Label_Check, ByVal ReadOnly_ As Boolean) As DialogResult
        CurrentUser = CurrentUser_
        Owner = Parent
        Check = Check_
        IsReadOnly = ReadOnly_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmProduct_Label_Check_Detail_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Dim typeNames As New Dictionary(Of Guid, String)
            ' Display names by ID for the tab captions. A label type not found here is captioned
            ' General.
            For Each row As DataRow In Control_Data.List("PRODUCT_LABEL_TYPE", False).Rows
                typeNames(New Guid(row("ID").ToString)) = row("Display").ToString
            Next

            If Check.ID = Guid.Empty Then
                For Each labelType As Guid In LabelTypes
                    ' Guid.Empty as the answer header marks the tab as unsaved. Its rows come from
                    ' the question list, and the save creates its header.
                    AddLabelTypePage(labelType, typeNames, Guid.Empty)
                Next
            Else
                Text = $"Product Label Check {Check.Number}"
                For Each header As DataRow In Product_Label_Check_Answer_Header.List(Check.ID, Guid.Empty).Rows
                    ' A header stored without a label type becomes the General tab.
                    Dim labelType As Guid = If(IsDBNull(header("LabelType")), Guid.Empty, CType(header("LabelType"), Guid))
                    AddLabelTypePage(labelType, typeNames, CType(header("ID"), Guid))
                Next
            End If

            cmdSave.Enabled = Not IsReadOnly
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check_Detail.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A page with one row per question: for a new check the enabled questions of the label type, for a
    ''' saved one the answers held under its answer header.
    ''' </summary>
    Private Sub AddLabelTypePage(labelType As Guid, typeNames As Dictionary(Of Guid, String), answerHeader As Guid)
        Dim dt As New DataTable
        ' Guid.Empty here marks a row not saved yet. The save writes the detail's ID back into
        ' this column.
        dt.Columns.Add("AnswerDetail", GetType(Guid))
        dt.Columns.Add("QuestionID", GetType(Guid))
        dt.Columns.Add("Question", GetType(String))
        dt.Columns.Add("Answer", GetType(String))
        If answerHeader = Guid.Empty Then
            For Each q As DataRow In Product_Label_Check_Question.List(True, labelType).Rows
                dt.Rows.Add(Guid.Empty, q("ID"), q("Question"), String.Empty)
            Next
        Else
            For Each a As DataRow In Product_Label_Check_Answer_Detail.List(answerHeader).Rows
                dt.Rows.Add(a("ID"), a("Question"), a("QuestionText"), a("Answer"))
            Next
        End If
        ' A general page with no questions is left out.
        If labelType = Guid.Empty AndAlso dt.Rows.Count = 0 AndAlso answerHeader = Guid.Empty Then Exit Sub

        Dim page As New TabPage(If(typeNames.ContainsKey(labelType), typeNames(labelType), "General"))
        ' The save reads this array back and writes a newly created header's ID into its second
        ' slot in place.
        page.Tag = New Guid() {labelType, answerHeader}
        ' The save finds the grid on each page by this name.
        Dim grid As New DataGridView With {.Name = "dgvQuestions", .Dock = DockStyle.Fill, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .ReadOnly = IsReadOnly}
        grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "AnswerDetail", .DataPropertyName = "AnswerDetail", .Visible = False})
        grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "QuestionID", .DataPropertyName = "QuestionID", .Visible = False})
        grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Question", .DataPropertyName = "Question", .ReadOnly = True, .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
        grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Answer", .DataPropertyName = "Answer", .Width = 250})
        ' This is set before binding, so only the four columns above are shown.
        grid.AutoGenerateColumns = False
        grid.DataSource = dt
        page.Controls.Add(grid)
        tabLabelTypes.TabPages.Add(page)
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            If IsReadOnly Then Exit Sub
            ' Validate commits the focused control's value. EndEdit, further down, commits any
            ' cell still being edited in each grid.
            Validate()
            Dim isNew As Boolean = Check.ID = Guid.Empty
            If isNew Then
                ' Guid.Empty only marks the General tab and is left out. For types A, B and the
                ' trailing empty, the text is "A,B".
                Check.LabelTypes = String.Join(",", LabelTypes.Where(Function(g) g <> Guid.Empty))
                Check.CreatedBy = CurrentUser.ID
            End If
            Check.LastModifiedBy = CurrentUser.ID
            If Check.Signature Is Nothing Then Check.Signature = New Byte() {}
            ' The check is saved before any header, because the headers take the check's ID as it
            ' stands after this save.
            Check.Save()

            For Each page As TabPage In tabLabelTypes.TabPages
                Dim keys() As Guid = CType(page.Tag, Guid())
                Dim header As New Product_Label_Check_Answer_Header
                ' Only a tab without a stored header gets a new one.
                If keys(1) = Guid.Empty Then
                    header.CheckHeader = Check.ID
                    header.LabelType = keys(0)
                    header.Save()
                    ' This updates the array held on the Tag, so pressing Save again does not
                    ' create a second header for this tab.
                    keys(1) = header.ID
                End If
                Dim grid As DataGridView = CType(page.Controls("dgvQuestions"), DataGridView)
                grid.EndEdit()
                For Each row As DataRow In CType(grid.DataSource, DataTable).Rows
                    Dim detail As New Product_Label_Check_Answer_Detail
                    detail.ID = CType(row("AnswerDetail"), Guid)
                    detail.AnswerHeader = keys(1)
                    detail.Question = CType(row("QuestionID"), Guid)
                    detail.Answer = If(IsDBNull(row("Answer")), String.Empty, row("Answer").ToString)
                    detail.Save()
                    ' The ID is kept on the row, so a repeated save sends the same detail ID.
                    row("AnswerDetail") = detail.ID
                Next
            Next
            ' This closes the dialog. An exception skips it, so the form stays open once the error
            ' has been shown and logged.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check_Detail.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
