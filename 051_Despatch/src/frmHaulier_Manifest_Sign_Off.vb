' Lets a driver sign a haulier manifest by dragging the mouse over a signature box built at load
' time. Drawing sets the shared SignatureComplete flag and CLEAR resets it. Save refuses to run
' until the flag is set, then stores a JPEG of the box on the manifest, persists the manifest and
' locks the screen. Callers must open the form through the Show or ShowDialog overloads so that
' Manifest and CurrentUser are set before Load runs. Print only works once the manifest already
' holds a stored signature.
Option Strict On
Option Explicit On

Imports System.IO
Imports Interfaces
Imports DalviTra
Imports PritaRia
Imports Common_Tasks

Public Class frmHaulier_Manifest_Sign_Off

    Protected CurrentUser As DalviTra.User
    ''' <summary>
    ''' Filled by the Show overloads before the form loads. Load, Print and Save all use it without
    ''' checking for Nothing.
    ''' </summary>
    Protected Manifest As DalviTra.Haulier_Manifest
    Protected dtPallets As DataTable
    ''' <summary>
    ''' Set True by any drawn dot or by a stored signature found at load, and set False by CLEAR.
    ''' Save checks it before doing anything else.
    ''' </summary>
    Protected SignatureComplete As Boolean = False

#Region "Overriden Show Dialog Methods"
    ''' <summary>
    ''' The modal result is OK only when Save succeeds, because Save sets DialogResult.
    ''' </summary>
    Public Overloads Function ShowDialog(_Owner As Form, _CurrentUser As DalviTra.User, _Manifest As DalviTra.Haulier_Manifest) As DialogResult
        Owner = _Owner
        CurrentUser = _CurrentUser
        Manifest = _Manifest

        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(_Owner As Form, _CurrentUser As DalviTra.User, ByVal _Manifest As DalviTra.Haulier_Manifest)
        Owner = _Owner
        CurrentUser = _CurrentUser
        Manifest = _Manifest

        MyBase.Show()
    End Sub
#End Region

#Region "Events"

    ''' <summary>
    ''' Titles the screen with the manifest number and builds the signature box (a white image the
    ''' driver draws on) with its clear button; a manifest already signed shows its signature, locked.
    ''' </summary>
    Private Sub frmHaulier_Manifest_Sign_Off_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' The label's designer text acts as the format pattern, so a {0} in it becomes the
            ' manifest number.
            lblTitle.Text = String.Format(lblTitle.Text, Manifest.ManifestNumber)

            Dim SignatureBox As New PictureBox()
            SignatureBox.Name = "imgSignatureBox"
            SignatureBox.BorderStyle = BorderStyle.FixedSingle
            SignatureBox.BackColor = Color.White
            SignatureBox.Location = New Point(10, 10)
            ' The box leaves 130 pixels on the right for the CLEAR button. For an 800 by 400 panel
            ' the box is 670 by 370 at x 10, and the 90-wide button then sits at x 695.
            SignatureBox.Size = New Size(pnlContent.ClientSize.Width - 130, pnlContent.ClientSize.Height - 30)
            SignatureBox.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
            ' MouseMove draws straight into SignatureBox.Image, so the box needs a backing bitmap
            ' from the start.
            Dim Blank As New Bitmap(SignatureBox.Width, SignatureBox.Height)
            Using g As Graphics = Graphics.FromImage(Blank)
                g.Clear(Color.White)
            End Using
            SignatureBox.Image = Blank
            pnlContent.Controls.Add(SignatureBox)
            ' Because the box is created at runtime, its handlers are attached here, and later
            ' code finds it by the name imgSignatureBox.
            AddHandler SignatureBox.MouseMove, AddressOf imgSignatureBox_MouseMove

            Dim ClearButton As New Button()
            ClearButton.Name = "cmdSignature"
            ClearButton.Text = "CLEAR"
            ClearButton.Size = New Size(90, 50)
            ClearButton.Location = New Point(SignatureBox.Right + 15, 10)
            ClearButton.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            pnlContent.Controls.Add(ClearButton)
            AddHandler ClearButton.Click, AddressOf cmdSignature_Click

            If Manifest.Signature IsNot Nothing AndAlso Manifest.Signature.Length > 0 Then
                SignatureBox.Image = New Bitmap(New MemoryStream(Manifest.Signature))
                SignatureComplete = True
                MakeReadOnly()
            End If

            chkPrintToPrinter.Checked = My.Settings.HaulierManifestSignOffPrintToPrinter
            ' The handler is attached after the saved preference is applied, so setting Checked
            ' here does not write the settings back.
            AddHandler chkPrintToPrinter.CheckedChanged, AddressOf chkPrintToPrinter_CheckedChanged
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Haulier Manifest Sign Off | " & NameOf(frmHaulier_Manifest_Sign_Off_Load), "")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the signed manifest (or saves it as a PDF when Print To Printer is cleared).
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Try
            ' This checks the stored signature rather than SignatureComplete, so a drawn but
            ' unsaved signature cannot be printed.
            If Manifest.Signature Is Nothing OrElse Manifest.Signature.Length = 0 Then
                MessageBox.Show(My.Resources.Strings.SignOffRequired, My.Resources.Strings.SignOffRequired_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            Haulier_Manifest_Report.Print(Me, Manifest, chkPrintToPrinter.Checked)
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Haulier Manifest Sign Off | " & NameOf(cmdPrint_Click), "")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#Region "Signature"

    Private Sub cmdSignature_Click(sender As Object, e As EventArgs)
        Try
            ' The search is recursive because the box lives inside pnlContent. Index 0 throws if
            ' the box is missing.
            Dim SignatureBox As PictureBox = DirectCast(Controls.Find("imgSignatureBox", True)(0), PictureBox)
            If SignatureBox.Image IsNot Nothing Then
                ' After MakeReadOnly the box is disabled, so the stored signature is kept and only
                ' repainted.
                If SignatureBox.Enabled Then
                    SignatureBox.Image = Images.ClearImage(SignatureBox.Image)
                    SignatureComplete = False
                End If
                SignatureBox.Refresh()
            End If
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Haulier Manifest Sign Off | " & NameOf(cmdSignature_Click), "")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub imgSignatureBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            Dim brush As Brush

            ' Only drags with the left button draw. Each move event paints one 5 by 5 dot at the
            ' pointer, so fast strokes leave gaps between dots.
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                Dim SignatureBox As PictureBox = DirectCast(Controls.Find("imgSignatureBox", True)(0), PictureBox)

                If SignatureBox.Enabled Then
                    Dim g As Graphics
                    SignatureBox.Focus()
                    brush = Brushes.Black
                    g = Graphics.FromImage(SignatureBox.Image)
                    If SignatureBox.Enabled Then g.FillEllipse(brush, e.X, e.Y, 5, 5)
                    g.Dispose()

                    ' A single dot is enough to count as a complete signature.
                    SignatureComplete = True
                    SignatureBox.Refresh()
                End If
            End If
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Haulier Manifest Sign Off | " & NameOf(imgSignatureBox_MouseMove), "")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#End Region

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            If Not SignatureComplete Then
                MessageBox.Show(My.Resources.Strings.SignatureMustBeComplete, My.Resources.Strings.SignatureMustBeComplete_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            Dim m As New MemoryStream()
            'Draw within the Picture Box
            Dim pict As PictureBox = DirectCast(Controls.Find("imgSignatureBox", True)(0), PictureBox)
            Dim bm As Bitmap
            ' The bitmap is sized to the control's current size, and DrawToBitmap captures the box
            ' as it is displayed, including its border.
            bm = New Bitmap(pict.Width, pict.Height)
            pict.DrawToBitmap(bm, New Rectangle(0, 0, pict.Width, pict.Height))
            bm.Save(m, Imaging.ImageFormat.Jpeg)

            'Assign the signature
            CType(Manifest, PritaRia.Haulier_Manifest).Signature = m.ToArray()
            bm.Dispose()
            m.Dispose()

            'Save
            Manifest.Save()

            ' Locking after the save stops the stored signature being redrawn or cleared.
            MakeReadOnly()

            'Continue
            DialogResult = DialogResult.OK
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Haulier Manifest Sign Off | " & NameOf(cmdSave_Click), "")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    'Mark the screen as read only
    Private Sub MakeReadOnly()
        Try
            For Each Ctl As Control In pnlContent.Controls
                ' Only the panel's direct children are visited, which includes the signature box
                ' and the CLEAR button.
                If (Ctl.GetType IsNot GetType(Label)) AndAlso (Ctl.GetType IsNot GetType(GroupBox)) Then 'Exclude labels and gb from being locked. If GB is locked, nested controls dont gain the same property
                    Ctl.Enabled = False
                End If

            Next
            ' Save is disabled directly, so the stored signature cannot be saved over again.
            cmdSave.Enabled = False
        Catch ex As Exception
            ' Errors go back to the caller, and the caller's handler reports and logs them.
            Throw
        End Try
    End Sub

    Private Sub chkPrintToPrinter_CheckedChanged(sender As Object, e As EventArgs)
        Try
            ' The setting is saved straight away, so the next time the screen opens Load restores
            ' this choice.
            My.Settings.HaulierManifestSignOffPrintToPrinter = chkPrintToPrinter.Checked
            My.Settings.Save()
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Haulier Manifest Sign Off | " & NameOf(chkPrintToPrinter_CheckedChanged), "")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
