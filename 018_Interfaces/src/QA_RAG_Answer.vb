''' <summary>
''' The Red/Amber/Green answer of a QA check, shared by the packaging check (053,
''' frmCheck_Answer_Detail) and the product check (067, frmQACheckDetail). Each answer row is judged
''' against the limits its form keeps on the row label's Tag
''' ("GREEN_MIN=5;GREEN_MAX=10;AMBER_MIN=3;AMBER_MAX=12" for a number or a calculated percentage,
''' "FAIL_ON=TRUE" or "FAIL_ON=TRUE;FAILTORED=FALSE" for a tick box); the check's result is the worst
''' of the rows that affect it, and its quality score is 3 for green, 2 for amber and 1 for red. The
''' result shown is the QA_RAG status of that code, whose ID the form saves as the check's status.
''' </summary>
Public Module QA_RAG_Answer

    Public Const Green As String = "GREEN"
    Public Const Amber As String = "AMBER"
    Public Const Red As String = "RED"

    ''' <summary>
    ''' The value of one key in a "KEY=value;KEY=value" limits text, or an empty string.
    ''' </summary>
    Public Function Limit(Limits As String, Key As String) As String
        If Limits Is Nothing Then Return String.Empty
        For Each Pair As String In Limits.Split(";"c)
            Dim At As Integer = Pair.IndexOf("="c)
            If At > 0 AndAlso Pair.Substring(0, At).Trim.ToUpper = Key.ToUpper Then Return Pair.Substring(At + 1).Trim
        Next
        Return String.Empty
    End Function

    Private Function LimitValue(Limits As String, Key As String) As Decimal
        Dim Value As Decimal = 0
        Decimal.TryParse(Limit(Limits, Key), Value)
        Return Value
    End Function

    ''' <summary>
    ''' A number (or a calculated percentage) inside the green range is green, else inside the
    ''' amber range amber, else red. The ranges include their ends.
    ''' </summary>
    Public Function NumericResult(Value As Decimal, Limits As String) As String
        If Value >= LimitValue(Limits, "GREEN_MIN") AndAlso Value <= LimitValue(Limits, "GREEN_MAX") Then Return Green
        If Value >= LimitValue(Limits, "AMBER_MIN") AndAlso Value <= LimitValue(Limits, "AMBER_MAX") Then Return Amber
        Return Red
    End Function

    ''' <summary>
    ''' A tick box fails when its state is the FAIL_ON value; a failure is red where FAILTORED is
    ''' TRUE and amber otherwise. A tick box that does not fail is green.
    ''' </summary>
    Public Function BooleanResult(Checked As Boolean, Limits As String) As String
        Dim FailOn As String = Limit(Limits, "FAIL_ON").ToUpper
        If FailOn <> CStr(Checked).ToUpper Then Return Green
        If Limit(Limits, "FAILTORED").ToUpper = "TRUE" Then Return Red
        Return Amber
    End Function

    ''' <summary>
    ''' Fails as a percentage of Count, to two places; 0 while Count is 0.
    ''' </summary>
    Public Function Percentage(Fails As Decimal, Count As Decimal) As Decimal
        If Count = 0 Then Return 0
        Return Math.Round(Fails / Count * 100D, 2)
    End Function

    ''' <summary>
    ''' The text a calculated percentage shows and is saved under, e.g. "12.5%".
    ''' </summary>
    Public Function PercentageText(Percent As Decimal) As String
        Return Percent.ToString("0.##") & "%"
    End Function

    ''' <summary>
    ''' The worst of the given row results (red over amber over green); empty ones are left out,
    ''' and no result at all is green.
    ''' </summary>
    Public Function Overall(Results As IEnumerable(Of String)) As String
        Dim Worst As String = Green
        For Each Result As String In Results
            Select Case If(Result, String.Empty).ToUpper
                Case Red
                    Return Red
                Case Amber
                    Worst = Amber
            End Select
        Next
        Return Worst
    End Function

    ''' <summary>
    ''' The quality score of a result: 3 green, 2 amber, 1 red.
    ''' </summary>
    Public Function QualityScore(Result As String) As Integer
        Select Case If(Result, String.Empty).ToUpper
            Case Green
                Return 3
            Case Amber
                Return 2
            Case Else
                Return 1
        End Select
    End Function

    ''' <summary>
    ''' The result of a quality score (a supervisor's override included): 3 or more green, 2
    ''' amber, else red.
    ''' </summary>
    Public Function ResultOfScore(Score As Decimal) As String
        If Score >= 3 Then Return Green
        If Score = 2 Then Return Amber
        Return Red
    End Function

    ''' <summary>
    ''' Shows a result on the form's result label: the QA_RAG status's text in green, orange or
    ''' red, with the status ID (as text) on the label's Tag for the save.
    ''' </summary>
    Public Sub ShowResult(ResultLabel As Label, Result As String)
        Dim Code As String = If(Result, String.Empty).ToUpper
        Dim Status As New DalviTra.Status(Code, "QA_RAG")
        ResultLabel.Text = If(String.IsNullOrEmpty(Status.Display), Code, Status.Display)
        ResultLabel.Tag = Status.ID.ToString
        Select Case Code
            Case Green
                ResultLabel.ForeColor = Color.LimeGreen
            Case Amber
                ResultLabel.ForeColor = Color.Orange
            Case Else
                ResultLabel.ForeColor = Color.Red
        End Select
    End Sub

End Module
