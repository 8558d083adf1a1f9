using System.Windows.Forms;
using FenreRex.Function;

namespace FenreRex.CD
{
    /// <summary>发布完成：显示光盘目录所在的文件夹。</summary>
    public class PublishOKFrm : SimpleDialog
    {
        /// <summary>
        /// Tells the user which folder the product catalogue was published to; OK is hidden and the
        /// cancel button reads close.
        /// </summary>
        public PublishOKFrm(string publishPath) : base("发布完成")
        {
            AddMessage("产品目录已发布到:\n" + publishPath);
            OkButton.Visible = false;
            CancelButton2.Text = "关闭";
        }
    }
}
