' A Windows form that books a pallet into stock. A caller passes in the user through ShowDialog or
' Show, and Load warns and closes the form when there is no user or the user is in neither the
' Admin nor the stock role. A search by pallet number loads the pallet, its product and its
' consignment, and shows the expected quantity. Search stores objPallet and objStatuses and
' enables Save, so Save can only run after a successful search. Save writes the counted quantity,
' the second-class flag, the booked-in date and the ONSTOCK status, then logs the change, adds a
' pallet source and may open a QA check.
Option Explicit On
Imports DalviTra

Public Class frmPallet_BookIn
    Protected CurrentUser As User
    Protected objStatuses As DataTable
    Protected objPallet As Pallet

    Public Sub New()
        InitializeComponent()
        ' cmdSearch_Click has no Handles clause, so this AddHandler is its only link to the
        ' button.
        AddHandler cmdSearch.Click, AddressOf cmdSearch_Click
    End Sub

    ''' <summary>
    ''' Show dialog as function - Will return as DialogResult on close
    ''' </summary>
    ''' <param name="User_">User: User</param>
    ''' <returns>DialogResult</returns>
    Overloads Function ShowDialog(ByVal User_ As User) As DialogResult
        ' The user must be stored before MyBase.ShowDialog, because Load runs during that call and
        ' checks CurrentUser.
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Show dialog
    ''' </summary>
    ''' <param name="User_">User: User</param>
    Overloads Function Show(ByVal User_ As User) As DialogResult
        ' Despite its name, this overload also opens the form modally, so it blocks the caller
        ' just like ShowDialog.
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Dispose on close
    ''' </summary>
    Private Sub frmPallet_BookIn_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed once it closes, so every showing needs a new instance.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Load form, close it if no current user is supplied
    ''' </summary>
    ''' <param name="sender">System.Object sender</param>
    ''' <param name="e">System.EventArgs e</param>
    Private Sub frmPallet_BookIn_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Close()
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("stock")) Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Close()
            End If

            Reset()
            cmdSave.Enabled = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_BookIn.frmPallet_BookIn_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Exceptions here are logged against frmPallets.CurrentUser rather than this form's
            ' CurrentUser.
            Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reset form
    ''' </summary>
    Protected Sub Reset()
        ' Hides the pallet details, clears the heading and disables Save. It leaves txtPallet,
        ' chkSecondClass and objPallet as they are.
        Try
            lblConsignment.Visible = False
            lblCreateddate.Visible = False
            lblEstimatedQty.Visible = False
            lblPallet.Text = String.Empty
            lblProductCode.Visible = False
            lblProductName.Visible = False
            numActualQuantity.Visible = False
            cmdSave.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_BookIn.Reset", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Find the pallet by its number and show what was expected of it; the statuses are read
    ''' here so Save can set ONSTOCK.
    ''' </summary>
    Private Sub cmdSearch_Click(Sender As Object, e As EventArgs)
        Try
            Reset()
            ' Empty or non-numeric input such as "12a" leaves the form reset without any message.
            ' A numeric value too large for Integer makes CInt throw, and the Catch below reports
            ' it.
            If txtPallet.Text.Length > 0 AndAlso IsNumeric(txtPallet.Text) Then
                objPallet = New Pallet(CInt(txtPallet.Text))
                ' An empty ID means no pallet was found for that number. Clearing objPallet stops
                ' the previous pallet from lingering after a failed search.
                If objPallet.ID = Guid.Empty Then
                    MessageBox.Show("This pallet does not exist.", "Pallet Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    objPallet = Nothing
                    Exit Sub
                End If

                ' The pallet statuses are reloaded on every search, and Save later looks up the
                ' ONSTOCK row in this table.
                objStatuses = Status.List("PALLET")

                Dim objProduct As New Product(objPallet.Product)
                lblPallet.Text = String.Format("Pallet {0}", objPallet.Number)
                ' If the pallet has no consignment header, the consignment label is left blank
                ' instead of loading a consignment.
                If objPallet.ConsignmentHeader <> Guid.Empty Then
                    lblConsignment.Text = New Consignment(objPallet.ConsignmentHeader).ConsNo.ToString
                Else
                    lblConsignment.Text = String.Empty
                End If
                lblProductCode.Text = objProduct.ProductCode
                lblProductName.Text = objProduct.Name
                lblEstimatedQty.Text = objPallet.OriginalQuanity.ToString
                lblCreateddate.Text = objPallet.CreatedDate.ToString
                ' Clamps the expected quantity into the control's range so that setting Value does
                ' not throw. For example, with a range of 0 to 100, an expected 250 shows as 100.
                numActualQuantity.Value = Math.Min(Math.Max(objPallet.OriginalQuanity, numActualQuantity.Minimum), numActualQuantity.Maximum)
                chkSecondClass.Checked = objPallet.SecondClass

                lblConsignment.Visible = True
                lblCreateddate.Visible = True
                lblEstimatedQty.Visible = True
                lblProductCode.Visible = True
                lblProductName.Visible = True
                numActualQuantity.Visible = True
                cmdSave.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_BookIn.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Save the new details of the pallet
    ''' Sets the quantity AND status field
    ''' </summary>
    ''' <param name="Sender">System.Object sender</param>
    ''' <param name="e">System.EventArgs e</param>
    Private Sub cmdSave_Click(Sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' Accepts at most double the expected quantity. With an expected 40, a count of 80
            ' passes but 81 is rejected, and an expected 0 rejects any positive count.
            If (objPallet.OriginalQuanity * 2) < CDec(numActualQuantity.Text) Then
                MessageBox.Show("This quantity is too high, please enter a quantity no more than double the expected",
                        "Overload",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Warning,
                        MessageBoxDefaultButton.Button1)
                Return
            End If
            objPallet.CurrentQuantity = CInt(numActualQuantity.Text)
            objPallet.SecondClass = chkSecondClass.Checked
            objPallet.BookedInDate = Now()
            ' Takes the first status row whose Code is ONSTOCK and parses its first column as a
            ' Guid. If no such row exists, indexing throws and the Catch reports it.
            objPallet.Status = New Guid(objStatuses.Select("[Code]='ONSTOCK'")(0).Item(0).ToString)
            ' The pallet is saved first, so a failed update leaves no log entry or pallet source
            ' behind.
            Dim save = objPallet.Save(CurrentUser.ID, False, False) ' update the pallet
            ' On a failed save the method returns before writing the log entry or the pallet
            ' source.
            If save.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                MessageBox.Show(save.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The log text records both the counted and the expected quantity, for example "Booked
            ' in with 38, original qty was 40".
            objPallet.Log(CurrentUser, $"Booked in with {objPallet.CurrentQuantity}, original qty was {objPallet.OriginalQuanity}", "Booked In", "")

            'Create a pallet source
            Dim ps As New Pallet_Source
            ' The supplier for the pallet source comes from the consignment linked to the pallet's
            ' consignment header.
            Dim objC As New Consignment(objPallet.ConsignmentHeader)
            ' The pallet is recorded as its own raw pallet, supplying 100 percent of itself.
            ps.Pallet = objPallet.ID
            ps.RawPallet = objPallet.ID
            ps.Percentage = 100
            ps.Supplier = objC.Supplier
            ps.Save()

            MessageBox.Show("Pallet booked in successfully", "Booked In", MessageBoxButtons.OK, MessageBoxIcon.Information)

            'Check if we need to do a QA Check
            Dim QaCheck = Settings.Setting("QA_Check_At_Intake", False)
            ' The QA check form opens only when the QA_Check_At_Intake setting is true. It is
            ' modal, so the reset below waits until it closes.
            If QaCheck Then
                Dim frmNewQACheck As New QA_Product_Checks.frmQACheckDetail
                ' The QA form receives a User rebuilt from the current user's ID, together with
                ' the pallet that was just booked in.
                Dim OriginalUser As New User(CurrentUser.ID)
                frmNewQACheck.ShowDialog(Me, OriginalUser, objPallet, Nothing, False, False)
            End If

            'Reset the form
            txtPallet.Text = String.Empty
            ' Clearing the number and resetting the form disables Save until the next successful
            ' search.
            Reset()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_BookIn.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' If pallet selected reload if has changes exit
    ''' </summary>
    ''' <param name="Sender">System.Object sender</param>
    ''' <param name="e">System.EventArgs e</param>
    Private Sub cmdCancel_Click(Sender As Object, e As EventArgs) Handles cmdCancel.Click
        Try

            ' With a pallet number entered, Cancel clears it and refocuses the input for the next
            ' pallet. With the box already empty, Cancel closes the form.
            If txtPallet.Text.Length > 0 Then
                'remove pallet
                Reset()
                txtPallet.Text = String.Empty
                txtPallet.Focus()
            Else
                Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_BookIn.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub


End Class
