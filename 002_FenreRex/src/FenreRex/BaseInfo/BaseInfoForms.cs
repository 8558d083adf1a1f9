/*
 * Windows Forms screens for base data: company details, changing the signed-in operator's own
 * password, managing operators and their rights, and browsing customers by category. The dialogs
 * build their inputs through SimpleDialog.AddField and store data through SqlHelper stored
 * procedures or DAL objects such as Operator, Customer and CustomerSort. The two list forms reload
 * their grids from the database after each add, change or delete. The customer form also rebuilds
 * its category tree whenever categories change.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows.Forms;
using Ellanor.Functions;
using FenreRex.DAL;
using FenreRex.Function;

namespace FenreRex.BaseInfo
{
    /// <summary>企业信息：公司名称（主窗口的标题）、英文名称、电话、传真、电子邮件、地址、网址。</summary>
    public class CompanyInfoFrm : SimpleDialog
    {
        /// <summary>
        /// Each row pairs a column name with its on-screen label. The column name is used both to
        /// read the Company_GetModel result and as the @ parameter name for Company_Update. Row
        /// order is also the order of the text boxes, so row 0 must stay the company name that the
        /// save handler checks for blank.
        /// </summary>
        static readonly string[,] FieldTitles =
        {
            { "CompanyName", "公司名称" }, { "CompanyNameEn", "英文名称" }, { "tel", "电话" }, { "fax", "传真" },
            { "email", "电子邮件" }, { "addr", "地址" }, { "webUrl", "网址" },
        };

        public CompanyInfoFrm() : base("企业信息")
        {
            Name = "CompanyInfoFrm";
            FormBorderStyle = FormBorderStyle.FixedSingle;
            ClientSize = new System.Drawing.Size(420, 300);
            var boxes = new TextBox[FieldTitles.GetLength(0)];
            for (int i = 0; i < boxes.Length; i++) boxes[i] = AddField(FieldTitles[i, 1]);
            Load += (s, e) =>
            {
                // Only the first row is used; if the table is empty, the boxes keep their blank
                // text.
                DataTable info = SqlHelper.FillTable(SqlHelper.GetConnStr(), "Company_GetModel");
                if (info.Rows.Count > 0)
                    for (int i = 0; i < boxes.Length; i++) boxes[i].Text = info.Rows[0][FieldTitles[i, 0]].ToString();
            };
            OkButton.Text = "保存";
            // DialogResult None keeps the dialog open after saving, so the user closes it with the
            // other button.
            OkButton.DialogResult = DialogResult.None;
            OkButton.Click += (s, e) =>
            {
                if (boxes[0].Text.Trim() == "") { MessageBox.Show("公司名称不能为空", "提示"); return; }
                // Parameters are built from the same table; for example, the first one is
                // "@CompanyName" with the trimmed first box.
                SqlHelper.ExecuteNonQuery(SqlHelper.GetConnStr(), "Company_Update",
                    Enumerable.Range(0, boxes.Length).Select(i => new SqlParameter("@" + FieldTitles[i, 0], boxes[i].Text.Trim())).ToArray());
                MessageBox.Show("已保存", "提示");
            };
        }
    }

    /// <summary>修改本人密码：先核对原密码。</summary>
    public class ChangePwdFrm : SimpleDialog
    {
        public ChangePwdFrm() : base("修改本人密码")
        {
            TextBox old = AddField("原密码", new TextBox { UseSystemPasswordChar = true });
            TextBox pwd = AddField("新密码", new TextBox { UseSystemPasswordChar = true });
            TextBox again = AddField("确认新密码", new TextBox { UseSystemPasswordChar = true });
            ClientSize = new System.Drawing.Size(380, 170);
            OkButton.Click += (s, e) =>
            {
                string message = null;
                Operator me = Operator.current;
                // CheckPwd on the current operator checks the old password; after that, the new
                // password is only compared with its confirmation.
                if (!me.CheckPwd(old.Text)) message = "原密码不正确";
                else if (pwd.Text != again.Text) message = "两次输入的新密码不一致";
                // Setting DialogResult to None on an error keeps the dialog open so the user can
                // correct the input.
                if (message != null) { MessageBox.Show(message, "提示"); DialogResult = DialogResult.None; return; }
                me.Pwd = pwd.Text;
                me.Update();
                MessageBox.Show("密码已修改", "提示");
            };
        }
    }

    /// <summary>操作员管理：操作员的帐号、姓名、密码和权限。</summary>
    public class OperatorFrm : Form
    {
        /// <summary>
        /// The checked names are stored comma-joined in the operator's RoseType and matched back by
        /// text, so renaming an entry stops existing operators' stored value from matching it.
        /// </summary>
        static readonly string[] Rights = { "操作员", "厂家资料", "客户资料", "企业信息", "样品管理", "报价管理", "布产管理", "发布到光盘", "发布到网站", "导出Excel", "初始化数据库" };
        readonly DataGridView grid = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect, MultiSelect = false };
        readonly TextBox opNo = new TextBox(), opName = new TextBox(), opNameEn = new TextBox(), pwd = new TextBox { UseSystemPasswordChar = true };
        readonly CheckedListBox rights = new CheckedListBox { CheckOnClick = true, Height = 200 };

        public OperatorFrm()
        {
            Name = "OperatorFrm";
            Text = "操作员管理";
            ClientSize = new System.Drawing.Size(640, 420);
            var edit = new TableLayoutPanel { Dock = DockStyle.Right, Width = 260, ColumnCount = 2, Padding = new Padding(6) };
            // Each label is followed by its input in the two-column layout, so the panel fills row
            // by row.
            foreach (var (title, box) in new (string, Control)[] { ("帐号", opNo), ("姓名", opName), ("英文名", opNameEn), ("密码", pwd), ("权限", rights) })
            {
                edit.Controls.Add(new Label { Text = title, AutoSize = true });
                box.Dock = DockStyle.Fill;
                edit.Controls.Add(box);
            }
            rights.Items.AddRange(Rights);
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 36 };
            foreach (var (text, action) in new (string, Action)[] { ("增加", AddOperator), ("修改", UpdateOperator), ("删除", DeleteOperator) })
            {
                var b = new Button { Text = text };
                b.Click += (s, e) => action();
                buttons.Controls.Add(b);
            }
            // The Fill grid is added first so that the right and bottom panels, added later, are
            // docked before it and it takes the space left over.
            Controls.Add(grid);
            Controls.Add(edit);
            Controls.Add(buttons);
            grid.SelectionChanged += (s, e) => ShowSelected();
            Load += (s, e) => Bind();
        }

        void Bind()
        {
            grid.DataSource = Operator.GetList();
            // Pwd comes back as a list column but is kept out of view; the edit panel never shows
            // a stored password either.
            grid.Columns["Pwd"].Visible = false;
        }

        /// <summary>
        /// 0 means no row is selected; update and delete treat 0 as nothing to act on.
        /// </summary>
        int SelectedId => grid.CurrentRow == null ? 0 : (int)grid.CurrentRow.Cells["id"].Value;

        void ShowSelected()
        {
            if (grid.CurrentRow == null) return;
            opNo.Text = grid.CurrentRow.Cells["OpNo"].Value.ToString();
            opName.Text = grid.CurrentRow.Cells["OpName"].Value.ToString();
            opNameEn.Text = grid.CurrentRow.Cells["OpNameEn"].Value.ToString();
            pwd.Clear();
            // Wrapping the stored list in commas makes matching exact. With "报价管理,布产管理" held,
            // ",报价管理," is found, while a name that is only part of a stored one is not.
            string held = "," + grid.CurrentRow.Cells["RoseType"].Value + ",";
            for (int i = 0; i < Rights.Length; i++) rights.SetItemChecked(i, held.Contains("," + Rights[i] + ","));
        }

        /// <summary>
        /// Produces the comma-joined string that ShowSelected parses back, in list order.
        /// </summary>
        string Checked => string.Join(",", rights.CheckedItems.Cast<string>());

        bool Valid(int id)
        {
            // The account is checked for blank first, then passed to Operator.isExistAccount with
            // the id: AddOperator passes 0 and UpdateOperator the selected operator's id.
            string message = opNo.Text.Trim() == "" ? "帐号不能为空" : Operator.isExistAccount(opNo.Text.Trim(), id) ? "帐号已存在" : null;
            if (message != null) MessageBox.Show(message, "提示");
            return message == null;
        }

        void AddOperator()
        {
            if (!Valid(0)) return;
            // The grid is rebound even when Add reports failure.
            if (!new Operator(opNo.Text.Trim(), opName.Text.Trim(), pwd.Text, Checked, opNameEn.Text.Trim()).Add()) MessageBox.Show("增加失败", "提示");
            Bind();
        }

        void UpdateOperator()
        {
            int id = SelectedId;
            if (id == 0 || !Valid(id)) return;
            // GetModel is called before the form's values are assigned, so the assignments below
            // decide the edited members.
            var op = new Operator(id);
            op.GetModel();
            op.OpNo = opNo.Text.Trim();
            op.OpName = opName.Text.Trim();
            op.OpNameEn = opNameEn.Text.Trim();
            op.RoseType = Checked;
            // ShowSelected clears the password box, so leaving it blank keeps the existing
            // password.
            if (pwd.Text != "") op.Pwd = pwd.Text;
            op.Update();
            Bind();
        }

        void DeleteOperator()
        {
            int id = SelectedId;
            // The operator with account "sys" cannot be deleted here; with no selection the method
            // returns before asking for confirmation.
            if (id == 0 || grid.CurrentRow.Cells["OpNo"].Value.ToString() == "sys") return;
            if (MessageBox.Show("确定删除该操作员?", "提示", MessageBoxButtons.YesNo) != DialogResult.Yes) return;
            Operator.Delete(id);
            Bind();
        }
    }

    /// <summary>客户资料：左边是客户分类树，右边是该分类（含下级）的客户；客户和分类的增加、修改、删除。</summary>
    public class CustomerFrm : Form
    {
        /// <summary>
        /// HideSelection false keeps the chosen category highlighted while the grid has focus.
        /// </summary>
        readonly TreeView tree = new TreeView { Dock = DockStyle.Left, Width = 180, HideSelection = false };
        readonly DataGridView grid = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect, MultiSelect = false };
        /// <summary>
        /// Rows from CustomerSort.GetList, kept so AddNodes can find children without asking the
        /// database again.
        /// </summary>
        DataTable sorts;

        public CustomerFrm()
        {
            Name = "CustomerFrm";
            Text = "客户管理";
            ClientSize = new System.Drawing.Size(760, 440);
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 36 };
            foreach (var (text, action) in new (string, Action)[] {
                ("增加客户", () => Detail(EditStatus.AddNew)), ("修改客户", () => Detail(EditStatus.Modify)), ("删除客户", DeleteCustomer),
                ("增加分类", AddSort), ("修改分类", RenameSort), ("删除分类", DeleteSort) })
            {
                var b = new Button { Text = text, AutoSize = true };
                b.Click += (s, e) => action();
                buttons.Controls.Add(b);
            }
            Controls.Add(grid);
            Controls.Add(tree);
            Controls.Add(buttons);
            tree.AfterSelect += (s, e) => BindList();
            grid.DoubleClick += (s, e) => Detail(EditStatus.Modify);
            Load += (s, e) => { BindTree(); BindList(); };
        }

        void BindTree()
        {
            sorts = CustomerSort.GetList();
            tree.Nodes.Clear();
            AddNodes(tree.Nodes, 0);
            tree.ExpandAll();
        }

        void AddNodes(TreeNodeCollection nodes, int pid)
        {
            // Builds the tree recursively from rows whose pid equals the parent id, starting at 0
            // for the top level. Each node's Name is the category id, which SelectedSort and
            // BindList read back.
            foreach (DataRow r in sorts.Rows.Cast<DataRow>().Where(r => (int)r["pid"] == pid))
                AddNodes(nodes.Add(r["id"].ToString(), r["sortName"].ToString()).Nodes, (int)r["id"]);
        }

        /// <summary>
        /// 0 when nothing is selected, so AddSort then creates a top-level category.
        /// </summary>
        int SelectedSort => tree.SelectedNode == null ? 0 : int.Parse(tree.SelectedNode.Name);

        void BindList()
        {
            string filter = "";
            if (tree.SelectedNode != null)
            {
                var ids = new System.Collections.Generic.List<string>();
                void Collect(TreeNode n) { ids.Add(n.Name); foreach (TreeNode c in n.Nodes) Collect(c); }
                Collect(tree.SelectedNode);
                // Collects the selected node and all its descendants: selecting node 3 with
                // children 5 and 8 gives " CustomerSid in (3,5,8)". With no selection the filter
                // stays empty.
                filter = " CustomerSid in (" + string.Join(",", ids) + ")";
            }
            grid.DataSource = Customer.GetList(1, 1000000, filter, "").List;
        }

        void Detail(EditStatus status)
        {
            // Customers reuse the shared detail form, with CustomerSid as the category member and
            // the customer category picker.
            var form = new PartyDetail("客户资料", typeof(Customer), "CustomerSid", () => new CustomersSortList()) { editstatus = status };
            if (status == EditStatus.Modify)
            {
                // Modify with no current row opens nothing.
                if (grid.CurrentRow == null) return;
                form.ID = (int)grid.CurrentRow.Cells["Id"].Value;
            }
            // Only an OK result reloads the list.
            if (form.ShowDialog(this) == DialogResult.OK) BindList();
        }

        void DeleteCustomer()
        {
            if (grid.CurrentRow == null || MessageBox.Show("确定删除该客户?", "提示", MessageBoxButtons.YesNo) != DialogResult.Yes) return;
            Customer.Delete((int)grid.CurrentRow.Cells["Id"].Value);
            BindList();
        }

        void AddSort()
        {
            // The new category goes under the selected one, or to the top level when none is
            // selected.
            using (var name = new CoSortCommonFrm())
                if (name.ShowDialog(this) == DialogResult.OK) { new CustomerSort(SelectedSort, name.sSortName).Add(); BindTree(); }
        }

        void RenameSort()
        {
            if (tree.SelectedNode == null) return;
            using (var name = new CoSortCommonFrm(tree.SelectedNode.Text))
            {
                if (name.ShowDialog(this) != DialogResult.OK) return;
                var sort = new CustomerSort(SelectedSort);
                sort.GetModel();
                sort.SortName = name.sSortName;
                sort.Update();
                BindTree();
            }
        }

        void DeleteSort()
        {
            if (tree.SelectedNode == null) return;
            // A category is removed only when it has no child nodes in the tree and
            // CustomerSort.HasCompanyInSort returns false for it.
            if (tree.SelectedNode.Nodes.Count > 0 || CustomerSort.HasCompanyInSort(SelectedSort)) { MessageBox.Show("该分类下还有分类或客户，不能删除", "提示"); return; }
            CustomerSort.Delete(SelectedSort);
            BindTree();
            // Clearing the tree in BindTree leaves no node selected, so BindList then shows
            // customers without a category filter.
            BindList();
        }
    }
}
