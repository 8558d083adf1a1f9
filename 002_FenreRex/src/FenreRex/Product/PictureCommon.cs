using System.Drawing;
using System.Windows.Forms;
using FenreRex.Function;

namespace FenreRex.Product
{
    /// <summary>
    /// 图片操作的确认框：显示问题，确定返回 OK。
    /// </summary>
    public class PictureCommon : SimpleDialog
    {
        public PictureCommon(string message) : base("提示")
        {
            Fields.Controls.Add(new Label { Text = message, Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleCenter }, 0, 0);
            Fields.SetColumnSpan(Fields.GetControlFromPosition(0, 0), 2);
        }
    }
}
