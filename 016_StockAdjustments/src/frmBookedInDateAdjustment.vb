Imports DalviTra

Public Class frmBookedInDateAdjustment

    Public Sub New()

        InitializeComponent()

        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler cmdPalletSearch.Click, AddressOf cmdPalletSearch_Click

    End Sub

#Region "Properties"

    Private Property CurrentUser As User

    Private Property Pallet As Pallet

#End Region

#Region "Public Methods"
    Public Overloads Function ShowDialog(_CurrentUser As User) As DialogResult

        ' Set before the form opens; calling the parameterless ShowDialog or Show leaves
        ' CurrentUser as Nothing.
        Me.CurrentUser = _CurrentUser

        Return MyBase.ShowDialog()

    End Function
    Public Overloads Sub Show(_CurrentUser As User)

        Me.CurrentUser = _CurrentUser

        MyBase.Show()

    End Sub
#End Region

End Class
