// Stand-in for the Crystal Reports engine and viewer (CrystalDecisions), which can't be had: only
// the members the report forms call. A report is its template file's name and the rows it is
// given; the viewer shows them in a grid and prints them through the framework's printing.
using System;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Windows.Forms;

namespace CrystalDecisions.CrystalReports.Engine
{
    public class ReportDocument : IDisposable
    {
        public string FileName { get; private set; }
        public DataTable Data { get; private set; }

        public void Load(string fileName)
        {
            if (!File.Exists(fileName)) throw new FileNotFoundException("Report template not found.", fileName);
            FileName = fileName;
        }

        public void SetDataSource(DataTable table)
        {
            Data = table;
        }

        public void SetDataSource(DataSet dataSet)
        {
            // Only the first table is kept, so a report given a data set with several tables shows
            // and prints just that one. Crystal Reports instead binds the data set's tables to the
            // report's own tables.
            Data = dataSet.Tables.Count > 0 ? dataSet.Tables[0] : null;
        }

        /// <summary>Prints the template's name and the rows, one line each, on the default printer.</summary>
        public void PrintToPrinter(int copies, bool collated, int startPage, int endPage)
        {
            // The collated flag and the page range are ignored, so every row is printed. Crystal
            // Reports prints only pages startPage to endPage unless both are zero.
            using (var document = new PrintDocument())
            {
                document.PrinterSettings.Copies = (short)Math.Max(1, copies);
                int next = -1;
                document.PrintPage += (s, e) =>
                {
                    using (var font = new Font(FontFamily.GenericSansSerif, 9))
                    {
                        float y = e.MarginBounds.Top;
                        if (next < 0) { e.Graphics.DrawString(Path.GetFileName(FileName), font, Brushes.Black, e.MarginBounds.Left, y); y += 2 * font.GetHeight(e.Graphics); next = 0; }
                        for (; Data != null && next < Data.Rows.Count && y < e.MarginBounds.Bottom; next++, y += font.GetHeight(e.Graphics))
                            e.Graphics.DrawString(string.Join("  ", Data.Rows[next].ItemArray), font, Brushes.Black, e.MarginBounds.Left, y);
                        e.HasMorePages = Data != null && next < Data.Rows.Count;
                    }
                };
                document.Print();
            }
        }

        public void Close() { }

        public void Dispose() { Close(); }
    }
}

namespace CrystalDecisions.Windows.Forms
{
    using CrystalDecisions.CrystalReports.Engine;

    public class CrystalReportViewer : UserControl
    {
        readonly Label title = new Label { Dock = DockStyle.Top, Height = 24 };
        readonly DataGridView grid = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false };
        readonly Button print = new Button { Dock = DockStyle.Bottom, Text = "Print" };
        object reportSource;

        public CrystalReportViewer()
        {
            Controls.Add(grid);
            Controls.Add(title);
            Controls.Add(print);
            print.Click += (s, e) => { if (reportSource is ReportDocument r) r.PrintToPrinter(1, false, 0, 0); };
        }

        public object ReportSource
        {
            get { return reportSource; }
            set
            {
                reportSource = value;
                var report = value as ReportDocument;
                title.Text = report == null ? "" : Path.GetFileName(report.FileName);
                grid.DataSource = report?.Data;
            }
        }
    }
}
