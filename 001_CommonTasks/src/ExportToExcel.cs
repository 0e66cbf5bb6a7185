/*
 * Writes one or more DataTables to an .xlsx workbook with ClosedXML, one worksheet per dictionary
 * entry, and returns the saved file's path. Callers fill DataTables, keyed by sheet name, and then
 * call Export. The constructor chosen sets the destination and whether the saved file is marked
 * read-only. Each table becomes a bold header row plus one row per DataRow, skipping Bitmap
 * columns and, unless asked for, Guid columns.
 */
using ClosedXML.Excel;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.IO;

namespace Common_Tasks
{
    public class ExportToExcel
    {
        public string ExportFileLocation;

        /// <summary>
        /// Keys become sheet names and must not be null; an empty key gets a generated name.
        /// </summary>
        public Dictionary<string, DataTable> DataTables = new Dictionary<string, DataTable>();
        protected bool ReadOnly;

        public ExportToExcel(string ExportFilePath)
        {
            ExportFileLocation = ExportFilePath;
            ReadOnly = false;
        }

        public ExportToExcel()
        {
            // With no path given, the file goes to the temp folder under a name built from the
            // current file time and is marked read-only after saving.
            ExportFileLocation = string.Format("{0}tmp{1}.xlsx", Path.GetTempPath().ToString(), DateTime.Now.ToFileTime());
            ReadOnly = true;
        }

        public string Export(bool ExportGuids = false, string CustomDateFormat = null)
        {
            XLWorkbook wb = null;
            try
            {
                wb = new XLWorkbook();
                int Sheet = 1;
                foreach (KeyValuePair<string, DataTable> kvp in DataTables)
                {
                    string SheetName = kvp.Key;
                    // Only empty names use the counter, so two unnamed tables become Sheet 1 and
                    // Sheet 2 whatever named tables lie between them.
                    if (SheetName.Length == 0)
                    {
                        SheetName = string.Format("Sheet {0}", Sheet);
                        Sheet++;
                    }
                    // Excel allows at most 31 characters in a sheet name. A 35-character name is
                    // cut to 30 and gets a "~", giving 31.
                    if (SheetName.Length > 30)
                    {
                        while(SheetName.Length > 30)
                        {
                            SheetName = SheetName.Remove(SheetName.Length - 1, 1);
                        }
                        SheetName += "~";
                    }

                    ExportDataTableToExcel(wb.Worksheets.Add(SheetName), kvp.Value, ExportGuids, CustomDateFormat);
                }

                wb.SaveAs(ExportFileLocation);

                FileInfo info = new FileInfo(ExportFileLocation);
                // This is set after SaveAs because FileInfo can only change the attributes of a
                // file that already exists.
                info.IsReadOnly = ReadOnly;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "ExportToExcel.Export"), ex);
            }

            return ExportFileLocation;
        }

        protected void ExportDataTableToExcel(IXLWorksheet xlSheet, DataTable DataSource, bool ExportGuids, string CustomDateFormat = null)
        {
            try
            {
                int rwCount = 1;
                int colCount = 1;
                //Header
                foreach (DataColumn col in DataSource.Columns)
                {
                    if (col.DataType != typeof(Bitmap))
                    {
                        // && binds tighter than ||, so a column is kept when it is not a Guid or
                        // when ExportGuids is true. The content loop repeats this same test so
                        // values line up under their headers.
                        if (col.DataType != typeof(Guid) || col.DataType == typeof(Guid) && ExportGuids)
                        {
                            xlSheet.Cell(rwCount, colCount).Value = col.Caption;
                            xlSheet.Cell(rwCount, colCount).Style.Font.Bold = true;
                            xlSheet.Column(colCount).AdjustToContents();
                            colCount++;
                        }
                    }
                }

                colCount = 1;
                rwCount++;

                //Content
                foreach (DataRow dr in DataSource.Rows)
                {
                    foreach (DataColumn col in DataSource.Columns)
                    {
                        if (col.DataType != typeof(Bitmap))
                        {
                            if (col.DataType != typeof(Guid) || col.DataType == typeof(Guid) && ExportGuids)
                            {
                                xlSheet.Cell(rwCount, colCount).Value = dr[col];
                                // A date format is applied only to DateTime columns, and only when
                                // a non-empty format was given.
                                if(CustomDateFormat != null && CustomDateFormat != string.Empty && 
                                    col.DataType == typeof(DateTime))
                                {
                                    xlSheet.Cell(rwCount, colCount).Style.DateFormat.Format = CustomDateFormat;
                                }

                                // Column widths are refitted only while writing sheet rows 2 to
                                // 39, so the widths reflect the header and the first 38 data rows
                                // only.
                                if (rwCount < 40)
                                {
                                    xlSheet.Column(colCount).AdjustToContents();
                                }
                                colCount++;
                            }
                        }
                    }
                    rwCount++;
                    colCount = 1;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "ExportToExcel.ExportDataTableToExcel"), ex);
            }
        }
    }
}
