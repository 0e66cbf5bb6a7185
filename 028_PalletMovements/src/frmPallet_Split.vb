' A form for splitting stock off one pallet: the user enters a pallet number, and the form shows
' that pallet's product, quantity, source consignment and location. The user then moves a chosen
' quantity onto a new pallet and a label is printed for it. Show or ShowDialog stores the user
' before loading, and Load checks that user's role. Search fills objPallet, which save then reads.
' Reset runs after every step and keeps save disabled until a search succeeds.
Partial Public Class frmPallet_Split
    Inherits System.Windows.Forms.Form

#Region "Properties"

    ''' <summary>
    ''' Set only by the Show and ShowDialog overloads, before the base dialog opens, because Load
    ''' reads it.
    ''' </summary>
    Protected CurrentUser As DalviTra.User
    ''' <summary>
    ''' Filled by a successful search and read by save. It is set back to Nothing when the entered
    ''' number finds no pallet.
    ''' </summary>
    Protected objPallet As DalviTra.Pallet

#End Region

    Public Sub New()

        InitializeComponent()

        ' cmdSearch_Click has no Handles clause, so this line is its only wiring to the button.
        AddHandler cmdSearch.Click, AddressOf cmdSearch_Click

    End Sub

#Region "Show / ShowDialog"

    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User) As DialogResult

        CurrentUser = User_

        Return MyBase.ShowDialog()

    End Function

    ''' <summary>
    ''' Also opens the form modally through ShowDialog and returns its result.
    ''' </summary>
    Public Overloads Function Show(ByVal User_ As DalviTra.User) As DialogResult

        CurrentUser = User_

        Return MyBase.ShowDialog()

    End Function

#End Region

#Region "Form Events"

    Private Sub frmPallet_Split_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Disposing on close means this instance cannot be shown again.
        Me.Dispose()

    End Sub

    Private Sub frmPallet_Split_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' A user missing, or in neither the Admin nor the stock role, gets a template message
            ' and the form is closed.
            If CurrentUser Is Nothing Then

                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()

            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("stock")) Then

                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()

            End If

            ' The form is the sender here, not cmdCancel, so any pallet number already typed is
            ' kept.
            Reset(sender)
            ' Set after Reset, which blanks lblPallet.
            lblPallet.Text = "Split Pallets"
            cmdSave.Enabled = False
            txtPallet.Focus()

        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Spilt.frmPallet_Split_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The error is logged against the CurrentUser of the default frmPallets instance.
            DalviTra.Log.Exception(My.Forms.frmPallets.CurrentUser, ex)
        End Try

    End Sub

#End Region

#Region "Helper Methods"

    ''' <summary>
    ''' Only cmdCancel as sender clears the pallet number, so typing, searching or saving leaves it
    ''' in place. Every call hides the quantity controls and disables save.
    ''' </summary>
    Protected Sub Reset(ByVal sender As System.Object)

        Try

            If sender Is cmdCancel Then
                txtPallet.Text = String.Empty
            End If

            lblProductCode.Text = String.Empty
            lblProductName.Text = String.Empty
            cmdSave.Enabled = False
            lblPallet.Text = String.Empty
            lblSource.Text = String.Empty
            lblCurrentQuantity.Visible = False
            lblLocation.Text = String.Empty
            numSplitOffQuantity.Visible = False
            txtPallet.Focus()

        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Spilt.Reset", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(My.Forms.frmPallets.CurrentUser, ex)
        End Try

    End Sub

#End Region

    Private Sub txtPallet_TextChanged(sender As Object, e As EventArgs) Handles txtPallet.TextChanged
        Try
            ' Any edit to the number disables save, so a pallet loaded earlier cannot be split
            ' while a different number is shown.
            Reset(sender)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Spilt.txtPallet_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(My.Forms.frmPallets.CurrentUser, ex)
        End Try


    End Sub
    ''' <summary>
    ''' Find the pallet by its number and offer its quantity for splitting.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs)
        Try
            Reset(sender)
            ' Empty or non-numeric input leaves the form cleared. CInt rounds fractional input, so
            ' "12.5" looks up pallet 12.
            If txtPallet.Text.Length > 0 AndAlso IsNumeric(txtPallet.Text) Then
                objPallet = New DalviTra.Pallet(CInt(txtPallet.Text))
                ' An empty ID means no pallet has that number.
                If objPallet.ID = Guid.Empty Then
                    MessageBox.Show("This pallet does not exist.", "Pallet Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    objPallet = Nothing
                    Exit Sub
                End If

                Dim objProduct As New DalviTra.Product(objPallet.Product)
                lblPallet.Text = String.Format("Pallet {0}", objPallet.Number)
                lblProductCode.Text = objProduct.ProductCode
                lblProductName.Text = objProduct.Name
                lblCurrentQuantity.Text = objPallet.CurrentQuantity.ToString
                lblCurrentQuantity.Visible = True
                ' The source label is filled only for pallets linked to a consignment.
                If objPallet.ConsignmentHeader <> Guid.Empty Then
                    lblSource.Text = New DalviTra.Consignment(objPallet.ConsignmentHeader).ConsNo.ToString
                End If
                ' A production line takes precedence over a cold store; with neither, the location
                ' stays blank.
                If objPallet.ProductionLine <> Guid.Empty Then
                    lblLocation.Text = String.Format("Line {0}", New DalviTra.Production_Line(objPallet.ProductionLine).Name)
                ElseIf objPallet.ColdStore <> Guid.Empty Then
                    lblLocation.Text = String.Format("Cold Store {0}", New DalviTra.Coldstore(objPallet.ColdStore).Name)
                End If

                ' A pallet of one unit (or none) has nothing to split off.
                If objPallet.CurrentQuantity <= 1 Then
                    ' Leaving here keeps the quantity picker hidden and save disabled.
                    MessageBox.Show(My.Resources.Strings.Pallet_To_Big_Split, "Pallet Split", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                ' Each search restarts the picker at its minimum.
                numSplitOffQuantity.Value = numSplitOffQuantity.Minimum
                numSplitOffQuantity.Visible = True
                cmdSave.Enabled = True
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Spilt.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try

            ' The split must leave stock behind. With a current quantity of 10, 10 is rejected and
            ' 9 is accepted, leaving 1.
            If CDec(numSplitOffQuantity.Text) >= objPallet.CurrentQuantity Then
                MessageBox.Show("Unable to split pallet as the selected quantity is incorrect.")
                Exit Sub
            End If

            Dim SplitOfPallet As DalviTra.Pallet

            ' The returned pallet is reloaded by its ID so that the label is printed from a
            ' freshly loaded record.
            SplitOfPallet = objPallet.Split(Me.CurrentUser, numSplitOffQuantity.Value, False, Nothing, False)

            Dim objNewPallet As DalviTra.Pallet
            objNewPallet = New DalviTra.Pallet(SplitOfPallet.ID)

            ' print label
            Try

                Dim printer As DalviTra.Label_Printer

                ' A local printer preference wins over the shared RDT setting; both use port 9100.
                If Not String.IsNullOrEmpty(Common_Tasks.Settings.PreferredLabelPrinter) Then
                    ' use the local label printer preference
                    printer = New DalviTra.Label_Printer(Common_Tasks.Settings.PreferredLabelPrinter, 9100)
                Else
                    printer = New DalviTra.Label_Printer(DalviTra.Settings.Setting("RDT_Auto_Printer_Address", False), 9100)
                End If

                printer.Print(objNewPallet, False)

            Catch exException As Exception

                ' A print failure is only reported. The split has already been made, so the
                ' new-pallet message still follows.
                MessageBox.Show(exException.Message)

            End Try

            MessageBox.Show(String.Format("A new pallet has been created with the number of {0}", SplitOfPallet.Number), "New Pallet", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Save as the sender keeps the pallet number but disables save until the next search.
            Reset(sender)

        Catch ex As System.Exception

            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Spilt.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(My.Forms.frmPallets.CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Try

            ' The first press clears a typed number; a press with the box empty closes the form.
            If txtPallet.Text.Length > 0 Then
                Reset(sender)
                txtPallet.Focus()
            Else
                Me.Close()
            End If

        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Spilt.cmdCancel_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(My.Forms.frmPallets.CurrentUser, ex)
        End Try

    End Sub

End Class
