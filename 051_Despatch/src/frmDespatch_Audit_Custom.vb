''' <summary>
''' The manifest audit: the enabled despatch questions (Despatch Questions set-up), one row each
''' (Boolean: a tick box; Numeric: a number with the question's decimal places; String: a text
''' box), answered and saved against the haulier manifest. Opened when a manifest is created,
''' before its pallets are loaded (028) and from the manifest list's AUDIT. Returns OK once the
''' answers are saved; Cancel leaves nothing recorded.
''' </summary>
Public Class frmDespatch_Audit_Custom
    Inherits Form

    Protected CurrentUser As DalviTra.User
    Protected Haulier_Manifest As DalviTra.Haulier_Manifest
    Protected ViewOnly As Boolean
    ''' <summary>
    ''' Three states pick the questions shown: True, False, or Nothing for every question whatever
    ''' its stage.
    ''' </summary>
    Protected AfterPalletLoad As Boolean?

    Friend WithEvents lblTitle As New Label()
    Friend WithEvents cmdSave As New Button()
    Friend WithEvents cmdCancel As New Button()
    Friend WithEvents pnlQuestions As New TableLayoutPanel()

    ''' <summary>
    ''' The answer control of each question, by the question's ID.
    ''' </summary>
    Private ReadOnly Answers As New Dictionary(Of Guid, Control)

    Public Sub New()
        Text = "Manifest Audit || Sales | Despatch | Manifest Audit"
        Name = "frmDespatch_Audit_Custom"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(640, 480)

        Dim pnlHeader As New Panel() With {.Dock = DockStyle.Top, .Height = 90, .BackColor = Color.DimGray}
        lblTitle.AutoSize = True
        lblTitle.ForeColor = Color.White
        lblTitle.Font = New Font("Courier New", 15.75!, FontStyle.Bold)
        lblTitle.Location = New Point(10, 8)
        cmdSave.Name = "cmdSave"
        cmdSave.Text = "SAVE"
        cmdSave.BackColor = Color.PaleGreen
        cmdSave.Size = New Size(90, 40)
        cmdSave.Location = New Point(10, 44)
        cmdCancel.Name = "cmdCancel"
        cmdCancel.Text = "CANCEL"
        cmdCancel.BackColor = Color.LightSalmon
        cmdCancel.Size = New Size(90, 40)
        cmdCancel.Location = New Point(106, 44)
        cmdCancel.DialogResult = DialogResult.Cancel
        pnlHeader.Controls.AddRange(New Control() {lblTitle, cmdSave, cmdCancel})

        pnlQuestions.Name = "pnlQuestions"
        pnlQuestions.Dock = DockStyle.Fill
        pnlQuestions.AutoScroll = True
        pnlQuestions.ColumnCount = 2
        pnlQuestions.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 60))
        pnlQuestions.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 40))
        pnlQuestions.Padding = New Padding(10)

        ' The fill panel is added before the header, so the header docks to the top first and the
        ' question panel takes the space below it.
        Controls.Add(pnlQuestions)
        Controls.Add(pnlHeader)
        ' Escape and CANCEL both close the dialog with Cancel through cmdCancel's DialogResult,
        ' with no Click handler and nothing saved.
        CancelButton = cmdCancel
    End Sub

    ''' <summary>
    ''' ViewOnly_ shows the questions locked (a despatched manifest). AfterPalletLoad_ picks the
    ''' questions: True those asked after the pallets are loaded, False those asked before, Nothing
    ''' all of them.
    ''' </summary>
    Public Overloads Function ShowDialog(User_ As DalviTra.User, Haulier_Manifest_ As DalviTra.Haulier_Manifest,
                                         ViewOnly_ As Boolean, AfterPalletLoad_ As Boolean?) As DialogResult
        CurrentUser = User_
        Haulier_Manifest = Haulier_Manifest_
        ViewOnly = ViewOnly_
        AfterPalletLoad = AfterPalletLoad_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmDespatch_Audit_Custom_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Haulier_Manifest is set only by the ShowDialog overload; opened any other way it is
            ' Nothing here, and the exception lands in the Catch below.
            lblTitle.Text = String.Format("MANIFEST {0} AUDIT", Haulier_Manifest.ManifestNumber)

            Dim BeforePalletLoad As Boolean? = Nothing
            ' The question list filters on the opposite flag: AfterPalletLoad True gives
            ' BeforePalletLoad False, False gives True, and Nothing stays Nothing.
            If AfterPalletLoad.HasValue Then BeforePalletLoad = Not AfterPalletLoad.Value

            ' Answers already saved for this manifest, by question ID; if a question has several
            ' rows, the last one read wins.
            Dim Given As New Dictionary(Of Guid, String)
            For Each Row As DataRow In DalviTra.Despatch_Questions_Answers.List(Haulier_Manifest.ID).Rows
                Given(CType(Row("Question"), Guid)) = Row("Answer").ToString
            Next

            For Each Row As DataRow In DalviTra.Despatch_Questions.List(True, BeforePalletLoad).Rows
                Dim Question As New DalviTra.Despatch_Questions(CType(Row("ID"), Guid))
                ' An empty QuestionText falls back to the DisplayName as the prompt.
                Dim Prompt As New Label() With {.Text = If(Question.QuestionText <> String.Empty, Question.QuestionText, Question.DisplayName),
                                                 .AutoSize = True, .Anchor = AnchorStyles.Left}
                Dim Answer As Control
                ' The type is matched case-insensitively, and any type other than Boolean or
                ' Numeric gets a text box.
                Select Case Question.DataType.ToUpper
                    Case "BOOLEAN"
                        Answer = New CheckBox() With {.Text = Question.DisplayName}
                        ' Only a stored answer equal to "True" in any case ticks the box, which
                        ' matches Boolean.ToString as written by cmdSave_Click.
                        If Given.ContainsKey(Question.ID) Then CType(Answer, CheckBox).Checked = Given(Question.ID).ToUpper = "TRUE"
                    Case "NUMERIC"
                        Dim Number As New NumericUpDown() With {.DecimalPlaces = Question.DecimalPlaces, .Minimum = -100000, .Maximum = 100000}
                        ' The step is one unit of the last decimal place, e.g. 2 places gives
                        ' 10^-2 = 0.01 and 0 places gives 1.
                        Number.Increment = CDec(Math.Pow(10, -Question.DecimalPlaces))
                        Dim Value As Decimal
                        ' An answer that does not parse leaves the control at 0. A parsed value
                        ' outside ±100000 makes the assignment throw, which ends the load in the
                        ' Catch.
                        If Given.ContainsKey(Question.ID) AndAlso Decimal.TryParse(Given(Question.ID), Value) Then Number.Value = Value
                        Answer = Number
                    Case Else
                        Answer = New TextBox() With {.Width = 200}
                        If Given.ContainsKey(Question.ID) Then Answer.Text = Given(Question.ID)
                End Select
                ' Format "N" gives the ID's 32 hex digits with no hyphens, so each answer control
                ' gets a distinct name.
                Answer.Name = "Answer_" & Question.ID.ToString("N")
                Answer.Enabled = Not ViewOnly
                pnlQuestions.Controls.Add(Prompt)
                pnlQuestions.Controls.Add(Answer)
                ' Keyed by question ID; cmdSave_Click reads this dictionary, not the panel, for
                ' both checking and saving.
                Answers(Question.ID) = Answer
            Next

            ' Save stays off for a view-only manifest or when no question matched the filter.
            cmdSave.Enabled = Not ViewOnly AndAlso Answers.Count > 0
        Catch ex As Exception
            ' After an error the form stays open with whatever rows were added before it.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Despatch.frmDespatch_Audit_Custom.Load"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Every text answer must be given; then each answer is saved against the manifest.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            For Each Answer As Control In Answers.Values
                ' Only text answers can be blank, and whitespace alone counts as blank; tick boxes
                ' and numbers always have a value.
                If TypeOf Answer Is TextBox AndAlso Answer.Text.Trim = String.Empty Then
                    MessageBox.Show(My.Resources.Strings.Manifest_Questions_Must_Be_Answered, My.Resources.Strings.Manifest_Questions_Must_Be_Answered_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Answer.Focus()
                    Exit Sub
                End If
            Next

            For Each Entry As KeyValuePair(Of Guid, Control) In Answers
                Dim Record As New DalviTra.Despatch_Questions_Answers()
                Record.Question = Entry.Key
                Record.Manifest = Haulier_Manifest.ID
                Record.User = CurrentUser.ID
                If TypeOf Entry.Value Is CheckBox Then
                    ' Boolean.ToString writes "True" or "False", which the load compares
                    ' case-insensitively.
                    Record.Answer = CType(Entry.Value, CheckBox).Checked.ToString
                ElseIf TypeOf Entry.Value Is NumericUpDown Then
                    ' The decimal is written with the current culture, the same culture
                    ' Decimal.TryParse uses when the answer is loaded again.
                    Record.Answer = CType(Entry.Value, NumericUpDown).Value.ToString
                Else
                    Record.Answer = Entry.Value.Text.Trim
                End If
                ' Answers are saved one at a time; if one fails, the earlier ones stay saved and
                ' the dialog stays open without OK.
                Record.Save()
            Next

            ' Setting DialogResult on a modal form closes it and returns OK to the caller.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Despatch.frmDespatch_Audit_Custom.cmdSave_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
