using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using FenreRex.Function;

namespace FenreRex.CD
{
    /// <summary>发布完成：显示光盘目录所在的文件夹，可直接打开。</summary>
    public class PublishOKFrm : SimpleDialog
    {
        public PublishOKFrm(string publishPath) : base("发布完成")
        {
            var text = new Label { Text = "产品目录已发布到:\n" + publishPath, Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleCenter };
            Fields.Controls.Add(text, 0, 0);
            Fields.SetColumnSpan(text, 2);
            OkButton.Text = "打开文件夹";
            OkButton.Click += (s, e) => Process.Start(new ProcessStartInfo(publishPath) { UseShellExecute = true });
            CancelButton2.Text = "关闭";
        }
    }
}
