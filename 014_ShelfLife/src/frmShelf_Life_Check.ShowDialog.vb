' Adds ShowDialog overloads to the shelf-life check form that record the current user and the
' pallet, production order or existing check to work on, then show the form modally. Overloads
' taking an owner copy its border style and window state so the dialog matches it. Overloads that
' load records from a check catch any failure, show and log it, and return Abort without opening
' the form. Closing the form disposes it.
Imports Common_Tasks
Imports DalviTra
Imports Reports
Partial Public Class frmShelf_Life_Check
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets only the user, with no owner, so the form keeps its own border style and window state.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User) As DialogResult
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function
    Public Overloads Function ShowDialog(ByVal Owner As Form, ByVal User_ As DalviTra.User, ByVal Pallet As DalviTra.Pallet) As DialogResult
        objPallet = Pallet

        Me.Owner = Owner
        ' Owner must not be Nothing, since it is read straight after being assigned.
        Me.FormBorderStyle = Me.Owner.FormBorderStyle
        Me.WindowState = Me.Owner.WindowState

        CurrentUser = User_

        Return MyBase.ShowDialog()
    End Function

    Public Overloads Function ShowDialog(ByVal Owner As Form, ByVal User As DalviTra.User, ByVal ProductionOrder As DalviTra.Production_Order) As DialogResult
        Me.Owner = Owner
        Me.FormBorderStyle = Me.Owner.FormBorderStyle
        Me.WindowState = Me.Owner.WindowState
        CurrentUser = User
        Me.ProductionOrder = ProductionOrder
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Function ShowDialog(ByVal Owner As Form, ByVal User_ As DalviTra.User, ByVal UID As Guid) As DialogResult
        Try
            ' The linked pallet or production order is loaded before anything else is set, so a
            ' failed load leaves the form unshown. A Guid.Empty pallet key means the check belongs
            ' to a production order.
            objShelf_Life = New DalviTra.Shelf_Life(UID)
            If objShelf_Life.Pallet <> Guid.Empty Then
                objPallet = New DalviTra.Pallet(objShelf_Life.Pallet)
            Else
                ProductionOrder = New DalviTra.Production_Order(objShelf_Life.ProductionOrder)
            End If
            CurrentUser = User_
            Me.Owner = Owner
            Me.FormBorderStyle = Me.Owner.FormBorderStyle
            Me.WindowState = Me.Owner.WindowState
            Return MyBase.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' CurrentUser may still hold an earlier user here, because the new one is assigned
            ' only after the loads succeed.
            DalviTra.Log.Exception(CurrentUser, ex)
            Return DialogResult.Abort
        End Try
    End Function
    ''' <summary>
    ''' The pallet is loaded from the check's Pallet key, or the production order when that key is
    ''' empty, as in the Guid overload.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As Form, ByVal User_ As DalviTra.User, ByVal ShelfLifeCheck As DalviTra.Shelf_Life) As DialogResult
        Try
            ' The caller's check object is kept rather than reloaded by key.
            objShelf_Life = ShelfLifeCheck
            If objShelf_Life.Pallet <> Guid.Empty Then
                objPallet = New DalviTra.Pallet(objShelf_Life.Pallet)
            Else
                ProductionOrder = New DalviTra.Production_Order(objShelf_Life.ProductionOrder)
            End If
            CurrentUser = User_
            Me.Owner = Owner
            Me.FormBorderStyle = Me.Owner.FormBorderStyle
            Me.WindowState = Me.Owner.WindowState
            Return MyBase.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
            Return DialogResult.Abort
        End Try
    End Function


    Private Sub frmShelf_Life_Check_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means this instance cannot be shown again, so each use needs a new
        ' form.
        MyBase.Dispose()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
