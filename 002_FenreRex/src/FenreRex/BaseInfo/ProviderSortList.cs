/*
 * Builds a tree of provider categories from a flat table by matching each row's pid to a parent
 * id, then lets the user pick a leaf by double-clicking it. The chosen id and name are left in
 * public fields for the caller.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using FenreRex.DAL;
using System.Data;

namespace FenreRex.BaseInfo
{
	/// <summary>
	/// ProviderSortList 的摘要说明。
	/// </summary>
	public class ProviderSortList : System.Windows.Forms.Form
	{
		private System.Windows.Forms.TreeView sortListTree;
		/// <summary>
		/// 必需的设计器变量。
		/// </summary>
		private System.ComponentModel.IContainer components = null;
		/// <summary>
		/// Rows with id, pid and sortName columns, filled on Load.
		/// </summary>
		private System.Data.DataTable dtTree;
		/// <summary>
		/// Stays null unless a leaf is double-clicked.
		/// </summary>
		public string selectedSortId;
		public string selectedSortName;

		public ProviderSortList()
		{
			//
			// Windows 窗体设计器支持所必需的
			//
			InitializeComponent();
		}

		/// <summary> 
		/// 清理所有正在使用的资源。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows 窗体设计器生成的代码
		/// <summary>
		/// 设计器支持所需的方法 - 不要使用代码编辑器修改
		/// 此方法的内容。
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ProviderSortList));
			this.sortListTree = new System.Windows.Forms.TreeView();
			this.SuspendLayout();
			// 
			// sortListTree
			// 
			this.sortListTree.Dock = System.Windows.Forms.DockStyle.Fill;
			this.sortListTree.Location = new System.Drawing.Point(0, 0);
			this.sortListTree.Name = "sortListTree";
			this.sortListTree.Size = new System.Drawing.Size(292, 273);
			this.sortListTree.TabIndex = 0;
			this.sortListTree.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.treeView1_MouseDoubleClick);
			// 
			// ProviderSortList
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(292, 273);
			this.Controls.Add(this.sortListTree);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "ProviderSortList";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "分类选择";
			this.Load += new System.EventHandler(this.ProviderSortList_Load);
			this.ResumeLayout(false);

		}
		#endregion 

		/// <summary>
		/// The root's Tag "0" makes rows with pid 0 top-level categories.
		/// </summary>
		private void BindTree()
		{
			TreeNode root = new TreeNode("分类");
			root.Tag = "0";
			this.sortListTree.Nodes.Add(root);
			this.InitTree(root.Nodes,"0");
			root.Expand();
		}
		private void InitTree(TreeNodeCollection Nds,string parentId)
		{
			DataView dv = new DataView();
			dv.Table = this.dtTree;
			// For parentId "5" the filter is "pid=5", the direct children of row 5.
			dv.RowFilter ="pid=" + parentId;

			if(dv.Table.Rows.Count == 0)
				return;
			TreeNode node;
			foreach(DataRowView drv in dv)
			{
				node = new TreeNode();
				node.Tag =drv["id"].ToString() ;
				node.Text = drv["sortName"].ToString() ;
				Nds.Add(node);
				// Depth-first, so each child's subtree is filled before its next sibling.
				this.InitTree(node.Nodes,node.Tag.ToString());
			}
		}

		private void ProviderSortList_Load(object sender, System.EventArgs e)
		{
			this.dtTree = ProviderSort.GetList();
			this.dtTree.TableName = "sortlist";
			this.BindTree();
		}

		private void treeView1_MouseDoubleClick(object sender, MouseEventArgs e)
		{
			TreeNode node = sortListTree.GetNodeAt(e.X, e.Y);
			if(node != null)
			{
				// Nodes with children are groups and cannot be chosen.
				if(node.Nodes.Count >0)
					return;
				this.sortListTree.SelectedNode = node;
				this.selectedSortId = node.Tag.ToString();
				this.selectedSortName = node.Text;
				// Under ShowDialog this closes the form and returns OK.
				this.DialogResult = DialogResult.OK;
			}
		}
	}
}
