' The line's people are managed in a modal window. The ShowDialog overload stores the user and the
' line before the form loads. Load shows the line's name and calls LoadData to fill both lists.
' Add, Remove and Log Everyone Off each write through Production_Line_Person_Allocations and then
' call LoadData again, so both lists always reflect the database after a change. Every failure is
' shown in a MessageBoxScreen and then logged under the stored user.
Imports DalviTra

''' <summary>
''' The people working on a production line now: a clocked-in person is added to the line (their
''' allocation elsewhere ends), a chosen one taken off it, or everyone logged off the line.
''' </summary>
Public Class frmPeopleAllocation
    Inherits Form

    Protected CurrentUser As User
    ''' <summary>
    ''' Set only by the ShowDialog overload. Load reads Line.Name at once, so opening the form any
    ''' other way ends in the Load handler's Catch, with both lists left empty.
    ''' </summary>
    Protected Line As Production_Line

    ''' <summary>
    ''' With ValueMember set to ID, SelectedValue is the allocation's ID. cmdRemove loads that
    ''' allocation by it.
    ''' </summary>
    Friend WithEvents lstOnLine As New ListBox With {.Name = "lstOnLine", .DisplayMember = "Name", .ValueMember = "ID"}
    ''' <summary>
    ''' SelectedValue here is the person's ID, which cmdAdd casts to Guid for the new allocation.
    ''' </summary>
    Friend WithEvents lstPeople As New ListBox With {.Name = "lstPeople", .DisplayMember = "Full Name", .ValueMember = "ID"}
    Friend WithEvents cmdAdd As New Button With {.Name = "cmdAdd", .Text = "Add"}
    Friend WithEvents cmdRemove As New Button With {.Name = "cmdRemove", .Text = "Remove"}
    Friend WithEvents cmdLogEveryoneOff As New Button With {.Name = "cmdLogEveryoneOff", .Text = "Log Everyone Off"}
    Friend WithEvents cmdClose As New Button With {.Name = "cmdClose", .Text = "Close", .DialogResult = DialogResult.Cancel}
    Private ReadOnly lblLine As New Label With {.Name = "lblLine"}

    Public Sub New()
        Name = "frmPeopleAllocation"
        Text = "People Allocation || Production | Production Touchscreen | People Allocation"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(1000, 700)
        BackColor = Color.White
        Font = New Font("Microsoft Sans Serif", 14.25!, FontStyle.Bold)
        ForeColor = Color.DimGray
        lblLine.SetBounds(20, 10, 960, 35)
        lstOnLine.SetBounds(20, 60, 440, 520)
        lstPeople.SetBounds(540, 60, 440, 520)
        cmdRemove.SetBounds(20, 600, 200, 75)
        cmdLogEveryoneOff.SetBounds(240, 600, 220, 75)
        cmdAdd.SetBounds(540, 600, 200, 75)
        cmdClose.SetBounds(780, 600, 200, 75)
        For Each Button In {cmdAdd, cmdRemove, cmdLogEveryoneOff, cmdClose}
            Button.FlatStyle = FlatStyle.Flat
            Button.BackColor = Color.WhiteSmoke
        Next
        Controls.AddRange(New Control() {lblLine, lstOnLine, lstPeople, cmdAdd, cmdRemove, cmdLogEveryoneOff, cmdClose})
        CancelButton = cmdClose
    End Sub

    Public Overloads Function ShowDialog(Owner As Form, User As User, ProductionLine As Production_Line) As DialogResult
        CurrentUser = User
        Line = ProductionLine
        Return MyBase.ShowDialog(Owner)
    End Function

    ''' <summary>
    ''' Load runs on the first show, which comes after the ShowDialog overload has set Line and
    ''' CurrentUser.
    ''' </summary>
    Private Sub frmPeopleAllocation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            lblLine.Text = Line.Name
            LoadData()
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmPeopleAllocation.Load", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>The line's open allocations, and the clocked-in people who can be added.</summary>
    Protected Sub LoadData()
        ' Assigning DataSource again rebinds the list, so the selection goes back to its first
        ' item after every refresh.
        lstOnLine.DataSource = Production_Line_Person_Allocations.List(Line.ID, Nothing, Nothing, Nothing, True)
        lstPeople.DataSource = Person.List(True, Nothing, Nothing, True)
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            ' SelectedValue is Nothing when the list is empty or nothing is chosen, and the click
            ' then does nothing.
            If lstPeople.SelectedValue Is Nothing Then Exit Sub
            Dim Allocation As New Production_Line_Person_Allocations
            Allocation.Person = CType(lstPeople.SelectedValue, Guid)
            Allocation.ProductionLine = Line.ID
            ' The start is stamped with the terminal's local clock. No EndDate is set, so the
            ' allocation stays open.
            Allocation.StartDate = Now
            Allocation.Save(CurrentUser, Me)
            ' The refresh shows the person under lstOnLine at once.
            LoadData()
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmPeopleAllocation.cmdAdd_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdRemove_Click(sender As Object, e As EventArgs) Handles cmdRemove.Click
        Try
            If lstOnLine.SelectedValue Is Nothing Then Exit Sub
            ' The allocation is loaded by its ID. Setting EndDate closes it, and after saving, the
            ' refresh drops it from lstOnLine.
            Dim Allocation As New Production_Line_Person_Allocations(CType(lstOnLine.SelectedValue, Guid))
            Allocation.EndDate = Now
            Allocation.Save(CurrentUser, Me)
            LoadData()
        Catch ex As Exception
            ' Unlike the other handlers, this caption comes from a resource string rather than the
            ' method's name.
            MessageBoxScreen.ShowDialog(Me, ex.Message, My.Resources.Strings.ErrorRemovingPersonFromLine, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdLogEveryoneOff_Click(sender As Object, e As EventArgs) Handles cmdLogEveryoneOff.Click
        Try
            ' Only Yes goes on. Esc gives No, because MessageBoxScreen makes its last button, here
            ' No, the CancelButton.
            If MessageBoxScreen.ShowDialog(Me, My.Resources.Strings.Labour_LogEveryoneOff_Question_Body, My.Resources.Strings.Labour_LogEveryoneOff_Question_Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question, False) <> DialogResult.Yes Then Exit Sub
            Production_Line_Person_Allocations.LogEveryoneOff(CurrentUser, Line)
            LoadData()
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmPeopleAllocation.cmdLogEveryoneOff_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
