/*
 * Shows the product name and the running application's version in a dialog whose second button is
 * hidden.
 */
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
            AddMessage("产品管理系统\nEllanor Soltavel Product Manager\n\n版本 " + Application.ProductVersion);
            CancelButton2.Visible = false;
        }
    }
}
