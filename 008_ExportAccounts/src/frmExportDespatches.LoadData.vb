Partial Public Class frmExportDespatches

    ''' <summary>
    ''' Lists the despatches required between the two dates with an Export tick (unticked) and a
    ''' Spacer column, shows those the Show Exported box asks for, and formats the grid again once
    ''' the form has loaded.
    ''' </summary>
    Protected Sub LoadData()
        Dim Despatches As DataTable = DalviTra.Despatch_Export.List(dtpFromRequiredDate.Value, dtpToRequiredDate.Value)
        Despatches.Columns.Add("Export", GetType(Boolean)).SetOrdinal(1)
        Despatches.Columns.Add("Spacer")
        For Each Row As DataRow In Despatches.Rows
            Row("Export") = False
        Next
        ' Only the ticks made from here on are changes, which the export picks up.
        Despatches.AcceptChanges()

        dvDespatches = New DataView(Despatches)
        dvDespatches.RowFilter = String.Format("Exported={0}", chkShowExported.Checked)
        dgDespatches.DataSource = dvDespatches
        AddFormatColumns()
        Allignments()
    End Sub

End Class
