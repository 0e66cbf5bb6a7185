''' <summary>
''' Shows one pallet's number and product and prints its label when the user confirms. ShowDialog
''' must be the entry point: it loads the pallet from its Guid and records the user before the Load
''' handler reads objPallet to fill the header. The print click sends the pallet to a label printer
''' on port 9100. It uses the local preferred-printer setting, or the shared touchscreen-printer
''' setting when that is empty. The form closes after every print click, whether or not a label was
''' printed.
''' </summary>
Public Class frmStock_Pallet : Inherits System.Windows.Forms.Form
    Protected objCurrentUser As DalviTra.User
    Protected objPallet As DalviTra.Pallet

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmStock_Pallet_Load
    End Sub

    ''' <summary>
    ''' Use this overload instead of the base ShowDialog; without it objPallet stays Nothing and
    ''' Load blanks the header, so nothing can be printed.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Pallet_ As Guid) As DialogResult
        objPallet = New DalviTra.Pallet(Pallet_)
        objCurrentUser = User_

        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Shows the pallet's number and product. A pallet that is not found leaves the header empty,
    ''' so the print button refuses it.
    ''' </summary>
    Private Sub frmStock_Pallet_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' A pallet number of zero is handled the same as a missing pallet.
            If objPallet IsNot Nothing AndAlso objPallet.Number <> 0 Then
                lblPallet.Text = String.Format("{0}{1}{2}{3}", "Pallet: ", objPallet.Number, " - ", New DalviTra.Product(objPallet.Product).Name)
                lblPalletLabel.Text = objPallet.Number.ToString()
            Else
                lblPallet.Text = String.Empty
                lblPalletLabel.Text = String.Empty
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Pallet.frmStock_Pallet_Load"))
            ' Errors are logged against the report form's shared user, not objCurrentUser.
            DalviTra.Log.Exception(frmStock_Report.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            If lblPallet.Text.Length > 0 Then
                cmdPrint.Enabled = True
                Try
                    Dim objPrinter As DalviTra.Label_Printer
                    If (Not String.IsNullOrEmpty(Common_Tasks.Settings.PreferredLabelPrinter)) Then
                        objPrinter = New DalviTra.Label_Printer(Common_Tasks.Settings.PreferredLabelPrinter, 9100)
                    Else
                        objPrinter = New DalviTra.Label_Printer(DalviTra.Settings.Setting("Production_Touchscreen_Printer_Address", False), 9100)
                    End If
                    ' A print failure is only reported in a message box; the outer handler never
                    ' sees it, so the form still closes below.
                    objPrinter.Print(objPallet, False)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Else
                cmdPrint.Enabled = False
            End If
            ' Runs in both branches, so an empty header disables the button but still dismisses
            ' the form.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Pallet.cmdPrint_Click"))
            DalviTra.Log.Exception(frmStock_Report.CurrentUser, ex)
        End Try
    End Sub

End Class
