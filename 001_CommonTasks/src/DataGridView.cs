/*
 * Grid helpers for WinForms. Format tidies how columns are shown, while the Alt+E key handler and
 * ExportToExcel write a grid's bound data to an .xlsx file. Export runs from DataGrid_KeyUp to
 * ExportToExcel to ExportDataTable, which hands one DataTable to the workbook writer class. Only a
 * DataTable or DataView data source produces a file.
 */
using System;
using System.Data;
using System.Windows.Forms;

namespace Common_Tasks
{
    public class DataGridView
    {
        public static System.Windows.Forms.DataGridView Format(System.Windows.Forms.DataGridView Value)
        {
            try
            {
                // Columns of decimal, int, long and float are right-aligned, and Guid columns and
                // any column named exactly ID are hidden.
                foreach (DataGridViewColumn GridViewCol in Value.Columns)
                {
                    if (GridViewCol.ValueType == typeof(decimal))
                    {
                        GridViewCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
                    }
                    if (GridViewCol.ValueType == typeof(int))
                    {
                        GridViewCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
                    }
                    if (GridViewCol.ValueType == typeof(long))
                    {
                        GridViewCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
                    }
                    if (GridViewCol.ValueType == typeof(float))
                    {
                        GridViewCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
                    }
                    if (GridViewCol.ValueType == typeof(Guid))
                    {
                        GridViewCol.Visible = false;
                    }
                    if (GridViewCol.Name == "ID")
                    {
                        GridViewCol.Visible = false;
                    }
                }

                // The Fill spacer takes up leftover width so the real columns keep their sizes,
                // and the Contains check stops repeated calls from adding a second spacer.
                if (!Value.Columns.Contains("Spacer"))
                {
                    Value.Columns.Add("Spacer", string.Empty);
                    Value.Columns["Spacer"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                }
            }
            catch (Exception ex)
            {
                // Any failure is swallowed and the grid is returned as far as it got formatted.
                string strErr = ex.Message;
            }

            return Value;
        }

        public static void ExportToExcel(System.Windows.Forms.DataGridView Grid, string ExportLocation)
        {
            try
            {
                // An unbound grid exports nothing.
                if (Grid.DataSource == null)
                {
                    return;
                }

                if (Grid.DataSource.GetType() == typeof(DataView))
                {
                    // The view's underlying dv.Table is exported in full, so the view's RowFilter
                    // and Sort do not show in the file.
                    DataView dv = (DataView)Grid.DataSource;

                    if (dv.Table != null)
                    {
                        ExportDataTable(dv.Table, ExportLocation);
                    }
                }

                if (Grid.DataSource.GetType() == typeof(DataTable))
                {
                    ExportDataTable((DataTable)Grid.DataSource, ExportLocation);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "Common_Tasks.DataGridView.ExportToExcel"), ex);
            }
        }

        private static void ExportDataTable(DataTable Table, string ExportLocation)
        {
            try
            {
                // A null name becomes empty, which Export then turns into a generated "Sheet 1"
                // name.
                if (Table.TableName == null) { Table.TableName = string.Empty; }

                var export = new ExportToExcel(ExportLocation);
                export.DataTables.Add(Table.TableName, Table);
                export.Export();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "Common_Tasks.DataGridView.ExportDataTable"), ex);
            }
        }

        public static void DataGrid_KeyUp(object sender, KeyEventArgs e)
        {
            try
            {
                // Reacts only to Alt+E on a sender whose runtime type is exactly DataGridView, so
                // subclasses are ignored.
                if (e.Modifiers == Keys.Alt && e.KeyCode == Keys.E && sender != null && sender.GetType() == typeof(System.Windows.Forms.DataGridView))
                {
                    System.Windows.Forms.DataGridView Grid = (System.Windows.Forms.DataGridView)sender;

                    SaveFileDialog SFD = new SaveFileDialog();
                    SFD.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop);
                    SFD.Filter = "xlsx|xlsx";
                    string strDate = DateTime.Now.ToString("yyyy_MM_dd HH_mm");
                    // The suggested name joins the grid's Name with the current time as
                    // year_month_day hour_minute, and the dialog opens on the desktop.
                    SFD.FileName = string.Format("{0} - {1}.xlsx", Grid.Name, strDate);

                    // Any export error, including an unwritable path, ends silently in the empty
                    // catch below, so the user sees no message.
                    if (SFD.ShowDialog() == DialogResult.OK && SFD.FileName != string.Empty)
                    {
                        ExportToExcel(Grid, SFD.FileName);
                    }
                }
            }
            catch (Exception) { }
        }
    }
}
