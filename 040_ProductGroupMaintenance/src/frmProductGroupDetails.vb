Imports DalviTra.Enums.Enums

Partial Public Class frmProductGroupDetails

#Region " Properties "
    Protected ProductGroup As DalviTra.Product_Group
    Private Property ProductGroupID As Guid
#End Region

    Public Sub New()

        InitializeComponent()

        ' Save is wired here rather than with a Handles clause; adding both would run the handler
        ' twice per click.
        AddHandler cmdSave.Click, AddressOf cmdSave_Click

    End Sub

#Region " Methods Public "

    ''' <summary>
    ''' Show dialog box and pass the Product Group ID to edit. If ID is empty then create new Product Group
    ''' </summary>
    ''' <param name="ID">Product Group ID. Empty Guid to create new</param>
    ''' <returns>DialogResults</returns>
    ''' <remarks></remarks>
    Overloads Function ShowDialog(ByVal ID As Guid) As DialogResult

        ' The ID must be stored before MyBase.ShowDialog, because the Load handler runs inside
        ' that call and reads it to choose between create and edit.
        ProductGroupID = ID

        'call winforms show dialog
        Return MyBase.ShowDialog()

    End Function

#End Region

#Region " Methods Private "

    ''' <summary>
    ''' Dispose form on close
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmProductGroupDetails_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' The form disposes itself on close, so after ShowDialog returns it cannot be shown again
        ' and its controls should not be read.
        Me.Dispose()

    End Sub

    Private Sub frmProductGroupDetails_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Any failure while loading is shown and logged, and the dialog still opens, possibly with
        ' an empty unit list or no Product Group.
        Try

            'prepare the combo boxes
            Me.cboCommonDenominatorUnit.DisplayMember = "Name"
            Me.cboCommonDenominatorUnit.ValueMember = "ID"

            'list the units of measure
            Dim dt As DataTable = DalviTra.Unit_Of_Measure.List("Produce")

            'Insert a Not Set option
            Dim row As DataRow
            ' A "Not Set" row with Guid.Empty is put at index 0 so it is the default selection of
            ' the unit list, and its ID matches the ValueMember column.
            row = dt.NewRow
            row.Item("ID") = Guid.Empty
            row.Item("Name") = "Not Set"
            dt.Rows.InsertAt(row, 0)

            'populate the common denominatory unit box
            Me.cboCommonDenominatorUnit.DataSource = dt

            'if ID is empty then create a new Product Group
            If (Me.ProductGroupID = Nothing) Then

                'create new Product Group
                Me.ProductGroup = New DalviTra.Product_Group
                Me.Text = "New Product Group"
                Me.lblStockGroup.Text = "New Product Group"


            Else

                'load existing Product Group based on ID
                Me.ProductGroup = New DalviTra.Product_Group(Me.ProductGroupID)
                Me.Text = "Edit Product Group"

                'deactivate Group Type 
                Me.grpGroupType.Enabled = False

                'populate fields
                Me.LoadData()
                ' This is set after LoadData so the header shows the loaded name instead of the
                ' designer text.
                Me.lblStockGroup.Text = Me.txtName.Text


            End If

            Me.chkTemperatureProtection_Override_CheckedChanged(Me, e)

        Catch ex As Exception

            'Display error
            MessageBox.Show(ex.Message, "frmProductGroupDetails.frmProductGroupDetails.Load")

            'Log to file
            DalviTra.Log.Exception(frmProductGroups.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Fill the fields from the loaded Product Group
    ''' </summary>
    ''' <remarks>The custom temperature thresholds are ticked when either limit has a value.</remarks>
    Private Sub LoadData()

        With Me.ProductGroup

            Me.txtProductGroupCode.Text = .GroupCode
            Me.txtName.Text = .Name
            Me.optProduce.Checked = .Produce
            Me.optPackaging.Checked = .Packaging
            Me.chkRawMaterial.Checked = .RawMaterial
            Me.chkEnabled.Checked = .Enabled
            Me.numCommonDenominator.Value = .CommonDenominator
            Me.cboCommonDenominatorUnit.SelectedValue = .CommonDenominatorUnit
            Me.numYield.Value = .Yield
            Me.txtExport_Labour_ID.Text = .Export_Labour_ID
            Me.txtExternalAccountingCode.Text = .ExternalAccounting_Code

            'max first, so that loading min never pushes max past its saved value
            If .TemperatureThreshold_Max.HasValue Then Me.numTemperatureProtection_Max.Value = .TemperatureThreshold_Max.Value
            If .TemperatureThreshold_Min.HasValue Then Me.numTemperatureProtection_Min.Value = .TemperatureThreshold_Min.Value
            Me.chkTemperatureProtection_Override.Checked = .TemperatureThreshold_Max.HasValue Or .TemperatureThreshold_Min.HasValue

        End With

    End Sub

    ''' <summary>
    ''' Check the code and name, save the Product Group and close the form with OK
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>Wired in Sub New.</remarks>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs)

        Try

            Dim Code As String = Me.txtProductGroupCode.Text.Trim

            'code and name are required
            If Code.Length = 0 Then
                MessageBox.Show(My.Resources.Strings.CodeRequired, My.Resources.Strings.Required, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.txtProductGroupCode.Focus()
                Exit Sub
            End If

            If Me.txtName.Text.Trim.Length = 0 Then
                MessageBox.Show(My.Resources.Strings.NameRequired, My.Resources.Strings.Required, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.txtName.Focus()
                Exit Sub
            End If

            'a new or changed code must not belong to another group
            If Code <> Me.ProductGroup.GroupCode AndAlso Me.ProductGroup.ProductGroupExists(Code) Then
                MessageBox.Show(String.Format(My.Resources.Strings.ProductGroupExists, Code), My.Resources.Strings.Duplicate, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.txtProductGroupCode.Focus()
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            With Me.ProductGroup

                .GroupCode = Code
                .Name = Me.txtName.Text.Trim
                .Produce = Me.optProduce.Checked
                .Packaging = Me.optPackaging.Checked
                ' The raw material box is hidden and ticked, so produce groups are raw material and
                ' packaging groups are not (the packaging lists ask for RawMaterial False).
                .RawMaterial = Me.optProduce.Checked And Me.chkRawMaterial.Checked
                .Enabled = Me.chkEnabled.Checked
                .CommonDenominator = Me.numCommonDenominator.Value
                If TypeOf Me.cboCommonDenominatorUnit.SelectedValue Is Guid Then
                    .CommonDenominatorUnit = CType(Me.cboCommonDenominatorUnit.SelectedValue, Guid)
                Else
                    .CommonDenominatorUnit = Guid.Empty
                End If
                .Yield = Me.numYield.Value
                .Export_Labour_ID = Me.txtExport_Labour_ID.Text.Trim
                .ExternalAccounting_Code = Me.txtExternalAccountingCode.Text.Trim

                'thresholds are only kept when the custom thresholds are ticked
                If Me.chkTemperatureProtection_Override.Checked Then
                    .TemperatureThreshold_Max = Me.numTemperatureProtection_Max.Value
                    .TemperatureThreshold_Min = Me.numTemperatureProtection_Min.Value
                Else
                    .TemperatureThreshold_Max = Nothing
                    .TemperatureThreshold_Min = Nothing
                End If

            End With

            Me.ProductGroup.Save()

            Me.DialogResult = DialogResult.OK

        Catch ex As Exception

            'Display error
            MessageBox.Show(ex.Message, "frmProductGroupDetails.cmdSave_Click")

            'log to file
            DalviTra.Log.Exception(frmProductGroups.CurrentUser, ex)

        Finally

            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

    ''' <summary>
    ''' Modify image according to the text length
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtProductGroupCode_TextChanged(sender As Object, e As EventArgs) Handles txtProductGroupCode.TextChanged

        ' The text is trimmed, so a code made only of spaces keeps the red light.
        Try

            'Update Image
            If txtProductGroupCode.Text.Trim.Length > 0 Then

                'Display a GREEN light
                Me.imgAccodeCode_Left.Image = My.Resources.GreenLight_Left
                Me.imgAccountCode_Right.Image = My.Resources.GreenLight_Right

            Else

                'Display a RED light
                Me.imgAccodeCode_Left.Image = My.Resources.RedLight_Left
                Me.imgAccountCode_Right.Image = My.Resources.RedLight_Right

            End If


        Catch ex As Exception

            'Display error
            MessageBox.Show(ex.Message, "frmProductGroupDetails.txtProductGroupCode_TextChanged")

            'log to file
            DalviTra.Log.Exception(frmProductGroups.CurrentUser, ex)


        End Try
    End Sub

    ''' <summary>
    ''' Modify image according to the text length
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged

        ' The text is trimmed, so a name made only of spaces keeps the red light.
        Try

            'Update Image
            If txtName.Text.Trim.Length > 0 Then

                'Display a GREEN light
                Me.imgName_Left.Image = My.Resources.GreenLight_Left
                Me.imgName_Right.Image = My.Resources.GreenLight_Right

            Else

                'Display a RED light
                Me.imgName_Left.Image = My.Resources.RedLight_Left
                Me.imgName_Right.Image = My.Resources.RedLight_Right

            End If


        Catch ex As Exception

            'Display error
            MessageBox.Show(ex.Message, "frmProductGroupDetails.txtName_TextChanged")

            'log to file
            DalviTra.Log.Exception(frmProductGroups.CurrentUser, ex)


        End Try

    End Sub

    ''' <summary>
    ''' Enable/Disable the temperature threshold boxes depending on the checkbox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkTemperatureProtection_Override_CheckedChanged(sender As Object, e As EventArgs) Handles chkTemperatureProtection_Override.CheckedChanged

        Try

            Dim isReadOnly As Boolean = Not Me.chkTemperatureProtection_Override.Checked
            Me.numTemperatureProtection_Max.ReadOnly = isReadOnly
            Me.numTemperatureProtection_Min.ReadOnly = isReadOnly
            Me.numTemperatureProtection_Max.Enabled = Not isReadOnly
            Me.numTemperatureProtection_Min.Enabled = Not isReadOnly

        Catch ex As Exception

            'return exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "frmProductGroupDetails.chkTemperatureProtection_Override_CheckedChanged"))

        End Try

    End Sub

    ''' <summary>
    ''' This handles both boxes and moves the other bound. For example, raising min to 8 while max
    ''' is 5 sets max to 8. The second ValueChanged that this raises finds min &lt;= max and changes
    ''' nothing.
    ''' </summary>
    Private Sub numTemperatureProtection_Min_ValueChanged(sender As Object, e As EventArgs) Handles numTemperatureProtection_Min.ValueChanged, numTemperatureProtection_Max.ValueChanged

        ' Unlike the text handlers, errors here are rethrown rather than shown. The new exception
        ' carries only the message and the handler name.
        Try

            'make sure min is never greater than max
            If sender Is Me.numTemperatureProtection_Min Then

                'min value changed
                If Me.numTemperatureProtection_Max.Value < Me.numTemperatureProtection_Min.Value Then Me.numTemperatureProtection_Max.Value = Me.numTemperatureProtection_Min.Value

            Else

                'max value changed
                If Me.numTemperatureProtection_Max.Value < Me.numTemperatureProtection_Min.Value Then Me.numTemperatureProtection_Min.Value = Me.numTemperatureProtection_Max.Value

            End If

        Catch ex As Exception

            'Return exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "frmProductGroupDetails.numTemperatureProtection_Min_ValueChanged"))

        End Try

    End Sub

#End Region

End Class
