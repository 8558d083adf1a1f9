/*
 * Manages suppliers in a window with two panes: a category tree on the left, built from
 * ProviderSort.GetList, and a supplier grid on the right, filled by Provider.GetList. Clicking a
 * tree node builds a filter from that node's id and the ids of all its descendants, and BindList
 * reloads the grid with that filter. After every add, rename or delete of a category or supplier,
 * the whole tree or grid is reloaded. Category edits go through the tree's context menu and
 * CoSortCommonFrm, and supplier edits open ProviderDetailFrm. When a caller sets bInSelectMode,
 * double-clicking a row returns that supplier and closes the form with OK.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

using FenreRex.DAL;

namespace FenreRex.BaseInfo
{
    public class ProviderFrm : Form
    {
        /// <summary>
        /// Rows must carry id, pid and sortName columns, and rows whose pid is 0 are placed
        /// directly under the root node.
        /// </summary>
        DataTable dtTree;   //ProviderSort的树型表 用于显示供应商的分类

        DataTable dtProviderList;   //用于显示供应商的列表

        /// <summary>
        /// Passed to Provider.GetList as the row condition; it stays empty, showing every supplier,
        /// until sortListTree_MouseClick sets it.
        /// </summary>
        String filter = "";
        String sort = "";

        /// <summary>
        /// In select mode, double-click stores the pick here; selectProviderId stays -1 until a row
        /// is picked.
        /// </summary>
        public bool bInSelectMode = false;
        public int selectProviderId = -1;
        public string selectProviderName="";

        private ToolStripMenuItem 修改分类名称ToolStripMenuItem;   //修改分类名称的右键菜单
        private ToolStripMenuItem 删除ToolStripMenuItem;   //删除分类名称的右键菜单
        private ToolStripMenuItem 增加子分类ToolStripMenuItem;   //增加子分类名称的右键菜单

        private System.ComponentModel.IContainer components = null;
        private SplitContainer splitContainer1;
        private TreeView sortListTree;
        private ContextMenuStrip contextMenuStrip1;

        private ToolStrip toolStrip1;
        private ToolStripButton ProviderAdd;
        private DataGridView providerList;
        private ToolStripButton deleteBtn;
        private ToolStripButton updateBtn;
        private ImageList imageList1;


        public ProviderFrm()
        {
            InitializeComponent();

        }

        /// <summary>
        /// Adds a root node tagged "0" and fills it recursively. Callers clear sortListTree.Nodes
        /// first, or a second root is appended. Only the root ends up expanded, so earlier expand
        /// states are lost on each rebuild.
        /// </summary>
        private void BindTree()
        {
            //创建一个根节点
            TreeNode treenode = new TreeNode("分类");
            treenode.Tag = "0";  //标记parentID
            sortListTree.Nodes.Add(treenode);
            InitTree(treenode.Nodes,"0");
            treenode.Expand();

        }

        //绑定树型结构
        //参数，要绑定的节点集合，父分类ID,这个是递归方法
        void InitTree(TreeNodeCollection Nds, String parentId)
        {
            // Picks the rows whose pid equals parentId; each child's id becomes its Tag and the
            // parent id for the next level. Example: rows (1, pid 0) and (2, pid 1) give root,
            // then node 1, then node 2.
            DataView dv = new DataView();
            dv.Table = dtTree;
            dv.RowFilter = "pid=" + parentId;

            // An empty table leaves the root with no children.
            if (dv.Table.Rows.Count == 0)
                return;
            foreach (DataRowView dr in dv)  //用dataView的方法，只能用foreach（循环节目）
            {
                TreeNode Nd = new TreeNode();
                Nd.Tag = dr["id"].ToString();
                Nd.Text = dr["sortName"].ToString();
                Nd.ImageIndex = 0;
                Nds.Add(Nd);
                InitTree(Nd.Nodes, Nd.Tag.ToString());
            }
        }

        /// <summary>
        /// The new category's parent is the selected node's Tag, so selecting the root, or having
        /// no selection, creates a top-level category with parent 0.
        /// </summary>
        private void 增加子分类ToolStripMenuItem_Click(object sender, EventArgs e)
        {
            string sSortName;
            String sParentId;
            CoSortCommonFrm procommon = new CoSortCommonFrm();
            procommon.ShowDialog();
            if(procommon.DialogResult==DialogResult.OK){
                sSortName = procommon.sSortName;
                TreeNode selectNode = sortListTree.SelectedNode;
                if (selectNode != null)
                    sParentId = selectNode.Tag.ToString();
                else
                    sParentId = "0";

                ProviderSort pst = new ProviderSort(int.Parse(sParentId), sSortName);
                pst.Add();
                // The tree is cleared before BindTree so that only one root remains; the rename
                // and delete handlers repeat this sequence.
                sortListTree.Nodes.Clear();
                dtTree = ProviderSort.GetList();
                dtTree.TableName = "sortlist";
                BindTree();
            }
        }

        /// <summary>
        /// Opens the dialog prefilled with the node's text. The record is loaded by the node's id,
        /// only sortName is replaced before Update, and then the tree is rebuilt.
        /// </summary>
        private void 修改分类名称ToolStripMenuItem_Click(object sender, EventArgs e)
        {
            TreeNode selectNode = sortListTree.SelectedNode;
            if (selectNode != null)
            {
                CoSortCommonFrm procommon = new CoSortCommonFrm(selectNode.Text);
                procommon.ShowDialog();
                if (procommon.DialogResult == DialogResult.OK)
                {
                    ProviderSort pst = new ProviderSort(int.Parse(selectNode.Tag.ToString()));
                    pst.GetModel();
                    pst.sortName = procommon.sSortName;
                    pst.Update();
                    sortListTree.Nodes.Clear();
                    dtTree = ProviderSort.GetList();
                    dtTree.TableName = "sortlist";
                    BindTree();
                }
            }
        }

        /// <summary>
        /// Deletion is refused in two checked steps: first if the node has child nodes in the tree,
        /// then if HasCompanyInSort finds suppliers in the category.
        /// </summary>
        private void 删除ToolStripMenuItem_Click(object sender, EventArgs e)
        {
            TreeNode selectNode = sortListTree.SelectedNode;
            if (selectNode != null)
            {
                if (selectNode.Nodes.Count > 0)
                {
                    MessageBox.Show("含有子分类,不能直接删除,请先删除子分类");
                    return;
                }
                int id = int.Parse(selectNode.Tag.ToString());
                if (ProviderSort.HasCompanyInSort(id))
                {
                    MessageBox.Show("存在属于该分类的公司,请先删除");
                    return;
                }
                ProviderSort.Delete(id);
                sortListTree.Nodes.Clear();
                dtTree = ProviderSort.GetList();
                dtTree.TableName = "sortlist";
                BindTree();
            }
        }

        /// <summary>
        /// The tree is bound before the list; because filter is still empty, the first list shows
        /// all suppliers.
        /// </summary>
        private void ProviderFrm_Load(object sender, EventArgs e)
        {
            dtTree = ProviderSort.GetList();
            dtTree.TableName = "sortlist";
            BindTree();

            BindList();
        }

        /// <summary>
        /// The detail dialog is modal, and the grid is reloaded after it closes whatever the dialog
        /// result.
        /// </summary>
        private void ProviderAdd_Click(object sender, EventArgs e)
        {
            ProviderDetailFrm pdForm = new ProviderDetailFrm();
            pdForm.editstatus = EditStatus.AddNew;
            pdForm.DisabledModifyStatus(true);
            pdForm.ShowDialog();
            BindList();
        }

        /// <summary>
        /// Selects the node under the pointer so that the filter and later context-menu actions use
        /// it. Example: node 3 with children 5 and 7, where 7 has child 9, gives " ProviderSid in
        /// (3,5,7,9)". The root, tagged "0", clears the filter.
        /// </summary>
        private void sortListTree_MouseClick(object sender, MouseEventArgs e)
        {
            TreeNode ptn = sortListTree.GetNodeAt(e.X, e.Y);
            if (ptn != null)
            {
                sortListTree.SelectedNode = ptn;
                if (ptn.Tag.ToString() == "0")
                    filter = "";
                else
                {
                    filter = " ProviderSid in (";
                    filter += ptn.Tag.ToString();
                    getAllSubNodeId(ptn.Nodes);
                    filter += ")";
                }

                BindList();
            }
        }

        /// <summary>
        /// Walks depth-first and appends ",id" for every descendant directly onto filter, so it
        /// must run between the opening "(" and the closing ")".
        /// </summary>
        private void getAllSubNodeId(TreeNodeCollection tnc)
        {
            foreach (TreeNode tn in tnc)
            {
                filter += "," + tn.Tag.ToString();
                if (tn.Nodes.Count > 0)
                    getAllSubNodeId(tn.Nodes);
            }
        }

        /// <summary>
        /// Requests page 1 with a page size of 1000000, which returns all matching rows on one
        /// page.
        /// </summary>
        private void BindList()
        {
            dtProviderList = FenreRex.DAL.Provider.GetList(1,1000000, filter,sort).List;
            providerList.DataSource = dtProviderList;
            // After each binding, because the columns are generated anew from the bound table.
            providerList.Columns[0].Visible = false;
            providerList.Columns[2].HeaderText = "名称";
        }

        /// <summary>
        /// Modify mode acts on the first selected row; the id column must hold an int for the cast.
        /// </summary>
        private void updateBtn_Click(object sender, EventArgs e)
        {
            if (providerList.SelectedRows.Count == 0)
            {
                MessageBox.Show("请选择要修改的记录");
                return;
            }
            ProviderDetailFrm pdForm = new ProviderDetailFrm();
            pdForm.ID = (int)((DataRowView)providerList.SelectedRows[0].DataBoundItem)["id"];
            pdForm.editstatus = EditStatus.Modify;
            pdForm.ShowDialog(this);
            BindList();
        }
        /// <summary>
        /// Uses the current cell's row rather than SelectedRows. Any exception from Delete or from
        /// the reload shows the same generic message.
        /// </summary>
        private void deleteBtn_Click(object sender, EventArgs e)
        {
            if (providerList.CurrentCell == null)
            {
                return;
            }
            DialogResult confirmForm;
            try
            {
                confirmForm = MessageBox.Show("您确定要删除吗?", "提示", MessageBoxButtons.YesNo);
                if (confirmForm == DialogResult.Yes)
                {
                    FenreRex.DAL.Provider.Delete((int)((DataRowView)providerList.CurrentCell.OwningRow.DataBoundItem)["id"]);
                    BindList();
                }
            }
            catch
            {
                MessageBox.Show("该信息无法删除", "提示");
            }

        }

        /// <summary>
        /// In normal mode the row's details open read-only. In select mode the id and companyName
        /// are stored, and setting DialogResult to OK closes the form when it was shown modally.
        /// </summary>
        private void providerList_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            if (!bInSelectMode){
            if (providerList.CurrentCell != null)
            {
                ProviderDetailFrm pdForm = new ProviderDetailFrm();
                pdForm.ID = (int)((DataRowView)providerList.CurrentCell.OwningRow.DataBoundItem)["id"];
                pdForm.enabledInput(false);
                pdForm.ShowDialog();
                BindList();
            }
            }
            else
            {
                if (providerList.CurrentCell != null)
            {
                    DataRowView picked = (DataRowView)providerList.CurrentCell.OwningRow.DataBoundItem;
                    selectProviderId= (int)picked["id"];
                    selectProviderName = picked["companyName"].ToString();
                    this.DialogResult = DialogResult.OK;
                }
            }
        }

        /// <summary>
        /// Moves the single selection according to cmdStr and returns the id of the selected row.
        /// The grid must have rows, and "pre", "next" and the return value need a selected row.
        /// Example: with 5 rows and row 4 selected, "next" targets 5, which is greater than 4, so
        /// it stays on 4. Unknown commands leave the selection unchanged.
        /// </summary>
        public int setSelectedRec(string cmdStr)
        {
            int iDex;
            int iTargetRow;
            switch (cmdStr)
            {
                case "first":   
                    providerList.ClearSelection();
                    providerList.Rows[0].Selected = true;
                    break;
                case "pre":
                    iDex = providerList.SelectedRows[0].Index;
                    iTargetRow = iDex - 1;
                    if (iTargetRow < 0)
                        iTargetRow = 0;
                    providerList.ClearSelection();
                    providerList.Rows[iTargetRow].Selected = true;
                    break;
                case "next":
                    iDex = providerList.SelectedRows[0].Index;
                    iTargetRow = iDex + 1;
                    if (iTargetRow > providerList.RowCount-1)
                        iTargetRow = iDex;
                    providerList.ClearSelection();
                    providerList.Rows[iTargetRow].Selected = true;
                    break;
                case "last":
                    providerList.ClearSelection();
                    providerList.Rows[providerList.RowCount - 1].Selected = true;
                    break;
                default:
                    break;
            }
            return (int)((DataRowView)providerList.SelectedRows[0].DataBoundItem)["id"];

        }

        /// <summary>
        /// The components container owns the context menu and the image list, so disposing it
        /// releases them.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The context menu attached to the tree holds the three category actions. The grid is
        /// read-only with full-row selection and no new-row line, so SelectedRows and RowCount
        /// count only bound data rows.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ProviderFrm));
            this.修改分类名称ToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.删除ToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.增加子分类ToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.sortListTree = new System.Windows.Forms.TreeView();
            this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.providerList = new System.Windows.Forms.DataGridView();
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.ProviderAdd = new System.Windows.Forms.ToolStripButton();
            this.updateBtn = new System.Windows.Forms.ToolStripButton();
            this.deleteBtn = new System.Windows.Forms.ToolStripButton();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.contextMenuStrip1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.providerList)).BeginInit();
            this.toolStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // 修改分类名称ToolStripMenuItem
            // 
            this.修改分类名称ToolStripMenuItem.Name = "修改分类名称ToolStripMenuItem";
            this.修改分类名称ToolStripMenuItem.Size = new System.Drawing.Size(146, 22);
            this.修改分类名称ToolStripMenuItem.Text = "修改分类名称";
            this.修改分类名称ToolStripMenuItem.Click += new System.EventHandler(this.修改分类名称ToolStripMenuItem_Click);
            // 
            // 删除ToolStripMenuItem
            // 
            this.删除ToolStripMenuItem.Name = "删除ToolStripMenuItem";
            this.删除ToolStripMenuItem.Size = new System.Drawing.Size(146, 22);
            this.删除ToolStripMenuItem.Text = "删除该分类";
            this.删除ToolStripMenuItem.Click += new System.EventHandler(this.删除ToolStripMenuItem_Click);
            // 
            // 增加子分类ToolStripMenuItem
            // 
            this.增加子分类ToolStripMenuItem.Name = "增加子分类ToolStripMenuItem";
            this.增加子分类ToolStripMenuItem.Size = new System.Drawing.Size(146, 22);
            this.增加子分类ToolStripMenuItem.Text = "增加子分类";
            this.增加子分类ToolStripMenuItem.Click += new System.EventHandler(this.增加子分类ToolStripMenuItem_Click);
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.splitContainer1.Location = new System.Drawing.Point(0, 37);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.sortListTree);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.providerList);
            this.splitContainer1.Size = new System.Drawing.Size(504, 311);
            this.splitContainer1.SplitterDistance = 124;
            this.splitContainer1.TabIndex = 1;
            // 
            // sortListTree
            // 
            this.sortListTree.ContextMenuStrip = this.contextMenuStrip1;
            this.sortListTree.Dock = System.Windows.Forms.DockStyle.Fill;
            this.sortListTree.ImageIndex = 0;
            this.sortListTree.ImageList = this.imageList1;
            this.sortListTree.Location = new System.Drawing.Point(0, 0);
            this.sortListTree.Name = "sortListTree";
            this.sortListTree.SelectedImageIndex = 0;
            this.sortListTree.Size = new System.Drawing.Size(124, 311);
            this.sortListTree.TabIndex = 0;
            this.sortListTree.MouseClick += new System.Windows.Forms.MouseEventHandler(this.sortListTree_MouseClick);
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.增加子分类ToolStripMenuItem,
            this.修改分类名称ToolStripMenuItem,
            this.删除ToolStripMenuItem});
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.contextMenuStrip1.Size = new System.Drawing.Size(147, 70);
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "文件夹四2.gif");
            // 
            // providerList
            // 
            this.providerList.AllowUserToAddRows = false;
            this.providerList.AllowUserToOrderColumns = true;
            this.providerList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.providerList.Dock = System.Windows.Forms.DockStyle.Fill;
            this.providerList.Location = new System.Drawing.Point(0, 0);
            this.providerList.Name = "providerList";
            this.providerList.ReadOnly = true;
            this.providerList.RowTemplate.Height = 23;
            this.providerList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.providerList.Size = new System.Drawing.Size(376, 311);
            this.providerList.TabIndex = 0;
            this.providerList.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.providerList_MouseDoubleClick);
            // 
            // toolStrip1
            // 
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ProviderAdd,
            this.updateBtn,
            this.deleteBtn});
            this.toolStrip1.Location = new System.Drawing.Point(0, 0);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new System.Drawing.Size(504, 37);
            this.toolStrip1.TabIndex = 2;
            this.toolStrip1.Text = "toolStrip1";
            // 
            // ProviderAdd
            // 
            this.ProviderAdd.Image = ((System.Drawing.Image)(resources.GetObject("ProviderAdd.Image")));
            this.ProviderAdd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.ProviderAdd.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.ProviderAdd.Name = "ProviderAdd";
            this.ProviderAdd.Size = new System.Drawing.Size(65, 34);
            this.ProviderAdd.Text = "增加";
            this.ProviderAdd.Click += new System.EventHandler(this.ProviderAdd_Click);
            // 
            // updateBtn
            // 
            this.updateBtn.Image = ((System.Drawing.Image)(resources.GetObject("updateBtn.Image")));
            this.updateBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.updateBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.updateBtn.Name = "updateBtn";
            this.updateBtn.Size = new System.Drawing.Size(65, 34);
            this.updateBtn.Text = "修改";
            this.updateBtn.Click += new System.EventHandler(this.updateBtn_Click);
            // 
            // deleteBtn
            // 
            this.deleteBtn.Image = ((System.Drawing.Image)(resources.GetObject("deleteBtn.Image")));
            this.deleteBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.deleteBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.deleteBtn.Name = "deleteBtn";
            this.deleteBtn.Size = new System.Drawing.Size(65, 34);
            this.deleteBtn.Text = "删除";
            this.deleteBtn.Click += new System.EventHandler(this.deleteBtn_Click);
            // 
            // ProviderFrm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(504, 348);
            this.Controls.Add(this.splitContainer1);
            this.Controls.Add(this.toolStrip1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ProviderFrm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "供应商资料管理";
            this.Load += new System.EventHandler(this.ProviderFrm_Load);
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.ResumeLayout(false);
            this.contextMenuStrip1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.providerList)).EndInit();
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

    }
}
