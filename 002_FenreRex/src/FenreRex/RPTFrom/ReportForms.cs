/*
 * Report preview windows. ReportPreview loads a .rpt template from a file, binds a DataTable to it
 * and shows it in a viewer, disposing the report when the window closes. Thumbnails_Top takes its
 * template from the RePort folder and its data from product ids. RptQuoteFrm takes its template
 * from QuoteReport, its data from an order number, and adds a header label built from the quote's
 * fields.
 */
using System;
using System.Data;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;
using CrystalDecisions.Windows.Forms;
using FenreRex.Model;

namespace FenreRex.RPTFrom
{
    /// <summary>报表预览：报表模板（.rpt）配上数据，在报表查看器中显示和打印。</summary>
    public class ReportPreview : Form
    {
        protected readonly ReportDocument Report = new ReportDocument();
        protected readonly CrystalReportViewer Viewer = new CrystalReportViewer { Dock = DockStyle.Fill };

        protected ReportPreview(string name, string templateFile, DataTable data)
        {
            Name = name;
            Text = "报表预览 - " + System.IO.Path.GetFileNameWithoutExtension(templateFile);
            ClientSize = new System.Drawing.Size(760, 480);
            Controls.Add(Viewer);
            // The template must be loaded before the data source is set and before the viewer is
            // given the report.
            Report.Load(templateFile);
            Report.SetDataSource(data);
            Viewer.ReportSource = Report;
            // The ReportDocument is released when the window closes.
            FormClosed += (s, e) => Report.Dispose();
        }
    }

    /// <summary>所选产品的报表：模板在 RePort 文件夹。</summary>
    public class Thumbnails_Top : ReportPreview
    {
        /// <param name="template">模板名（不含 .rpt）</param>
        /// <param name="ids">产品编号，逗号分隔</param>
        public Thumbnails_Top(string template, string ids)
            : base("Thumbnails_Top", Application.StartupPath + "\\RePort\\" + template + ".rpt", BLL.PrintInfo.getPrintTable(ids))
        {
        }
    }

    /// <summary>报价单报表：模板在 QuoteReport 文件夹；表头为报价单的资料。</summary>
    public class RptQuoteFrm : ReportPreview
    {
        public RptQuoteFrm(string orderNo, RPTQuoteParam model, string template)
            : base("RptQuoteFrm", Application.StartupPath + "\\QuoteReport\\" + template + ".rpt", BLL.PrintInfo.getQuoteTable(orderNo))
        {
            // Added after the Fill viewer, so this label is docked first and takes the top 40
            // pixels. The payment is shown with two decimals.
            Controls.Add(new Label
            {
                Dock = DockStyle.Top,
                Height = 40,
                Text = string.Format("报价单 {0}    客户 {1}    ATTN {2}    TEL {3}    FAX {4}\n价格条款 {5}    币种 {6}    货柜 {7}    付款 {8:0.00}",
                    model.OrderNO, model.Customer, model.ATTN, model.TEL, model.FAX, model.PriceTerm, model.MoneyType, model.Container, model.Payment),
            });
        }
    }
}
