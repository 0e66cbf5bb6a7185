Imports DalviTra

Public Class frmPallet_Time_Machine

    Protected Pallet As Pallet
    Protected Pallet_Time_Machine As Pallet_Time_Machine
    Protected CurrentUser As User

    Public Sub New()

        InitializeComponent()

        AddHandler Me.Load, AddressOf frmPallet_Time_Machine_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click

    End Sub

    Public Overloads Function ShowDialog(Pallet_ As Pallet, CurrentUser_ As User) As DialogResult

        ' Set before showing, because Load fires inside ShowDialog.
        Me.Pallet = Pallet_
        Me.CurrentUser = CurrentUser_

        Return MyBase.ShowDialog()

    End Function

    Private Sub frmPallet_Time_Machine_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes on close, so each use needs a new instance.
        MyBase.Dispose()
    End Sub

End Class
