''' <summary>
''' A modal on-screen keyboard form that builds a string from button clicks and hands it back
''' through Value. ShowDialog seeds Value and the text box, sets masking and arms a one-shot shift
''' before the form opens. The character handler appends each button's current caption to Value and
''' mirrors it into the text box. Shift and caps lock work by relabelling the keys through
''' ConvertKeysToCaps and ConvertKeysToLower, with the Shift flag and the toggle button colours
''' recording which mode is active. Enter copies the text box into Value and returns OK, Cancel
''' empties Value, and each handler puts the caret back at the end of the box.
''' </summary>
Public Class kbdAlphaNumeric
    ''' <summary>
    ''' The keyboards current value held inside local variable.
    ''' </summary>
    ''' <value>The new string value</value>
    ''' <returns>String</returns>
    Public Property Value As String
    ''' <summary>
    ''' The colour of a toggle button that is switched on.
    ''' </summary>
    Protected Property ButtonToggleOnColour As Color = Color.Green
    ''' <summary>
    ''' The colour of a toggle button that is switched off.
    ''' </summary>
    Protected Property ButtonToggleOffColour As Color = Color.Aquamarine
    ''' <summary>
    ''' Whether the value is masked as a password.
    ''' </summary>
    Protected Property IsPassword As Boolean
    ''' <summary>
    ''' Whether shift is active for the next character.
    ''' </summary>
    Protected Property Shift As Boolean = True
    ''' <summary>
    ''' Show the form Model or as a dialog and pass a default string, and also pass string if you need to display it as a password.
    ''' </summary>
    ''' <param name="Original">The starting text of the keyboard</param>
    ''' <param name="IsAPassword">Whether the text is masked as a password</param>
    Public Shadows Function Show(Optional ByVal Original As String = "", Optional ByVal IsAPassword As Boolean = False) As DialogResult
        ' Show hides the form's own Show, so a caller using Show still gets the keyboard as a
        ' modal dialog and its result.
        Return Me.ShowDialog(Original, IsAPassword)
    End Function

    ''' <summary>
    ''' Show the form Model or as a dialog and pass a default string, and also pass string if you need to display it as a password.
    ''' </summary>
    ''' <param name="Original">The starting text of the keyboard</param>
    ''' <param name="IsAPassword">Whether the text is masked as a password</param>
    Public Overloads Function ShowDialog(Optional ByVal Original As String = "", Optional ByVal IsAPassword As Boolean = False) As DialogResult
        ' All state is reset on every showing so the same instance can be reused; Value and the
        ' box both start from Original.
        Me.Value = Original
        Me.txtValue.Text = Me.Value
        Me.IsPassword = IsAPassword
        ' With a password the box displays "*" for each character while Value still holds the real
        ' text.
        If Me.IsPassword = True Then
            Me.txtValue.PasswordChar = "*"
        Else
            Me.txtValue.PasswordChar = String.Empty
        End If
        ' Shift starts armed so the first letter typed is a capital, with caps shown off and shift
        ' shown on to match.
        Me.Shift = True
        Me.ConvertKeysToCaps()
        Me.cmdCaps.BackColor = Me.ButtonToggleOffColour
        Me.cmdShift.BackColor = Me.ButtonToggleOnColour
        ' Clearing the selection and putting the caret at the end shows where the next character
        ' will land.
        Me.txtValue.SelectionLength = 0
        Me.txtValue.SelectionStart = Me.txtValue.Text.Length
        ' Blocks until Enter, Cancel or the form closes; the caller then reads Value.
        Return MyBase.ShowDialog()
    End Function
    ''' <summary>
    ''' When any character button on the keyboard is pressed this event fires.
    ''' </summary>
    Private Sub Char_Press(sender As Object, e As EventArgs) Handles cmdCharQ.Click, cmdCharW.Click, cmdCharE.Click,
        cmdCharR.Click, cmdCharT.Click, cmdCharY.Click, cmdCharU.Click, cmdCharI.Click, cmdCharO.Click, cmdCharP.Click,
        cmdCharA.Click, cmdCharS.Click, cmdCharD.Click, cmdCharF.Click, cmdCharG.Click, cmdCharH.Click, cmdCharJ.Click,
        cmdCharK.Click, cmdCharL.Click, cmdCharZ.Click, cmdCharX.Click, cmdCharC.Click, cmdCharV.Click, cmdCharB.Click,
        cmdCharN.Click, cmdCharM.Click, cmdCharComma.Click, cmdCharStop.Click, cmdCharSpace.Click, cmdChar1.Click, cmdChar2.Click,
        cmdChar3.Click, cmdChar4.Click, cmdChar5.Click, cmdChar6.Click, cmdChar7.Click, cmdChar8.Click, cmdChar9.Click, cmdChar0.Click,
        cmdCharMinus.Click, cmdCharEquil.Click, cmdCharOpenBracket.Click, cmdCharCloseBracket.Click, cmdCharHash.Click, cmdCharSemicolon.Click,
        cmdCharQuestion.Click, cmdCharBackslash.Click, cmdCharAT.Click
        Try
            ' This is an exact type comparison, so a sender whose type derives from Button appends
            ' nothing but still runs the focus steps below.
            If sender.GetType() Is GetType(Windows.Forms.Button) Then
                Dim TextValue As String
                Dim singleButton As Windows.Forms.Button = sender
                ' A one-character caption is the character to type, so relabelled keys type
                ' whatever they currently show, e.g. cmdChar1 types "!" in caps mode and "1"
                ' otherwise.
                If singleButton.Text.Length = 1 Then
                    TextValue = singleButton.Text
                ElseIf singleButton.Text = "&&" Then
                    TextValue = "&"
                ElseIf singleButton Is Me.cmdCharSpace And Me.Value.Length > 0 Then
                    TextValue = " "
                Else
                    TextValue = String.Empty
                End If
                ' While typing, Value is the working copy and the text box is rewritten from it
                ' after every key.
                Me.Value = String.Format("{0}{1}", Me.Value, TextValue)
                Me.txtValue.Text = Me.Value.ToString()
                ' One-shot shift: after a character is typed with Shift on, the keys go back to
                ' lower case, and ConvertKeysToLower also clears Shift and both toggle colours.
                ' Under caps lock Shift is False, so the keys stay upper case.
                If Me.Shift = True And TextValue.Length > 0 Then
                    Me.ConvertKeysToLower()
                End If
            End If
            ' The right shift key copies the left one's colour, which ConvertKeysToLower may have
            ' just turned off.
            cmdShiftRight.BackColor = cmdShift.BackColor
            ' Clicking a button takes focus from the box, so focus is given back to keep the caret
            ' visible.
            Me.txtValue.Focus()
            Me.txtValue.SelectionLength = 0
            Me.txtValue.SelectionStart = Me.txtValue.Text.Length
        Catch ex As Exception
            ' Errors are rethrown as a new exception whose message is prefixed with the method
            ' tag; every handler here follows the same pattern.
            Throw New Exception(String.Format("Systen.Interfaces.Keyboard.Char_Press || {0}", ex.Message))
        End Try
    End Sub
    ''' <summary>
    ''' Initialised when the keyboard is loading.
    ''' </summary>
    Private Sub kbdAlphaNumeric_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Making the box the active control on load shows the caret at the end of any starting
        ' text.
        Me.ActiveControl = Me.txtValue
        Me.txtValue.Focus()
        Me.txtValue.SelectionLength = 0
        Me.txtValue.SelectionStart = Me.txtValue.Text.Length
    End Sub
    ''' <summary>
    ''' Clear all Text on the Keyboard
    ''' </summary>
    Private Sub cmdClear_Click(sender As Object, e As EventArgs) Handles cmdClear.Click
        Try
            ' Clearing returns to the same start state ShowDialog sets: empty value, shift armed,
            ' caps off.
            Me.Value = String.Empty
            Me.txtValue.Text = Me.Value.ToString()
            Me.Shift = True
            Me.ConvertKeysToCaps()
            Me.cmdCaps.BackColor = Me.ButtonToggleOffColour
            Me.cmdShift.BackColor = Me.ButtonToggleOnColour
            Me.txtValue.Focus()
            Me.txtValue.SelectionLength = 0
            Me.txtValue.SelectionStart = Me.txtValue.Text.Length
        Catch ex As Exception
            Throw New Exception(String.Format("Systen.Interfaces.Keyboard.cmdClear_Click || {0}", ex.Message))
        End Try
    End Sub
    ''' <summary>
    ''' Delete the last letter from the keyboard.
    ''' </summary>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            ' The guard keeps Remove from running on an empty string; e.g. "ab" becomes "a".
            If Me.Value.Length > 0 Then
                Me.Value = Me.Value.Remove(Me.Value.Length - 1, 1)
                Me.txtValue.Text = Me.Value.ToString()
            End If
            ' Once the text is empty, e.g. after "a" is deleted, shift is armed again so the next
            ' first letter is capitalised as at the start.
            If Me.Value.Length = 0 Then
                Me.Shift = True
                Me.ConvertKeysToCaps()
                Me.cmdCaps.BackColor = Me.ButtonToggleOffColour
                Me.cmdShift.BackColor = Me.ButtonToggleOnColour
            End If
            Me.txtValue.Focus()
            Me.txtValue.SelectionLength = 0
            Me.txtValue.SelectionStart = Me.txtValue.Text.Length
        Catch ex As Exception
            Throw New Exception(String.Format("Systen.Interfaces.Keyboard.cmdDelete_Click || {0}", ex.Message))
        End Try
    End Sub
    ''' <summary>
    ''' Set the dialog result to OK and close.
    ''' </summary>
    Private Sub cmdEnter_Click(sender As Object, e As EventArgs) Handles cmdEnter.Click
        Try
            ' Value is taken from the text box, so the caller gets exactly what the box shows.
            Me.Value = Me.txtValue.Text
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Throw New Exception(String.Format("Systen.Interfaces.Keyboard.cmdEnter_Click || {0}", ex.Message))
        End Try
    End Sub
    ''' <summary>
    ''' Set the dialog result to Cancel and close.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Try
            ' Cancel empties Value, so a caller reading it afterwards gets an empty string rather
            ' than the partial text or Original.
            Me.Value = String.Empty
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            Throw New Exception(String.Format("Systen.Interfaces.Keyboard.cmdCancel_Click || {0}", ex.Message))
        End Try
    End Sub
    ''' <summary>
    ''' Change to caps lock
    ''' </summary>
    Private Sub cmdCaps_Click(sender As Object, e As EventArgs) Handles cmdCaps.Click
        Try
            ' Caps lock cancels any pending shift; with Shift False a typed character does not
            ' drop the keys back to lower case.
            Me.cmdShift.BackColor = Me.ButtonToggleOffColour
            Me.Shift = False
            ' The caps button's colour is the caps state. Turning it off relabels to lower, which
            ' also sets both toggle colours off; turning it on relabels to upper and leaves the
            ' caps colour lit.
            If Me.cmdCaps.BackColor = Me.ButtonToggleOnColour Then
                Me.cmdCaps.BackColor = Me.ButtonToggleOffColour
                Me.ConvertKeysToLower()
            Else
                Me.cmdCaps.BackColor = Me.ButtonToggleOnColour
                Me.ConvertKeysToCaps()
            End If
            Me.txtValue.Focus()
            Me.txtValue.SelectionLength = 0
            Me.txtValue.SelectionStart = Me.txtValue.Text.Length
        Catch ex As Exception
            Throw New Exception(String.Format("Systen.Interfaces.Keyboard.cmdCaps_Click || {0}", ex.Message))
        End Try
    End Sub
    ''' <summary>
    ''' Capitalize the next character.
    ''' </summary>
    Private Sub cmdShift_Click(sender As Object, e As EventArgs) Handles cmdShift.Click, cmdShiftRight.Click
        Try
            ' Pressing shift always turns caps lock off first.
            Me.cmdCaps.BackColor = Me.ButtonToggleOffColour
            ' The left shift button's colour is the shift state: pressing shift while it is on
            ' cancels it and lowers the keys, otherwise it arms a one-shot shift and raises them.
            If Me.cmdShift.BackColor = Me.ButtonToggleOnColour Then
                Me.cmdShift.BackColor = Me.ButtonToggleOffColour
                Me.ConvertKeysToLower()
            Else
                Me.cmdShift.BackColor = Me.ButtonToggleOnColour
                Me.Shift = True
                Me.ConvertKeysToCaps()
            End If
            ' Both shift keys share this handler, and the right one always takes its colour from
            ' the left one.
            cmdShiftRight.BackColor = cmdShift.BackColor
            Me.txtValue.Focus()
            Me.txtValue.SelectionLength = 0
            Me.txtValue.SelectionStart = Me.txtValue.Text.Length
        Catch ex As Exception
            Throw New Exception(String.Format("Systen.Interfaces.Keyboard.cmdShift_Click || {0}", ex.Message))
        End Try
    End Sub
    ''' <summary>
    ''' All the Uppercase values for the buttons.
    ''' </summary>
    Protected Sub ConvertKeysToCaps()
        Try
            ' Symbol keys get fixed shifted captions that ConvertKeysToLower swaps back per
            ' button, e.g. cmdCharAT shows "#" here and "@" there, and cmdCharHash shows "~" here
            ' and "#" there.
            cmdChar1.Text = "!"
            cmdChar2.Text = """"
            cmdChar3.Text = "£"
            cmdChar4.Text = "$"
            cmdChar5.Text = "%"
            cmdChar6.Text = "^"
            ' Doubled so the caption displays a single ampersand; Char_Press maps "&&" back to
            ' "&".
            cmdChar7.Text = "&&"
            cmdChar8.Text = "*"
            cmdChar9.Text = "("
            cmdChar0.Text = ")"
            cmdCharComma.Text = "<"
            cmdCharAT.Text = "#"
            cmdCharStop.Text = ">"
            cmdCharMinus.Text = "_"
            cmdCharEquil.Text = "+"
            cmdCharOpenBracket.Text = "{"
            cmdCharCloseBracket.Text = "}"
            cmdCharHash.Text = "~"
            cmdCharSemicolon.Text = ":"
            cmdCharBackslash.Text = "|"
            cmdCharQuestion.Text = "?"
            ' Letter keys are case-converted from their current caption rather than assigned, so
            ' each keeps whatever letter its button already shows.
            cmdCharQ.Text = cmdCharQ.Text.ToUpper()
            cmdCharW.Text = cmdCharW.Text.ToUpper()
            cmdCharE.Text = cmdCharE.Text.ToUpper()
            cmdCharR.Text = cmdCharR.Text.ToUpper()
            cmdCharT.Text = cmdCharT.Text.ToUpper()
            cmdCharY.Text = cmdCharY.Text.ToUpper()
            cmdCharU.Text = cmdCharU.Text.ToUpper()
            cmdCharI.Text = cmdCharI.Text.ToUpper()
            cmdCharO.Text = cmdCharO.Text.ToUpper()
            cmdCharP.Text = cmdCharP.Text.ToUpper()
            cmdCharA.Text = cmdCharA.Text.ToUpper()
            cmdCharS.Text = cmdCharS.Text.ToUpper()
            cmdCharD.Text = cmdCharD.Text.ToUpper()
            cmdCharF.Text = cmdCharF.Text.ToUpper()
            cmdCharG.Text = cmdCharG.Text.ToUpper()
            cmdCharH.Text = cmdCharH.Text.ToUpper()
            cmdCharJ.Text = cmdCharJ.Text.ToUpper()
            cmdCharK.Text = cmdCharK.Text.ToUpper()
            cmdCharL.Text = cmdCharL.Text.ToUpper()
            cmdCharZ.Text = cmdCharZ.Text.ToUpper()
            cmdCharX.Text = cmdCharX.Text.ToUpper()
            cmdCharC.Text = cmdCharC.Text.ToUpper()
            cmdCharV.Text = cmdCharV.Text.ToUpper()
            cmdCharB.Text = cmdCharB.Text.ToUpper()
            cmdCharN.Text = cmdCharN.Text.ToUpper()
            cmdCharM.Text = cmdCharM.Text.ToUpper()
        Catch ex As Exception
            Throw New Exception(String.Format("Systen.Interfaces.Keyboard.ConvertKeysToCaps || {0}", ex.Message))
        End Try
    End Sub
    ''' <summary>
    ''' All the lower case values for the buttons.
    ''' </summary>
    Protected Sub ConvertKeysToLower()
        Try
            cmdChar1.Text = "1"
            cmdChar2.Text = "2"
            cmdChar3.Text = "3"
            cmdChar4.Text = "4"
            cmdChar5.Text = "5"
            cmdChar6.Text = "6"
            cmdChar7.Text = "7"
            cmdChar8.Text = "8"
            cmdChar9.Text = "9"
            cmdChar0.Text = "0"
            cmdCharComma.Text = ","
            cmdCharAT.Text = "@"
            cmdCharStop.Text = "."
            cmdCharMinus.Text = "-"
            cmdCharEquil.Text = "="
            cmdCharOpenBracket.Text = "["
            cmdCharCloseBracket.Text = "]"
            cmdCharHash.Text = "#"
            cmdCharSemicolon.Text = ";"
            cmdCharBackslash.Text = "\"
            cmdCharQuestion.Text = "/"
            ' As in ConvertKeysToCaps, letters are lowered from their current caption, so the
            ' letter on each key never changes, only its case.
            cmdCharQ.Text = cmdCharQ.Text.ToLower()
            cmdCharW.Text = cmdCharW.Text.ToLower()
            cmdCharE.Text = cmdCharE.Text.ToLower()
            cmdCharR.Text = cmdCharR.Text.ToLower()
            cmdCharT.Text = cmdCharT.Text.ToLower()
            cmdCharY.Text = cmdCharY.Text.ToLower()
            cmdCharU.Text = cmdCharU.Text.ToLower()
            cmdCharI.Text = cmdCharI.Text.ToLower()
            cmdCharO.Text = cmdCharO.Text.ToLower()
            cmdCharP.Text = cmdCharP.Text.ToLower()
            cmdCharA.Text = cmdCharA.Text.ToLower()
            cmdCharS.Text = cmdCharS.Text.ToLower()
            cmdCharD.Text = cmdCharD.Text.ToLower()
            cmdCharF.Text = cmdCharF.Text.ToLower()
            cmdCharG.Text = cmdCharG.Text.ToLower()
            cmdCharH.Text = cmdCharH.Text.ToLower()
            cmdCharJ.Text = cmdCharJ.Text.ToLower()
            cmdCharK.Text = cmdCharK.Text.ToLower()
            cmdCharL.Text = cmdCharL.Text.ToLower()
            cmdCharZ.Text = cmdCharZ.Text.ToLower()
            cmdCharX.Text = cmdCharX.Text.ToLower()
            cmdCharC.Text = cmdCharC.Text.ToLower()
            cmdCharV.Text = cmdCharV.Text.ToLower()
            cmdCharB.Text = cmdCharB.Text.ToLower()
            cmdCharN.Text = cmdCharN.Text.ToLower()
            cmdCharM.Text = cmdCharM.Text.ToLower()
            ' Unlike ConvertKeysToCaps, this also clears Shift and turns both toggles off, so
            ' after relabelling to lower no mode is left lit.
            Me.Shift = False
            Me.cmdShift.BackColor = Me.ButtonToggleOffColour
            Me.cmdCaps.BackColor = Me.ButtonToggleOffColour
        Catch ex As Exception
            Throw New Exception(String.Format("Systen.Interfaces.Keyboard.ConvertKeysToLower || {0}", ex.Message))
        End Try
    End Sub
End Class
