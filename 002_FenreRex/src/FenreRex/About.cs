using System.Drawing;
using System.Windows.Forms;
using FenreRex.Function;

namespace FenreRex
{
    /// <summary>关于软件。</summary>
    public class About : SimpleDialog
    {
        public About() : base("关于软件")
        {
            Name = "About";
            var text = new Label
            {
                Text = "产品管理系统\nEllanor Soltavel Product Manager\n\n版本 " + Application.ProductVersion,
                Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleCenter,
            };
            Fields.Controls.Add(text, 0, 0);
            Fields.SetColumnSpan(text, 2);
            CancelButton2.Visible = false;
        }
    }
}
