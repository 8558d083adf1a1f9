/*
 * A dialog for a category's Chinese and English names. OK requires a non-blank Chinese name and
 * stores both trimmed names in strcomm and strcommEN. The id constructor first fills the boxes
 * from the BLL.Product.BindTree2 row with that id, when one exists.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using FenreRex.Function;

namespace FenreRex
{
    /// <summary>
    /// 分类名称：中文名 strcomm 和英文名 strcommEN。给出分类编号时先填入该分类现在的名称。
    /// </summary>
    public class FormCommon : SimpleDialog
    {
        public string strcomm;
        public string strcommEN;
        readonly TextBox cname, ename;

        public FormCommon() : base("分类名称")
        {
            cname = AddField("中文名称");
            ename = AddField("英文名称");
            OkButton.Click += (s, e) =>
            {
                if (cname.Text.Trim() == "") { MessageBox.Show("请输入中文名称"); DialogResult = DialogResult.None; return; }
                strcomm = cname.Text.Trim();
                strcommEN = ename.Text.Trim();
            };
        }

        public FormCommon(string id) : this()
        {
            // Ids are compared as strings, so "12" matches a row whose id prints as 12.
            DataRow node = BLL.Product.BindTree2().Rows.Cast<DataRow>().FirstOrDefault(r => r["id"].ToString() == id);
            if (node == null) return;
            cname.Text = node["sortName"].ToString();
            ename.Text = node["nameEN"].ToString();
        }
    }
}
