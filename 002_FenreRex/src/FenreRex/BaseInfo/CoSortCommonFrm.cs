/*
 * A dialog that asks for one category name. On OK, a non-blank trimmed name is stored in
 * sSortName; a blank one shows a message and keeps the dialog open.
 */
using System.Windows.Forms;
using FenreRex.Function;

namespace FenreRex.BaseInfo
{
    /// <summary>
    /// 分类名称输入框：sSortName。
    /// </summary>
    public class CoSortCommonFrm : SimpleDialog
    {
        public string sSortName;

        public CoSortCommonFrm() : this("") { }

        public CoSortCommonFrm(string sortName) : base("分类名称")
        {
            TextBox name = AddField("分类名称", sortName);
            OkButton.Click += (s, e) =>
            {
                if (name.Text.Trim() == "") { MessageBox.Show("请输入分类名称"); DialogResult = DialogResult.None; return; }
                sSortName = name.Text.Trim();
            };
        }
    }
}
