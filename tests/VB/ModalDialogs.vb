''' <summary>
''' Test helper: runs a product form modally as a caller does and drives it once it is on screen.
''' Any other modal window that opens meanwhile (MessageBox, TouchMessageboxMedium, ErrorMessageBox)
''' is answered by a timer and its caption and text recorded in Dialogs. Each run has its own
''' UI thread, and a form still open after the time limit is closed so that a test never hangs.
''' </summary>
Friend Class ModalDialogs
    Public ReadOnly Dialogs As New List(Of String)

    Private Const TimeLimitSeconds As Integer = 60

    ''' <summary>Runs show (which calls the form's ShowDialog) on a UI thread; drive runs when target is shown.</summary>
    Public Sub Run(Of T As Form)(createForm As Func(Of T), drive As Action(Of T), show As Action(Of T))
        Dim Failure As Exception = Nothing
        Dim UiThread As New System.Threading.Thread(
            Sub()
                Try
                    Dim Target As T = createForm()
                    Dim Started As DateTime = DateTime.Now, Seen As New HashSet(Of Form)
                    Dim Answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                    AddHandler Answerer.Tick,
                        Sub()
                            For Each OpenForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                If OpenForm Is Target Then
                                    If (DateTime.Now - Started).TotalSeconds > TimeLimitSeconds Then
                                        Dialogs.Add("time limit: " & Target.Name)
                                        Target.Close()
                                    End If
                                ElseIf OpenForm.Visible Then
                                    Seen.Add(OpenForm)
                                    Dialogs.Add(Describe(OpenForm))
                                    OpenForm.Close()
                                End If
                            Next
                        End Sub
                    AddHandler Target.Shown, Sub() drive(Target)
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

    ''' <summary>Caption and visible text of a window (Mono's MessageBox draws its text itself).</summary>
    Private Shared Function Describe(Window As Form) As String
        Dim Parts As New List(Of String) From {Window.Text}
        Dim MonoText = Window.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If MonoText IsNot Nothing Then Parts.Add(CStr(MonoText.GetValue(Window)))
        For Each Shown As Control In AllControls(Window)
            If (TypeOf Shown Is Label OrElse TypeOf Shown Is TextBox) AndAlso Shown.Visible AndAlso Shown.Text <> String.Empty Then Parts.Add(Shown.Text)
        Next
        Return String.Join(" | ", Parts)
    End Function

    Private Shared Iterator Function AllControls(Parent As Control) As IEnumerable(Of Control)
        For Each Child As Control In Parent.Controls
            Yield Child
            For Each Inner In AllControls(Child)
                Yield Inner
            Next
        Next
    End Function

    ''' <summary>Clicks a button of the form by its designer name, as the user would.</summary>
    Public Shared Sub Press(Window As Form, ButtonName As String)
        DirectCast(Window.Controls.Find(ButtonName, True).Single(), Button).PerformClick()
    End Sub

    ''' <summary>Types text into a box of the form by its designer name.</summary>
    Public Shared Sub Type(Window As Form, BoxName As String, Text As String)
        Window.Controls.Find(BoxName, True).Single().Text = Text
    End Sub
End Class
