/*
 * Two ways to send data to Excel. ExportExcel copies the print table for the given product ids
 * into a DataSet, hands it to Form2, whose Export does the work, and disposes that form.
 * EllanorThread copies the visible text columns and all rows of a grid into a string DataTable and
 * renders it with a ReportViewer LocalReport to an .xls file the user picks.
 */
using System;
using System.Data;
using System.Windows.Forms;
using Microsoft.Reporting.WinForms;

namespace FenreRex.ExportFile
{
    /// <summary>
    /// 导出所选产品到 Excel：产品资料（含图片路径）经 Form2 的报表导出。
    /// </summary>
    public class ExportExcel : IDisposable
    {
        readonly Form2 report;

        /// <param name="ids">产品编号，逗号分隔，如 "12,15"</param>
        /// <param name="title">窗口标题</param>
        public ExportExcel(string ids, string title)
        {
            var data = new DataSet(title);
            // A DataTable can belong to only one DataSet, so a copy is added.
            data.Tables.Add(BLL.PrintInfo.getPrintTable(ids).Copy());
            report = new Form2(data);
        }

        public void Export()
        {
            report.Export();
        }

        public void Dispose()
        {
            report.Dispose();
        }
    }

    /// <summary>
    /// 把表格中显示的列和行导出到 Excel，文件由用户选择。
    /// </summary>
    public class EllanorThread
    {
        readonly DataGridView grid;

        public EllanorThread(DataGridView grid)
        {
            this.grid = grid;
        }

        public void ExportToExcel()
        {
            var table = new DataTable("Products");
            var columns = new System.Collections.Generic.List<DataGridViewColumn>();
            foreach (DataGridViewColumn c in grid.Columns)
            {
                // Hidden, check-box and image columns are skipped, and each kept column is
                // remembered so cells can be read by its grid index.
                if (!c.Visible || c is DataGridViewCheckBoxColumn || c is DataGridViewImageColumn) continue;
                columns.Add(c);
                // A repeated header gets the grid column index appended: two columns titled
                // "Price" at indexes 2 and 5 become "Price" and "Price5".
                table.Columns.Add(c.HeaderText + (table.Columns.Contains(c.HeaderText) ? c.Index.ToString() : ""), typeof(string));
            }
            foreach (DataGridViewRow r in grid.Rows)
            {
                if (r.IsNewRow) continue;
                DataRow row = table.NewRow();
                // Every value is stored as text, and null cells become "".
                for (int i = 0; i < columns.Count; i++) row[i] = Convert.ToString(r.Cells[columns[i].Index].Value);
                table.Rows.Add(row);
            }
            using (var save = new SaveFileDialog { Filter = "Excel (*.xls)|*.xls", FileName = "Products.xls" })
            {
                if (save.ShowDialog() != DialogResult.OK) return;
                var local = new LocalReport();
                local.DataSources.Add(new ReportDataSource { Name = table.TableName, Value = table });
                string mime, encoding, extension;
                string[] streams;
                Warning[] warnings;
                // Render with "Excel" returns the file bytes, which overwrite the chosen file.
                System.IO.File.WriteAllBytes(save.FileName, local.Render("Excel", null, out mime, out encoding, out extension, out streams, out warnings));
            }
        }
    }
}
