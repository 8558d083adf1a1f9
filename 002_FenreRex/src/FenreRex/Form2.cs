/*
 * Form2 binds the first table of a DataSet passed to its constructor to the embedded local report
 * FenreRex.Report1.rdlc and renders it to an Excel file on disk. The constructor only stores the
 * DataSet; Export does the binding, rendering and writing, and shows any exception in a message
 * box instead of throwing it.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using System.IO;
using System.Windows.Forms;
using Microsoft.Reporting.WinForms;


namespace FenreRex
{
    /// <summary>
    /// 报表窗体实现类。
    /// </summary>
    public class Form2 : System.Windows.Forms.Form
    {
        private Microsoft.Reporting.WinForms.ReportViewer reportViewer1;
        /// <summary>
        /// 清理所有正在使用的资源。
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            if( disposing )
            {
                if ( components != null ) 
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        #region Windows 窗体设计器生成的代码
        /// <summary>
        /// 设计器支持所需的方法 - 不要使用代码编辑器修改
        /// 此方法的内容。
        /// </summary>
        private void InitializeComponent()
        {
            this.reportViewer1 = new Microsoft.Reporting.WinForms.ReportViewer();
            this.SuspendLayout();
            // 
            // reportViewer1
            // 
            this.reportViewer1.LocalReport.ReportEmbeddedResource = "FenreRex.Report1.rdlc";
            this.reportViewer1.Location = new System.Drawing.Point(0, 0);
            this.reportViewer1.Name = "reportViewer1";
            this.reportViewer1.Size = new System.Drawing.Size(296, 266);
            this.reportViewer1.TabIndex = 0;
            // 
            // Form2
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(331, 266);
            this.Controls.Add(this.reportViewer1);
            this.Name = "Form2";
            this.Text = "Form2";
            this.Load += new System.EventHandler(this.Form2_Load);
            this.ResumeLayout(false);

        }
        #endregion

        /// <summary>
        /// 必需的设计器变量。
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private DataSet DT;

        /// <summary>
        /// 构造方法。
        /// </summary>
        /// <param name="dt">导出数据集</param>
        public Form2(DataSet dt)
        {
            this.InitializeComponent();
            DT = dt;
            
        }

        /// <summary>
        /// 报表导出
        /// </summary>
        public void Export()
        {

            try
            {
                ReportDataSource rds0 = new ReportDataSource();
                // This name has to match the dataset name declared in the report definition, or
                // the report gets no data for it.
                rds0.Name = "EllanorProduct_Thumbnails_Top";
                rds0.Value = DT.Tables[0];
                this.reportViewer1.LocalReport.EnableExternalImages = true;
                //用ReportViewer控件的内部报表对象LocalReport 给数据源对象赋值,
                reportViewer1.LocalReport.DataSources.Clear();
                // Clearing first means repeated Export calls bind only the current table instead
                // of adding a second source with the same name.
                reportViewer1.LocalReport.DataSources.Add(rds0);

                reportViewer1.RefreshReport();


                //==================报表的导出代码=================


                Microsoft.Reporting.WinForms.Warning[] warnings;
                string[] streamids;
                string mimeType, encoding, extension;

                // Rendering in Excel format returns the whole workbook as one byte array; the out
                // values (MIME type, encoding, extension, stream ids, warnings) are not used
                // afterwards.
                byte[] bytes = reportViewer1.LocalReport.Render(
                       "Excel", null, out mimeType, out encoding, out extension,
                       out streamids, out warnings);


                // Fixed target path; FileMode.Create below overwrites any earlier export there.
                string path = "C:\\report.xls";

                //建立写入文件的字节流 

                using (FileStream fileStream = new FileStream(path, FileMode.Create))
                {
                    fileStream.Write(bytes, 0, bytes.Length);
                }

            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);

            }

        }


        private void Form2_Load(object sender, EventArgs e)
        {

        }
    }
}
