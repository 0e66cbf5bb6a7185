// Stands in for the Crystal Reports engine's renderer: a report is laid out as plain text lines (template,
// database, parameters, text objects, data source rows), written as a PDF 1.4 file with Helvetica
// text pages or printed on the machine's default printer.
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Text;
using CrystalDecisions.CrystalReports.Engine;
using CrystalDecisions.Shared;

namespace CrystalDecisions
{
    internal static class Render
    {
        const int LinesPerPage = 60;

        static string Text(object v) => v == null || v is DBNull ? "" : Convert.ToString(v);

        /// <summary>
        /// The real engine lays out the report's designed sections, fields and formatting; here a
        /// report becomes plain lines, with text objects giving only their own text and table rows
        /// shown unformatted, with no formulas, grouping or sorting.
        /// </summary>
        static List<List<string>> Pages(ReportDocument report)
        {
            var lines = new List<string> { "Report: " + report.TemplateName };
            foreach (ConnectionInfo c in report.DataSourceConnections.OfType<ConnectionInfo>())
                lines.Add(string.Format("Database: {0} / {1}", c.ServerName, c.DatabaseName));
            foreach (ParameterField p in report.DataDefinition.ParameterFields)
                lines.Add(p.Name + " = " + Text(p.Value));
            foreach (TextObject t in report.ReportDefinition.ReportObjects.OfType<TextObject>())
                lines.Add(t.Name + ": " + t.Text);
            foreach (Table table in report.Database.Tables.Where(t => t.Data != null))
            {
                DataTable data = table.Data;
                lines.Add("");
                lines.Add(string.Format("{0} ({1} rows)", table.Name, data.Rows.Count));
                lines.Add(string.Join(" | ", data.Columns.Cast<DataColumn>().Select(c => c.ColumnName)));
                foreach (DataRow row in data.Rows) lines.Add(string.Join(" | ", row.ItemArray.Select(Text)));
            }
            var pages = new List<List<string>>();
            // Pages break every 60 lines whatever the content, not at the report's own section
            // breaks, so the page numbers that Print takes count these text pages.
            for (int i = 0; i < lines.Count; i += LinesPerPage) pages.Add(lines.Skip(i).Take(LinesPerPage).ToList());
            return pages;
        }

        static string Escape(string s) => s.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)");

        internal static byte[] Pdf(ReportDocument report)
        {
            var pages = Pages(report);
            var objects = new List<string> { "<< /Type /Catalog /Pages 2 0 R >>", null, "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>" };
            var kids = new List<string>();
            foreach (var page in pages)
            {
                var content = new StringBuilder("BT /F1 10 Tf 12 TL 40 800 Td\n");
                foreach (string line in page) content.Append('(').Append(Escape(line)).Append(") Tj T*\n");
                content.Append("ET");
                objects.Add(string.Format("<< /Length {0} >>\nstream\n{1}\nendstream", content.Length, content));
                objects.Add(string.Format("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents {0} 0 R >>", objects.Count));
                kids.Add(objects.Count + " 0 R");
            }
            objects[1] = string.Format("<< /Type /Pages /Kids [{0}] /Count {1} >>", string.Join(" ", kids), kids.Count);

            var pdf = new StringBuilder("%PDF-1.4\n");
            var offsets = new List<int>();
            for (int i = 0; i < objects.Count; i++)
            {
                offsets.Add(pdf.Length);
                pdf.AppendFormat("{0} 0 obj\n{1}\nendobj\n", i + 1, objects[i]);
            }
            int xref = pdf.Length;
            pdf.AppendFormat("xref\n0 {0}\n0000000000 65535 f \n", objects.Count + 1);
            foreach (int offset in offsets) pdf.AppendFormat("{0:D10} 00000 n \n", offset);
            pdf.AppendFormat("trailer\n<< /Size {0} /Root 1 0 R >>\nstartxref\n{1}\n%%EOF\n", objects.Count + 1, xref);
            // One byte a character (Windows-1252, as the font's encoding says), so the offsets hold.
            return Encoding.GetEncoding(1252).GetBytes(pdf.ToString());
        }

        // Start and end page 0 print every page, as the engine does.
        internal static void Print(ReportDocument report, int copies, bool collated, int startPage, int endPage)
        {
            var pages = Pages(report);
            if (startPage > 0) pages = pages.Skip(startPage - 1).Take(endPage >= startPage ? endPage - startPage + 1 : pages.Count).ToList();
            using (var doc = new PrintDocument { DocumentName = report.TemplateName })
            using (var font = new Font(FontFamily.GenericSansSerif, 10))
            {
                if (!doc.PrinterSettings.IsValid) throw new InvalidPrinterException(doc.PrinterSettings);
                doc.PrinterSettings.Copies = (short)copies;
                doc.PrinterSettings.Collate = collated;
                int next = 0;
                doc.PrintPage += (s, e) =>
                {
                    float y = e.MarginBounds.Top;
                    foreach (string line in pages[next]) { e.Graphics.DrawString(line, font, Brushes.Black, e.MarginBounds.Left, y); y += font.GetHeight(e.Graphics); }
                    e.HasMorePages = ++next < pages.Count;
                };
                doc.Print();
            }
        }
    }
}
