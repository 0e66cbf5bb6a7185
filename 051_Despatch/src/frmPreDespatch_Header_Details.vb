' Lets the user pick a customer and one of that customer's recent despatches, then creates a
' pre-despatch header for it. Show or ShowDialog first stores the user and an optional existing
' header in fields that the Load handler reads. Load fills the customers and, for an existing
' header, preselects its customer and despatch. Changing the customer refills the despatch list,
' and Save is enabled only when a despatch is selected. Save checks the chosen despatch, creates
' the header and hands it back through ShowDialog.
Imports DalviTra

Public Class frmPreDespatch_Header_Details
#Region "Declarations"
    ''' <summary>
    ''' Read by Load and the despatch filter, and replaced on a successful save; if the dialog
    ''' closes without saving, ShowDialog returns whatever was passed in, possibly Nothing.
    ''' </summary>
    Private PreDespatchHeader As PreDespatch_Header = Nothing
    Private CurrentUser As DalviTra.User
#End Region
#Region "Form"

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmPreDespatch_Header_Details_Load
    End Sub

#Region "Constructor"
    ''' <summary>
    ''' The fields must be assigned before MyBase.ShowDialog because the Load handler reads them.
    ''' The return value is read only after the modal dialog closes.
    ''' </summary>
    Public Function ShowDialog(_CurrentUser As DalviTra.User,
                               Optional _PreDespatchHeader As PreDespatch_Header = Nothing) As PreDespatch_Header
        Try
            Me.CurrentUser = _CurrentUser
            Me.PreDespatchHeader = _PreDespatchHeader

            MyBase.ShowDialog()

            Return Me.PreDespatchHeader
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Modeless, so no header is returned; a header created by Save stays inside the form.
    ''' </summary>
    Public Overloads Sub Show(_CurrentUser As DalviTra.User,
                              Optional _PreDespatchHeader As PreDespatch_Header = Nothing)
        Try
            Me.CurrentUser = _CurrentUser
            Me.PreDespatchHeader = _PreDespatchHeader

            MyBase.Show()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#End Region
#Region "Methods"

    ''' <summary>
    ''' Fills the customers; an existing header shows its customer and despatch.
    ''' </summary>
    Private Sub frmPreDespatch_Header_Details_Load(sender As Object, e As EventArgs)
        Try
            PopulateCboCustomer()
            If PreDespatchHeader IsNot Nothing Then
                lblTitle.Text = String.Format("PRE-DESPATCH {0}", PreDespatchHeader.Number)
                ' Setting the customer runs the SelectedValueChanged handler, which loads that
                ' customer's despatches, so the despatch is assigned only afterwards.
                cboCustomer.SelectedValue = PreDespatchHeader.Customer
                rppcboDespatch.SelectedValue = PreDespatchHeader.Despatch
            End If
        Catch ex As Exception
            ' Errors are shown with the method path, logged against the current user and not
            ' rethrown, so the form stays open.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Header_Details.frmPreDespatch_Header_Details_Load"))
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub PopulateCboCustomer()
        Try
            cboCustomer.DataSource = Customer.List(True, Nothing)
            cboCustomer.ValueMember = "ID"
            cboCustomer.DisplayMember = "Name"
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Header_Details.PopulateCboCustomer"))
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Private Sub PopulaterppcboDespatch(ByVal Customer As Guid)
        Try

            Dim NewStatus As New Status("NEW", "Despatch")
            Dim InProgressStatus As New Status("PROGRESS", "Despatch")
            Dim DespatchList As DataView

            'Populate combo from despatch view, where status = New OR status = InProgress, within the past 24 hours or with a future required date
            DespatchList = DalviTra.Despatch.List(Now.Date.AddDays(-1), Now.Date, String.Format("{0},{1}", NewStatus.ID, InProgressStatus.ID), If(PreDespatchHeader Is Nothing, CType(Nothing, Guid?), PreDespatchHeader.Despatch), Nothing, Customer, Nothing).DefaultView
            DespatchList.Sort = "Number DESC"
            rppcboDespatch.DataSource = DespatchList.Table
            rppcboDespatch.ValueMember = "ID"
            rppcboDespatch.DisplayColumns = "Number;Depot Name;Required Date;Sales Order"

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Header_Details.PopulaterppcboDespatch"))
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
#End Region
#Region "Events"
    Private Sub cboCustomer_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboCustomer.SelectedValueChanged
        Try
            Dim customer As Guid
            ' A missing, empty or unparsable customer value leaves the despatch list and the Save
            ' button as they were.
            If cboCustomer.SelectedValue IsNot Nothing AndAlso cboCustomer.SelectedValue.ToString <> Guid.Empty.ToString _
            AndAlso Guid.TryParse(cboCustomer.SelectedValue.ToString, customer) Then

                PopulaterppcboDespatch(customer)

                Dim tmpguid As Guid
                ' A customer with no matching despatches leaves no selection, so the despatch
                ' combo and Save are disabled until another customer yields one.
                If rppcboDespatch.SelectedValue IsNot Nothing AndAlso rppcboDespatch.SelectedValue.ToString <> String.Empty _
                AndAlso Guid.TryParse(rppcboDespatch.SelectedValue.ToString, tmpguid) Then
                    rppcboDespatch.Enabled = True
                    cmdSave.Enabled = True
                Else
                    rppcboDespatch.Enabled = False
                    cmdSave.Enabled = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Header_Details.cboCustomer_SelectedValueChanged"))
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Enabled is set only after the despatch value parsed as a GUID, so it guards the New
            ' Guid conversions below.
            If rppcboDespatch.Enabled Then
                Dim PDHList As DataTable = PreDespatch_Header.List(Nothing, New Guid(rppcboDespatch.SelectedValue.ToString))

                ' A new header needs a despatch that no existing header uses. When a header was
                ' passed in, this duplicate check is skipped.
                If (PDHList.Rows IsNot Nothing _
                AndAlso PDHList.Rows.Count <= 0) _
                OrElse PreDespatchHeader IsNot Nothing Then
                    Dim selectedDespatch As New DalviTra.Despatch(New Guid(rppcboDespatch.SelectedValue.ToString))
                    ' Only new headers require the despatch to be in NEW status; editing accepts
                    ' any status.
                    If PreDespatchHeader Is Nothing _
                    AndAlso selectedDespatch.Status <> (New Status("NEW", "Despatch")).ID Then
                        MessageBox.Show(My.Resources.Strings.Despatch_Must_Be_New_Body, My.Resources.Strings.Despatch_Must_Be_New_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        PreDespatchHeader = PreDespatch_Header.Create(CurrentUser, selectedDespatch)

                        ' Setting DialogResult closes the modal dialog, so ShowDialog returns the
                        ' header created above.
                        Me.DialogResult = DialogResult.OK
                    End If
                Else
                    ' The message shows the Number of the first header already linked to this
                    ' despatch.
                    Dim tmpDespatchNumber As String = PDHList.Rows(0)("Number").ToString
                    MessageBox.Show(String.Format(My.Resources.Strings.Pre_Despatch_Already_Exists_Body, tmpDespatchNumber), My.Resources.Strings.Pre_Despatch_Already_Exists_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Header_Details.cmdSave_Click"))
            Log.Exception(Me.CurrentUser, ex)
        Finally
            ' Runs after Exit Sub and after errors too, so the wait cursor is always cleared.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region
End Class
