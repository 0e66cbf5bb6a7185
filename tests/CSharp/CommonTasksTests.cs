/*
 * Checks two shared helpers against real output. The Excel export writes a DataTable to a
 * temporary workbook, and ClosedXML reads it back to compare the cells. The compression helper
 * takes bytes that repeat a lot and must return something shorter that decompresses to the same
 * bytes.
 */
using System.Data;
using System.IO;
using System.Text;
using ClosedXML.Excel;
using Xunit;

namespace Tests.CSharp
{
    public class CommonTasksTests
    {
        [Fact]
        public void ExportToExcel_WritesEachTableToItsSheet()
        {
            var Table = new DataTable();
            Table.Columns.Add("Name", typeof(string));
            Table.Columns.Add("Quantity", typeof(int));
            Table.Rows.Add("Strawberries", 12);
            // The GUID file name keeps runs apart, and the file is deleted only after the workbook
            // below is disposed.
            string Path = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.Guid.NewGuid() + ".xlsx");
            var Export = new Common_Tasks.ExportToExcel(Path);
            Export.DataTables.Add("Stock", Table);

            Export.Export();

            using (var Book = new XLWorkbook(Path))
            {
                var Sheet = Book.Worksheet("Stock");
                // The column names go in row 1 and the data rows start at row 2.
                Assert.Equal("Name", Sheet.Cell(1, 1).GetString());
                Assert.Equal("Strawberries", Sheet.Cell(2, 1).GetString());
                Assert.Equal(12, Sheet.Cell(2, 2).GetValue<int>());
            }
            File.Delete(Path);
        }

        [Fact]
        public void Compression_RoundTripsTheBytes()
        {
            // Gives 1006 UTF-8 bytes, mostly one repeated byte, so the output is expected to
            // shrink.
            byte[] Source = Encoding.UTF8.GetBytes(new string('a', 1000) + "pallet");

            byte[] Compressed = Common_Tasks.Compression.Compress(Source);

            Assert.True(Compressed.Length < Source.Length);
            Assert.Equal(Source, Common_Tasks.Compression.Decompress(Compressed));
        }
    }
}
