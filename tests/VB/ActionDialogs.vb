''' <summary>
''' Test helper in the manner of ModalDialogs for a screen that opens forms of its own: opens the
''' form that Open makes with Show (as a dialog, Modal, or as the start opens it) on its own UI thread
''' and runs Drive once it is shown. Every other window that opens is recorded in Dialogs (caption and
''' visible text) and handed to the next of Answers, run from the message loop as a click would run;
''' a window with no answer left is closed. After 60 seconds every window is closed.
''' </summary>
Friend Class ActionDialogs
    Public ReadOnly Dialogs As New List(Of String)
    Public ReadOnly Answers As New Queue(Of Action(Of Form))

    ''' <summary>Opens the form that Open makes with Show, as a dialog (Modal) or not, and runs Drive once it is shown.</summary>
    Public Sub Run(Open As Func(Of Form), Show As Action(Of Form), Drive As Action(Of Form), Modal As Boolean)
        Dim Failure As Exception = Nothing
        Dim UiThread As New System.Threading.Thread(
            Sub()
                Try
                    Dim Target As Form = Open()
                    Dim Seen As New HashSet(Of Form)
                    Dim Driven As Boolean
                    Dim Started As DateTime = DateTime.Now
                    Dim Answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                    AddHandler Answerer.Tick,
                        Sub()
                            ' Mono leaves the form under a dialog that closed itself while loading
                            ' disabled, so that it can't close: it is enabled again and hidden, which
                            ' ends its dialog loop, as the drive asked it to close.
                            If Driven AndAlso Target.Visible AndAlso Not Target.Enabled Then
                                Target.Enabled = True
                                Target.Hide()
                            End If
                            If (DateTime.Now - Started).TotalSeconds > 60 Then
                                Dialogs.Add("time limit")
                                For Each StillOpen As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                                    StillOpen.Close()
                                Next
                            End If
                            For Each OpenForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                If OpenForm IsNot Target AndAlso OpenForm.Visible AndAlso Seen.Add(OpenForm) Then
                                    Dialogs.Add(Describe(OpenForm))
                                    Dim Window As Form = OpenForm
                                    If Answers.Count > 0 Then
                                        Dim Answer As Action(Of Form) = Answers.Dequeue()
                                        Post(Sub() Answer(Window))
                                    Else
                                        Window.Close()
                                    End If
                                End If
                            Next
                        End Sub
                    AddHandler Target.Shown, Sub()
                                                 If Target.IsHandleCreated AndAlso Not Target.IsDisposed Then
                                                     Post(Sub()
                                                              Drive(Target)
                                                              Driven = True
                                                          End Sub)
                                                 End If
                                             End Sub
                    Answerer.Start()
                    Show(Target)
                    If Not Modal AndAlso Not Target.IsDisposed AndAlso Target.Visible Then Application.Run(New ApplicationContext(Target))
                    Answerer.Stop()
                    ' A dialog the screen showed and never disposed would be finalized at shutdown, which Mono's GDI+ can't survive.
                    For Each Left As Form In Seen
                        If Not Left.IsDisposed AndAlso Not Left.Visible Then Left.Dispose()
                    Next
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
        UiThread.Start()
        UiThread.Join()
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message & " | dialogs: " & String.Join(" ## ", Dialogs), Failure)
    End Sub

    ''' <summary>
    ''' Runs an action from the UI thread's message loop, as a click would run. (Mono runs an Invoke in a
    ''' copy of the thread's call context, where the part's default form instances, My.Forms, are not found.)
    ''' </summary>
    Private Shared Sub Post(Action As Action)
        Dim Once As New System.Windows.Forms.Timer With {.Interval = 1}
        AddHandler Once.Tick, Sub()
                                  Once.Stop()
                                  Once.Dispose()
                                  Action()
                              End Sub
        Once.Start()
    End Sub

    ''' <summary>Caption and visible text of a window (Mono's MessageBox draws its text itself).</summary>
    Private Shared Function Describe(Window As Form) As String
        Dim Parts As New List(Of String) From {Window.Text}
        Dim MonoText = Window.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If MonoText IsNot Nothing Then Parts.Add(CStr(MonoText.GetValue(Window)))
        Dim Pending As New Stack(Of Control)(Window.Controls.Cast(Of Control).Reverse())
        While Pending.Count > 0
            Dim Shown As Control = Pending.Pop()
            If (TypeOf Shown Is Label OrElse TypeOf Shown Is TextBox) AndAlso Shown.Visible AndAlso Shown.Text <> String.Empty Then Parts.Add(Shown.Text)
            For Each Child As Control In Shown.Controls.Cast(Of Control).Reverse()
                Pending.Push(Child)
            Next
        End While
        Return String.Join(" | ", Parts)
    End Function

    ''' <summary>Picks a file in Mono's open-file dialog as a user would: its name typed in, then Open.</summary>
    Public Shared Sub ChooseFile(Files As Form, Path As String)
        Dim All As New List(Of Control)
        Dim Pending As New Stack(Of Control)(Files.Controls.Cast(Of Control))
        While Pending.Count > 0
            Dim Shown As Control = Pending.Pop()
            All.Add(Shown)
            For Each Child As Control In Shown.Controls
                Pending.Push(Child)
            Next
        End While
        All.OfType(Of ComboBox).First(Function(Box) Box.DropDownStyle = ComboBoxStyle.DropDown).Text = Path
        All.OfType(Of Button).First(Function(B) B.Text.Replace("&", "") = "Open").PerformClick()
    End Sub
End Class
