// Stand-in for Microsoft.Reporting.WinForms (the ReportViewer control): only the members the
// product manager calls. The viewer shows the rows of its data sources in a grid; Render writes the
// data it is given, as an Excel 2003 XML workbook for "Excel", else as tab-separated text.
using System;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Security;
using System.Text;
using System.Windows.Forms;

namespace Microsoft.Reporting.WinForms
{
    public class ReportViewer : UserControl
    {
        readonly DataGridView grid = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false };

        public ReportViewer()
        {
            LocalReport = new LocalReport();
            Controls.Add(grid);
        }

        public LocalReport LocalReport { get; private set; }

        /// <summary>
        /// Only the first data source is shown, as a plain grid. The real control renders the
        /// report layout named by ReportEmbeddedResource, using all of its data sources.
        /// </summary>
        public void RefreshReport()
        {
            grid.DataSource = LocalReport.DataSources.Count > 0 ? LocalReport.DataSources[0].Value : null;
        }
    }

    public class LocalReport
    {
        public LocalReport()
        {
            DataSources = new ReportDataSourceCollection();
        }

        public string ReportEmbeddedResource { get; set; }
        public bool EnableExternalImages { get; set; }
        public ReportDataSourceCollection DataSources { get; private set; }

        /// <summary>
        /// deviceInfo, ReportEmbeddedResource and EnableExternalImages are ignored, and any format
        /// other than Excel gives tab-separated text. The real LocalReport renders the report's
        /// layout, gives PDF or images for those formats and writes Excel as a binary workbook.
        /// </summary>
        public byte[] Render(string format, string deviceInfo, out string mimeType, out string encoding, out string fileNameExtension,
            out string[] streams, out Warning[] warnings)
        {
            streams = new string[0];
            warnings = new Warning[0];
            encoding = "utf-8";
            var text = new StringBuilder();
            bool excel = string.Equals(format, "Excel", StringComparison.OrdinalIgnoreCase);
            if (excel)
            {
                mimeType = "application/vnd.ms-excel";
                fileNameExtension = "xls";
                text.Append("<?xml version=\"1.0\" encoding=\"utf-8\"?>\n<?mso-application progid=\"Excel.Sheet\"?>\n");
                text.Append("<Workbook xmlns=\"urn:schemas-microsoft-com:office:spreadsheet\" xmlns:ss=\"urn:schemas-microsoft-com:office:spreadsheet\">\n");
            }
            else
            {
                mimeType = "text/plain";
                fileNameExtension = "txt";
            }
            foreach (ReportDataSource source in DataSources)
            {
                var table = source.Value as DataTable;
                if (table == null) continue;
                if (excel) text.AppendFormat("<Worksheet ss:Name=\"{0}\"><Table>\n", Escape(source.Name ?? table.TableName));
                AppendRow(text, excel, table.Columns.Count, c => table.Columns[c].ColumnName, c => false);
                foreach (DataRow row in table.Rows)
                    AppendRow(text, excel, table.Columns.Count, c => row[c] == DBNull.Value ? "" : Convert.ToString(row[c]),
                        c => row[c] is decimal || row[c] is double || row[c] is int || row[c] is long || row[c] is float);
                if (excel) text.Append("</Table></Worksheet>\n");
            }
            if (excel) text.Append("</Workbook>\n");
            return Encoding.UTF8.GetBytes(text.ToString());
        }

        static void AppendRow(StringBuilder text, bool excel, int count, Func<int, string> value, Func<int, bool> number)
        {
            if (excel) text.Append("<Row>");
            for (int c = 0; c < count; c++)
            {
                if (excel)
                    text.AppendFormat("<Cell><Data ss:Type=\"{0}\">{1}</Data></Cell>", number(c) ? "Number" : "String", Escape(value(c)));
                else
                    text.Append(c > 0 ? "\t" : "").Append(value(c).Replace('\t', ' ').Replace('\n', ' '));
            }
            text.Append(excel ? "</Row>\n" : "\n");
        }

        static string Escape(string s) => SecurityElement.Escape(s ?? "");
    }

    public class ReportDataSource
    {
        public string Name { get; set; }
        public object Value { get; set; }
    }

    public class ReportDataSourceCollection : Collection<ReportDataSource> { }

    public class Warning
    {
        public string Message { get; set; }
    }
}
