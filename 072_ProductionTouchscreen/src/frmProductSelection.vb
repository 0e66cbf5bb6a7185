Imports DalviTra

Public Class frmProductSelection

    Protected Property dvOrders As DataView
    Protected TransformFromProduct As Product
    Protected SelectedProduct As Product
    Protected CurrentUser As User
    Protected ProductGroup As Nullable(Of Guid)

    ''' <summary>
    ''' Shows the selcetion screen for products as the user moves througt the production process
    ''' </summary>
    ''' <param name="TransformFrom">If provided then a product conversion is taking place and will transform from the passed product</param>
    ''' <param name="CurrentUser_">Current user</param>
    ''' <param name="ProductGroup_"></param>
    ''' <returns>The selected product, Nothing if no product selected</returns>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog(ByVal CurrentUser_ As User, Optional ByVal ProductGroup_ As Nullable(Of Guid) = Nothing, Optional ByVal TransformFrom As Product = Nothing) As Product
        Try
            CurrentUser = CurrentUser_
            TransformFromProduct = TransformFrom
            ProductGroup = ProductGroup_
            ' This blocks until the form closes. SelectedProduct is set only by lblSelect_Click.
            Me.ShowDialog()

            If Me.SelectedProduct IsNot Nothing Then
                Return Me.SelectedProduct
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "(Production_Touchscreen.frmProductSelection.ShowDialog)")
        End Try
    End Function

    ''' <summary>
    ''' Show the form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmProductSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If TransformFromProduct Is Nothing Then
                ' The bound column names differ by mode. Product lists expose "Name" and "ID", and
                ' transform lists expose "New Product" and "Secondary ID". The Tag column must
                ' hold a Guid, because lblSelect_Click parses it.
                Me.lblProductDesc.DataBindings.Add("Text", String.Empty, "Name")
                Me.lblSelect.DataBindings.Add("Tag", String.Empty, "ID")
            Else
                Me.lblProductDesc.DataBindings.Add("Text", String.Empty, "New Product")
                Me.lblSelect.DataBindings.Add("Tag", String.Empty, "Secondary ID")
            End If

            ' Create a data view of orders
            Me.dvOrders = New DataView
            Me.drProducts.DataSource = Me.dvOrders
            Me.drProducts.AutoScroll = False

            ' load data
            LoadData()
            AutoResizeForm()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Error on load", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Load list of products into screen
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub LoadData()
        Try
            Dim dt As DataTable = Nothing

            ' Load data grid with products list. If a transform from product given, only show those that that product can be transformed into
            If TransformFromProduct IsNot Nothing Then
                dt = Product_Transform.List(TransformFromProduct)

            ElseIf ProductGroup.HasValue Then
                ' With no transform product and no group, dt stays Nothing and the list shows no
                ' items.
                dt = Product.List(True, ProductGroup.Value, True, Nothing, True, Nothing, False, Nothing)
            End If

            Me.drProducts.DataSource = dt
            Me.AutoResizeForm()

        Catch ex As Exception
            Throw New Exception(ex.Message & " (" & "LoadData" & ")")
        End Try
    End Sub

    ''' <summary>
    ''' Resizes to the top and height
    ''' </summary>
    ''' <remarks>
    ''' This is called after the height has been increased/decreased because windows
    ''' resizes a form that is off the top of the screen on increasing the height over
    ''' the whole screen.
    ''' </remarks>
    Protected Sub AutoResizeForm()
        Try
            ' resize form to fit screen
            If Me.Height > My.Computer.Screen.Bounds.Bottom Then
                ' This shrinks the form to end 50 px above the screen bottom. For example, a
                ' screen bottom of 600 gives a height of 550.
                Me.Height = My.Computer.Screen.Bounds.Bottom - 50
            End If

            ' Resize the data repeater to fit form
            Me.drProducts.Height = (Me.Height) - (Me.drProducts.Top + (Me.Height - Me.cmdScrollUp.Top)) - 20
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "(Production_Touchscreen.frmProductSelection.AutoResizeForm)")

        End Try
    End Sub

    ''' <summary>
    ''' When the select button is clicked
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lblSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSelect.Click
        Try
            ' The sender is the select label of the clicked row, so its Tag is that row's bound
            ' ID. A Tag that is not a Guid throws, and the error is shown while the dialog stays
            ' open.
            SelectedProduct = New Product(New Guid(CType(sender, Label).Tag.ToString))
            Me.Close()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmProductSelection.lblSelect_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' SelectedProduct stays Nothing here, so ShowDialog returns Nothing.
        Me.Dispose()
    End Sub

    Private Sub cmdScrollDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdScrollDown.Click
        Try
            ' Scrolls only when another item follows the first displayed one, so the last item
            ' stays reachable.
            If Me.drProducts.FirstDisplayedItemIndex >= 0 And _
                Me.drProducts.ItemCount > Me.drProducts.FirstDisplayedItemIndex + 1 Then

                Me.drProducts.ScrollItemIntoView(Me.drProducts.FirstDisplayedItemIndex + 1, True)
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmProductSelection.cmdScrollDown_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdScrollUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdScrollUp.Click
        Try
            ' Index 0 is the top item, so nothing scrolls above it.
            If Me.drProducts.FirstDisplayedItemIndex > 0 Then
                Me.drProducts.ScrollItemIntoView(Me.drProducts.FirstDisplayedItemIndex - 1, True)
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmProductSelection.cmdScrollDown_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
