/*
 * Category picker built from one flat table of rows linked by id and pid. Add recurses from pid
 * "0" to build the tree, with each node tagged with its DataRow. On OK it records the chosen id
 * and names, then walks up the parents to build two backslash-terminated paths: one from sortName,
 * one from English folder names.
 */
using System.Data;
using System.Linq;
using System.Windows.Forms;
using FenreRex.Function;

namespace FenreRex.Product
{
    /// <summary>
    /// 选择产品分类：selectedSortId、中文名 selectedSortText 及其上级路径 path（如 "玩具\"），
    /// 英文名 selectedSortName 及其上级路径 Epath（用作图片文件夹，没有英文名时用编号）。
    /// </summary>
    public class AddTree : SimpleDialog
    {
        public int selectedSortId;
        public string selectedSortText = "", selectedSortName = "", path = "", Epath = "";
        readonly TreeView tree = new TreeView { Height = 260 };
        /// <summary>
        /// The table is loaded when the form is constructed, before the tree is built from it.
        /// </summary>
        readonly DataTable sorts = BLL.Product.BindTree2();

        public AddTree() : base("选择分类")
        {
            ClientSize = new System.Drawing.Size(380, 340);
            AddField("分类", tree);
            // Top-level categories are the rows whose pid is "0".
            Add(tree.Nodes, "0");
            tree.ExpandAll();
            tree.DoubleClick += (s, e) => OkButton.PerformClick();
            OkButton.Click += (s, e) =>
            {
                // Without a selection, a message is shown, and assigning None keeps the dialog
                // open so the user can choose.
                if (tree.SelectedNode == null) { MessageBox.Show("请选择分类"); DialogResult = DialogResult.None; return; }
                DataRow row = (DataRow)tree.SelectedNode.Tag;
                selectedSortId = (int)row["id"];
                selectedSortText = row["sortName"].ToString();
                selectedSortName = FolderName(row);
                // Each ancestor is prepended, nearest parent first. For node C under B under A,
                // path becomes "B\" and then "A\B\".
                for (TreeNode n = tree.SelectedNode.Parent; n != null; n = n.Parent)
                {
                    path = ((DataRow)n.Tag)["sortName"] + "\\" + path;
                    Epath = FolderName((DataRow)n.Tag) + "\\" + Epath;
                }
            };
        }

        static string FolderName(DataRow row)
        {
            string name = row["nameEN"].ToString().Trim();
            // An English name that is empty after trimming is replaced by the row's id.
            return name == "" ? row["id"].ToString() : name;
        }

        void Add(TreeNodeCollection nodes, string pid)
        {
            // pid and id are compared as strings, so the pid of a child row must have the same
            // text as its parent's id.
            foreach (DataRow row in sorts.Rows.Cast<DataRow>().Where(r => r["pid"].ToString() == pid))
            {
                TreeNode node = nodes.Add(row["sortName"].ToString());
                node.Tag = row;
                Add(node.Nodes, row["id"].ToString());
            }
        }
    }
}
