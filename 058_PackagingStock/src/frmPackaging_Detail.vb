Imports System.Data.SqlClient
Imports DalviTra
Imports DalviTra.Classes
Imports PritaRia
Imports PritaRia.Classes
Imports Reports
Imports Common_Tasks

Partial Public Class frmPackaging_Detail
    Protected CurrentUser As DalviTra.User
    Protected StockItem As DalviTra.Packaging_Stock

    Public Sub New()
        InitializeComponent()
        ' These are wired here and not by Handles, so adding Handles clauses would run them twice.
        AddHandler Load, AddressOf frmPackaging_Detail_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler ddlProduct.SelectedValueChanged, AddressOf ddlProduct_SelectedValueChanged
    End Sub

    ''' <summary>
    ''' Set before the base call so the Load handler sees them. Nothing here means a new stock item.
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User, Optional StockItem_ As DalviTra.Packaging_Stock = Nothing) As DialogResult
        CurrentUser = User
        StockItem = StockItem_
        Return MyBase.ShowDialog()
    End Function
    Public Overloads Sub Show(User As DalviTra.User, Optional StockItem_ As DalviTra.Packaging_Stock = Nothing)
        CurrentUser = User
        StockItem = StockItem_
        MyBase.Show()
    End Sub
    Protected Property PackagingValidToDateUsed As Boolean = True

    ''' <summary>
    ''' Hides Form.Validate and only sets the indicators. It returns False only when Valid From is
    ''' after Valid To. Equal dates and a blank batch number show orange but still pass.
    ''' </summary>
    Protected Overloads Function Validate() As Boolean
        Dim Result As Boolean = True
        Try
            MyBase.Validate()

            If dtpValidFrom.Value.Date > dtpValidTo.Value.Date Then
                imgValidFrom_Left.Image = My.Resources.RedLight_Left
                imgValidFrom_Right.Image = My.Resources.RedLight_Right
                imgValidTo_Left.Image = My.Resources.RedLight_Left
                imgValidTo_Right.Image = My.Resources.RedLight_Right
                Result = False
            ElseIf dtpValidFrom.Value.Date = dtpValidTo.Value.Date Then
                imgValidFrom_Left.Image = My.Resources.OrangeLight_Left
                imgValidFrom_Right.Image = My.Resources.OrangeLight_Right
                imgValidTo_Left.Image = My.Resources.OrangeLight_Left
                imgValidTo_Right.Image = My.Resources.OrangeLight_Right
            Else
                imgValidFrom_Left.Image = My.Resources.GreenLight_Left
                imgValidFrom_Right.Image = My.Resources.GreenLight_Right
                imgValidTo_Left.Image = My.Resources.GreenLight_Left
                imgValidTo_Right.Image = My.Resources.GreenLight_Right
            End If

            If txtManufacturerBatch.Text.Trim.Length = 0 Then
                imgManufacturerBatch_Left.Image = My.Resources.OrangeLight_Left
                imgManufacturerBatch_Right.Image = My.Resources.OrangeLight_Right
            Else
                imgManufacturerBatch_Left.Image = My.Resources.GreenLight_Left
                imgManufacturerBatch_Right.Image = My.Resources.GreenLight_Right
            End If

            ' Nothing here turns Save back on, so it stays disabled once the product is found
            ' disabled.
            If StockItem IsNot Nothing AndAlso Not (New DalviTra.Product_Packaging(StockItem.Product)).Enabled Then
                cmdSave.Enabled = False
            End If

        Catch ex As Exception
            ' The suffix tells the caller's message box and log where the error came from.
            Throw New Exception($"{ex.Message} | ValidateIcons")
        End Try
        Return Result
    End Function

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Handles the batch text and both date pickers so the indicators follow every edit.
    ''' </summary>
    Private Sub txtManufacturerBatch_TextChanged(sender As Object, e As EventArgs) Handles txtManufacturerBatch.TextChanged, dtpValidTo.ValueChanged, dtpValidFrom.ValueChanged
        Try
            Validate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Packaging_Stock.frmPackaging_Detail.txtManufacturerBatch_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmPackaging_Detail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub btnTransactions_Click(sender As Object, e As EventArgs) Handles btnTransactions.Click
        Try
            Cursor = Cursors.WaitCursor

            Dim TransactionLog As New frmTransactionLog
            TransactionLog.ShowDialog(CurrentUser, StockItem)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Packaging_Stock.frmPackaging_Detail.btnTransactions_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs in Finally so the cursor comes back even when the log window fails.
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub chkIncreaseQuantity_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncreaseQuantity.CheckedChanged
        Try
            If chkIncreaseQuantity.Checked Then
                ' Maximum is set before Value so the stock quantity always fits the new range.
                numQuantity.Maximum = Integer.MaxValue
                numQuantity.Minimum = 1
                numQuantity.Value = StockItem.Quantity
            ElseIf Not chkIncreaseQuantity.Checked Then
                ' Lowering Maximum below the current value clamps it, so unchecked the quantity
                ' can only go down from the stock quantity.
                numQuantity.Maximum = StockItem.Quantity
                numQuantity.Value = StockItem.Quantity
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Packaging_Stock.frmPackaging_Detail.chkIncreaseQuantity_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub numQuantity_ValueChanged(sender As Object, e As EventArgs) Handles numQuantity.ValueChanged
        Try
            ''Do not force it to change when we are still looking at what is already in stock.
            If StockItem Is Nothing Then
                ' A new item's total price follows quantity times the standard unit price, for
                ' example 250 x 0.12 = 30.00. An existing item keeps its stored price.
                numPrice.Value = numQuantity.Value * CDec(lblStandardUnitPrice.Text)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Packaging_Stock.frmPackaging_Detail.numQuantity_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkValid_CheckedChanged(sender As Object, e As EventArgs) Handles chkValid.CheckedChanged
        Try
            If Not chkValid.Checked Then
                dtpValidFrom.Enabled = False
                dtpValidTo.Enabled = False
                ' An invalidated item whose range starts today ends today, which shows orange but
                ' still validates. Otherwise it ends yesterday so it is no longer current.
                If dtpValidFrom.Value = Now.Date Then
                    dtpValidTo.Value = Now.Date
                Else
                    dtpValidTo.Value = Now.Date.AddDays(-1)
                End If

            Else
                chkValid.Checked = True
                dtpValidFrom.Enabled = True
                dtpValidTo.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Packaging_Stock.frmPackaging_Detail.chkValid_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
