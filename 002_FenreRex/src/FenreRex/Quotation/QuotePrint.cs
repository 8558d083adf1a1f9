/*
 * Lets the user pick a report layout for a quotation. On load, it lists the .rpt files found in
 * the QuoteReport folder under the startup path. Preview opens RptQuoteFrm with the order number,
 * the constructor's model and the chosen layout name.
 */
using System;
using System.IO;
using System.Windows.Forms;
using FenreRex.Model;
namespace FenreRex.Quotation
{
    /// <summary>
    /// 报价单打印窗口
    /// </summary>
    public partial class QuotePrint : Form
    {
        RPTQuoteParam Mymodel;
        string OrderNO;
        /// <summary>
        /// 初始化窗口
        /// </summary>
        /// <param name="orderno">订单号</param>
        /// <param name="model">实体</param>
        public QuotePrint(string orderno,RPTQuoteParam model)
        {
            InitializeComponent();
            Mymodel = model;
            OrderNO = orderno;
        }


        /// <summary>
        /// 预览窗口
        /// </summary>
        private void btnPreview_Click(object sender, EventArgs e)
        {
            if (listBox1.SelectedItem != null)
            {
                FenreRex.RPTFrom.RptQuoteFrm rf = new FenreRex.RPTFrom.RptQuoteFrm(OrderNO, Mymodel,listBox1.SelectedItem.ToString());
                rf.Show();
            }
        }

        private void QuotePrint_Load(object sender, EventArgs e)
        {
            try
            {
                DirectoryInfo theFolder = new DirectoryInfo(Application.StartupPath + "//QuoteReport");
                FileInfo[] thefileinfo = theFolder.GetFiles("*.rpt");  //遍历文件夹中的报表文件 
                foreach (FileInfo fi in thefileinfo)
                {
                    // Replace strips every occurrence of the extension text, so "Std.rpt" lists as
                    // "Std" and "a.rpt.rpt" as "a".
                    listBox1.Items.Add(fi.Name.Replace(fi.Extension, ""));
                }
                if (listBox1.Items.Count > 0)
                    listBox1.SelectedIndex = 0;
            }
            catch (Exception err)
            {
                MessageBox.Show(err.Message);
                return;
            }
        }
}
}
