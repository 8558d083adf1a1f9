/*
 * Shows the customer categories as a tree and lets the user pick one by double-clicking. When the
 * form loads, it fetches the category table and builds the tree depth-first from rows that link to
 * their parent through a pid column. The chosen category's id and name go into the two public
 * fields, which the caller reads after the dialog returns OK.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

using FenreRex.DAL;

namespace FenreRex.BaseInfo {

    public class CustomersSortList : Form {
        private System.ComponentModel.IContainer components = null;
        private TreeView sortListTree;
        private DataTable dtTree;
        /// <summary>
        /// Stays null unless a childless node was double-clicked.
        /// </summary>
        public string selectedSortId;
        public string selectedSortName;

        public CustomersSortList() {
            InitializeComponent();
        }

        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent() {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(CustomersSortList));
            this.sortListTree = new TreeView();
            this.SuspendLayout();
            // 
            // sortListTree
            // 
            this.sortListTree.Dock = DockStyle.Fill;
            this.sortListTree.Location = new Point(0, 0);
            this.sortListTree.Name = "sortListTree";
            this.sortListTree.Size = new Size(292, 273);
            this.sortListTree.TabIndex = 0;
            this.sortListTree.MouseDoubleClick += new MouseEventHandler(this.treeView1_MouseDoubleClick);
            // 
            // CustomersSortList
            // 
            this.AutoScaleDimensions = new SizeF(6F, 12F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(292, 273);
            this.Controls.Add(this.sortListTree);
            this.Icon = ((Icon)(resources.GetObject("$this.Icon")));
            this.Name = "CustomersSortList";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "分类选择";
            this.Load += new System.EventHandler(this.CustomersSortList_Load);
            this.ResumeLayout(false);
        }

        /// <summary>
        /// 绑定树
        /// </summary>
        private void BindTree() {
            // This synthetic root has id "0", so top-level categories are the rows whose pid is 0.
            TreeNode _rootNode = new TreeNode("分类");
            _rootNode.Tag = "0";
            sortListTree.Nodes.Add(_rootNode);
            InitTree(_rootNode.Nodes, "0");
            _rootNode.Expand();

        }

        /// <summary>
        /// 绑定树
        /// </summary>
        /// <param name="Nds"></param>
        /// <param name="parentId"></param>
        private void InitTree(TreeNodeCollection Nds, string parentId) {

            DataView dv = new DataView();
            dv.Table = dtTree;
            // Compares pid with the parent id as written, so parent id 5 gives the filter "pid=5".
            dv.RowFilter = "pid=" + parentId;

            // Checks the whole table, not the filtered view.
            if (dv.Table.Rows.Count == 0) return;

            TreeNode nd;
            foreach (DataRowView drv in dv) {
                nd = new TreeNode();
                nd.Tag = drv["id"].ToString();
                nd.Text = drv["sortName"].ToString();
                Nds.Add(nd);
                // Each node's children are added before its next sibling is read.
                InitTree(nd.Nodes, nd.Tag.ToString());

            }
        }

        private void CustomersSortList_Load(object sender, EventArgs e) {
            dtTree = CustomerSort.GetList();
            dtTree.TableName = "sortlist";
            BindTree();
        }

        private void treeView1_MouseDoubleClick(object sender, MouseEventArgs e) {
            TreeNode selectedNode = sortListTree.GetNodeAt(e.X, e.Y);
            if (selectedNode != null) {
                // Nodes that have children cannot be picked, so the root is ignored once any
                // category exists.
                if (selectedNode.Nodes.Count > 0) {
                    return;
                }
                this.sortListTree.SelectedNode = selectedNode;
                this.selectedSortId = selectedNode.Tag.ToString();
                this.selectedSortName = selectedNode.Text;
                // Setting DialogResult closes a modal dialog, and the caller then receives OK.
                this.DialogResult = DialogResult.OK;
            }
        }

    }
}
