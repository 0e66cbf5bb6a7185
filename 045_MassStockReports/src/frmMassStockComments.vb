Imports Common_Tasks.DataGridView
Imports DalviTra

''' <summary>
''' Lists the comments entered with the mass stock counts, opened from frmMassStock's View Comments:
''' with live data the comments of the counts not yet committed, else those of the counts entered on
''' the chosen date, as the report itself takes them.
''' </summary>
Public Class frmMassStockComments
#Region " Declarations "
    Protected CurrentUser As DalviTra.User
    Protected LiveData As Boolean
    Protected CountDate As Date

#End Region

#Region "Display"

    ''' <summary>
    ''' Use this overload to open the form. The date is used only when LiveData_ is False.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal CurrentUser_ As User, ByVal LiveData_ As Boolean, ByVal CountDate_ As Date) As DialogResult
        Me.CurrentUser = CurrentUser_
        Me.LiveData = LiveData_
        Me.CountDate = CountDate_

        Return MyBase.ShowDialog()
    End Function
#End Region

#Region "Load Form"

    Private Sub frmMassStockComments_Load(ByVal sender As System.Object,
                                          ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim dtComments As DataTable

            If LiveData Then
                lblCounts.Text = My.Resources.Strings.Comments_Live
                dtComments = Mass_Stock_Count.List(Comments:=True, Commited:=False)
            Else
                lblCounts.Text = String.Format(My.Resources.Strings.Comments_Date, CountDate)
                dtComments = Mass_Stock_Count.List(DateFrom:=CountDate.Date, DateToo:=CountDate.Date, Comments:=True)
            End If

            dgvComments.DataSource = New DataView(dtComments)

            dgvComments.Columns("ID").Visible = False
            dgvComments.Columns("Comments").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' The handler comes from the imported Common_Tasks.DataGridView module.
            AddHandler dgvComments.KeyUp, AddressOf DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "MassStockReports.frmMassStockComments.frmMassStockComments_Load"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

End Class
