''' <summary>
''' Test helper in the manner of ModalDialogs for screens that open a dialog of their own: runs a
''' form on its own UI thread and drives it once shown; a window named in Drivers is handed to its
''' driver once when it is on screen, and every other window is recorded in Dialogs and answered
''' with the button captioned as the next of Answers (closed when there is none).
''' </summary>
Friend Class ScreenDialogs
    Public ReadOnly Dialogs As New List(Of String)
    Public ReadOnly Drivers As New Dictionary(Of String, Action(Of Form))
    Public ReadOnly Answers As New Queue(Of String)

    Public Sub Run(Of T As Form)(createForm As Func(Of T), drive As Action(Of T), show As Action(Of T))
        Dim Failure As Exception = Nothing
        Dim UiThread As New System.Threading.Thread(
            Sub()
                Try
                    Dim Target As T = createForm()
                    Dim Driven As New HashSet(Of Form) From {Target}, Seen As New HashSet(Of Form)
                    Dim Started As DateTime = DateTime.Now
                    Dim Answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                    AddHandler Answerer.Tick,
                        Sub()
                            For Each OpenForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                If Not OpenForm.Visible Then Continue For
                                If OpenForm IsNot Target Then Seen.Add(OpenForm)
                                If (DateTime.Now - Started).TotalSeconds > 60 Then
                                    Dialogs.Add("time limit: " & OpenForm.Name)
                                    OpenForm.Close()
                                ElseIf Drivers.ContainsKey(OpenForm.Name) Then
                                    If Driven.Add(OpenForm) Then OpenForm.BeginInvoke(Drivers(OpenForm.Name), OpenForm)
                                ElseIf Not Driven.Contains(OpenForm) Then
                                    Dialogs.Add(Describe(OpenForm))
                                    Dim Answer As Button = Nothing
                                    If Answers.Count > 0 Then Answer = OpenForm.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answers.Peek())
                                    If Answer IsNot Nothing Then
                                        Answers.Dequeue()
                                        Answer.PerformClick()
                                    Else
                                        OpenForm.Close()
                                    End If
                                End If
                            Next
                        End Sub
                    AddHandler Target.Shown, Sub() If Target.IsHandleCreated Then Target.BeginInvoke(New MethodInvoker(Sub() drive(Target)))
                    Answerer.Start()
                    show(Target)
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
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ''' <summary>
    ''' A licensed screen as the menu makes it, with its Load handler (the user, role and licence
    ''' checks, which refuse as no licence is installed) taken off, and PastTheChecks (what that
    ''' handler does past the checks, through the screen's own members) run on Load in its place.
    ''' </summary>
    Public Shared Function WithoutLoad(Of T As Form)(Screen As T, Handler As String, Optional PastTheChecks As Action(Of T) = Nothing) As T
        Dim Method = GetType(T).GetMethod(Handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        RemoveHandler Screen.Load, DirectCast([Delegate].CreateDelegate(GetType(EventHandler), Screen, Method), EventHandler)
        If PastTheChecks IsNot Nothing Then AddHandler Screen.Load, Sub() PastTheChecks(Screen)
        Return Screen
    End Function

    ''' <summary>Caption and text of a window (Mono's MessageBox draws its text itself).</summary>
    Private Shared Function Describe(Window As Form) As String
        Dim Parts As New List(Of String) From {Window.Text}
        Dim MonoText = Window.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If MonoText IsNot Nothing Then Parts.Add(CStr(MonoText.GetValue(Window)))
        Return String.Join(" | ", Parts)
    End Function
End Class
