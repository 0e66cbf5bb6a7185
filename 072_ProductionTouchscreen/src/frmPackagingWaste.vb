Imports DalviTra

Public Class frmPackagingWaste
    ''' <summary>
    ''' Value and Comment are only filled by a successful save. After Cancel they keep their earlier
    ''' contents.
    ''' </summary>
    Public Value As Integer
    Public Comment As String
    Public PackagingProduct As Product_Packaging
    Public QuantityUsed As Decimal
    Public User As User
    ''' <summary>
    ''' Launch the form
    ''' </summary>
    ''' <param name="CurrentUser">Current user</param>
    ''' <param name="Parent">Parent form</param>
    Public Overloads Function ShowDialog(ByVal CurrentUser As User, _
                                         ByVal Parent As Form, _
                                         ByVal PackagingProduct As Product_Packaging, _
                                         ByVal QuantityUsed As Decimal _
                                         ) As System.Windows.Forms.DialogResult
        Try
            Me.User = CurrentUser
            Me.PackagingProduct = PackagingProduct
            Me.QuantityUsed = QuantityUsed
            Me.Owner = Parent
            ' These fields are assigned before the form is shown because the Load handler reads
            ' them.
            Return Me.ShowDialog()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Launch the form
    ''' </summary>
    ''' <param name="CurrentUser">Current user</param>
    ''' <param name="Parent">Parent form</param>
    Public Overloads Sub Show(ByVal CurrentUser As User, _
                              ByVal Parent As Form, _
                              ByVal PackagingProduct As Product_Packaging, _
                              ByVal QuantityUsed As Decimal _
                              )
        Try
            Me.User = CurrentUser
            Me.PackagingProduct = PackagingProduct
            Me.QuantityUsed = QuantityUsed
            Me.Owner = Parent
            Me.Show()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Form load
    ''' </summary>
    Private Sub frmPackagingWaste_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' PackagingProduct must already be set, so open the form through the overloads that
            ' take it. The designer title holds the {0} placeholder filled here.
            Me.lblTitle.Text = String.Format(Me.lblTitle.Text, Me.PackagingProduct.Name)
            Dim DefaultValue As Integer = 0
            'Now we need to set a default value, if one is set in settings (DefaultPackagingWasteDeduction) or is specific to the product being used
            Dim DefaultPercentage As Integer = CType(Settings.Setting("DefaultPackagingWasteDeduction", False), Integer)
            ' The product's own percentage wins over the global setting. If neither is above zero,
            ' the form cancels itself during load, so a caller using ShowDialog gets Cancel at
            ' once and no waste is recorded.
            If DefaultPercentage > 0 OrElse Me.PackagingProduct.DefaultWastePercentage > 0 Then
                'The percentage amount will be the setting, but the product value may override this
                If Me.PackagingProduct.DefaultWastePercentage > 0 Then
                    ' The product takes a Decimal and a fraction, and the result is rounded into
                    ' an Integer. For example, 130 used at 3% gives 3.9, which becomes 4.
                    DefaultValue = Me.QuantityUsed * (Me.PackagingProduct.DefaultWastePercentage / 100)
                Else
                    DefaultValue = Me.QuantityUsed * (DefaultPercentage / 100)
                End If
                'Set the value on the control
                Me.txtValue.Text = DefaultValue.ToString
            Else
                'Neither, so there is no default wastage rule
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Allow the user to enter a value on the numeric pad
    ''' </summary>
    Private Sub txtValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValue.Click
        Try
            'Get a value from the numeric pad
            Using NumPad As New kbdNumberPad
            ' Cancelling the pad leaves the current text, including the proposed default,
            ' unchanged.
            If NumPad.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                'Assign the value to the textbox
                Me.txtValue.Text = NumPad.Value.ToString
            End If
            End Using
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmPackagingWaste.txtValue_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(Me.User, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Show the keyboard to let the user enter a comment
    ''' </summary>
    Private Sub txtComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComments.Click
        Try
            Using frmKeyboard As New kbdAlphaNumeric
            If frmKeyboard.ShowDialog("", False) = System.Windows.Forms.DialogResult.OK Then
                Me.txtComments.Text = frmKeyboard.Value
            End If
            End Using
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmPackagingWaste.txtComments_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(Me.User, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Save and exit the form
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            'Validate the value entered. In this case it must be numeric and if value is greater than nothing, comment is required
            Dim WastedAmount As Integer = 0
            ' Integer.TryParse rejects empty text and decimals such as "2.5", so only whole
            ' numbers pass.
            If Integer.TryParse(Me.txtValue.Text, WastedAmount) = False Then
                Throw New Exception(My.Resources.Strings.PackagingWasteValueNonNumeric)
            End If
            'If we have wasted quantity then comment is required
            If WastedAmount > 0 AndAlso Me.txtComments.Text.Trim = String.Empty Then
                Throw New Exception(My.Resources.Strings.PackagingWasteCommentRequired)
            End If
            'We can save these values on the form and close
            Me.Comment = Me.txtComments.Text
            Me.Value = WastedAmount
            'Also set the form result so the calling function can determine success status
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ' On a validation failure DialogResult is left unchanged, so the form stays open for
            ' correction.
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmPackagingWaste.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(Me.User, ex)
        End Try
    End Sub

End Class
