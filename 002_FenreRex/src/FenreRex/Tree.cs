/*
 * Shows the ProductSort category table as a tree and edits it through the tree's context menu. On
 * load, CreateDataSet copies every row into ds, and InitTree builds nodes recursively from parent
 * id "0", storing each row's SID as the node's Tag string. A mouse press on the tree records the
 * node under the cursor in selectnode and isselected, and the menu handlers read these to choose
 * between a root action and a node action. Add and edit take the names from a FormCommon dialog
 * through strcomm and strcommEN. Insert reloads the whole tree, while edit and delete patch the
 * shown nodes in place.
 */
using System.Data.SqlClient;
using Microsoft.ApplicationBlocks.Data;
using System.Configuration;
using System.Collections;
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;

namespace FenreRex
{
    public partial class Tree : Form
    {
        public Tree()
        {
            InitializeComponent();
        }
        /// <summary>
        /// Filled by getallnode with the Tag ids to delete, and created afresh on each delete.
        /// </summary>
        private ArrayList list;
        /// <summary>
        /// Chinese and English names from the last confirmed FormCommon dialog, read by insert and
        /// by the update.
        /// </summary>
        string strcomm;
        string strcommEN;
        TreeNode selectnode;
        /// <summary>
        /// False when the last mouse press hit empty space; menuAdd then inserts a top-level row
        /// instead of a node-relative one.
        /// </summary>
        bool isselected = true;
        private void Tree_Load(object sender, EventArgs e)
        {
            CreateDataSet();//取数据放到DataSet里
            InitTree(this.treeView1.Nodes, "0");//初始化树元素
        }
        DataSet ds = new DataSet();
        string strconn = ConfigurationSettings.AppSettings["ConnStr"];
        /// <summary>
        /// One connection shared by every method; each opens it just before its command and closes
        /// it after, so the commands run one at a time.
        /// </summary>
        SqlConnection con = new SqlConnection();//创建连接通道
        private void CreateDataSet()
        {
            // Clearing both the DataSet and the nodes lets insert rebuild from scratch without
            // doubling rows or nodes.
            ds.Clear();
            this.treeView1.Nodes.Clear();
            con.ConnectionString = strconn;
            SqlCommand com = new SqlCommand();
            com.CommandText = "select PID as ParentId,SID as NodeId,name  as NodeName from ProductSort";
            com.Connection = con;
            con.Open();
            SqlDataAdapter ad = new SqlDataAdapter();
            ad.SelectCommand = com;
            ad.Fill(ds);
            con.Close();
        }

        /// <summary>
        /// 初始化树
        /// </summary>
        /// <param name="Nds"></param>
        /// <param name="parentId"></param>
        private void InitTree(TreeNodeCollection Nds, string parentId)
        {
            DataView dsView = new DataView();
            dsView.Table = ds.Tables[0];
            // The filter compares the id as quoted text; each matching row becomes a node, and the
            // recursive call adds that row's children beneath it.
            dsView.RowFilter = "ParentId='" + parentId + "'";
            foreach (DataRowView dr in dsView)
            {
                TreeNode Node = new TreeNode();
                Node.Tag = dr["NodeId"].ToString();
                Node.Text = dr["NodeName"].ToString();
                Nds.Add(Node);
                string parentid = dr["ParentId"].ToString();
                InitTree(Node.Nodes, Node.Tag.ToString());
            }
        }

        private void menuAdd_Click(object sender, EventArgs e)
        {
            if (isselected == false)//根节点
            {
                FormCommon frmcommon = new FormCommon();
                DialogResult result = frmcommon.ShowDialog();
                if (result == DialogResult.OK)
                {
                    strcomm = frmcommon.strcomm;
                    strcommEN = frmcommon.strcommEN;
                    insert("root");
                }
            }
            else if (selectnode != null)//其他节点
            {
                contextAddSub();
            }
        }

        private void menuDel_Click(object sender, EventArgs e)
        {

            list = new ArrayList();
            if (isselected == true && selectnode != null)
            {
                // Descendants go in first and the selected node last: for A with child B, and B
                // with child D, the list is B, D, A, and one DELETE runs per id.
                getallnode(selectnode);//迭代list中放节点一级下的所有节点
                list.Add(selectnode.Tag.ToString());
                for (int i = 0; i < list.Count; i++)
                {
                    string str = "delete ProductSort where Sid=@Sid";
                    SqlCommand comm = new SqlCommand(str, con);
                    comm.Parameters.AddWithValue("@Sid", list[i]);
                    con.Open();
                    comm.ExecuteNonQuery();
                    con.Close();
                }
                // The node is removed from the tree directly, without reloading from the database.
                selectnode.Remove();
            }
        }

        private void menuEdit_Click(object sender, EventArgs e)
        {
            if (isselected == true && selectnode != null)
            {
                FormCommon frmcommon = new FormCommon();
                DialogResult result = frmcommon.ShowDialog();
                if (result == DialogResult.OK)
                {
                    strcomm = frmcommon.strcomm;
                    strcommEN = frmcommon.strcommEN;
                    string str = "update ProductSort set name=@name, nameEN=@nameEN where SID=@SID";
                    SqlCommand comm = new SqlCommand(str, con);
                    comm.Parameters.AddWithValue("@name", strcomm ?? "");
                    comm.Parameters.AddWithValue("@nameEN", strcommEN ?? "");
                    comm.Parameters.AddWithValue("@SID", selectnode.Tag.ToString());
                    con.Open();
                    comm.ExecuteNonQuery();
                    con.Close();
                    selectnode.Text = frmcommon.strcomm;

                }
            }
        }

        private void menuSearch_Click(object sender, EventArgs e)
        {

        }

        private void insert(string type)//type插入类型根子 
        {
            string strsql = "";
            string strpid = "0";
            if (type == "sub")//插入子类
            {
                string strnode = selectnode.Tag.ToString();//获取主键
                // For a nested node the new row takes its parent's id and so becomes a sibling; a
                // top-level node gives its own id, so the new row becomes its child. For example,
                // a Tag of "5" under "2" yields PID "2".
                if (selectnode.Parent != null) strnode = selectnode.Parent.Tag.ToString();//如果父节点不为空 就取父亲节点
                strpid = strnode;
                strsql = "insert into ProductSort(PID,dir,name,nameEn) values(@PID,'目录',@name,@nameEn)";
            }
            else//插入根类别的子类
            {
                // Top-level rows store PID 0, the same value passed to InitTree as the root
                // filter.
                strsql = "insert into ProductSort(PID,dir,name,nameEn) values(0,'目录',@name,@nameEn)";
            }
            try
            {
                con.ConnectionString = strconn;
                con.Open();
                SqlCommand comm = new SqlCommand(strsql, con);
                comm.Parameters.AddWithValue("@PID", strpid);
                comm.Parameters.AddWithValue("@name", strcomm ?? "");
                comm.Parameters.AddWithValue("@nameEn", strcommEN ?? "");
                comm.ExecuteNonQuery();
                con.Close();
                // Rebuilds the whole tree because the statement supplies no SID, so the new node's
                // Tag can only come from the reloaded rows.
                CreateDataSet();//取数据库数据放到DataSet里
                InitTree(this.treeView1.Nodes, "0");//初始化树元素
            }
            catch(Exception err)
            {
                // Closing here keeps the shared connection reusable by later commands after a
                // failure.
                con.Close();
                MessageBox.Show(err.Message);
            }
        }

        private void getallnode(TreeNode tn)
        {
            // Depth-first walk that appends each descendant's Tag before that descendant's own
            // children.
            foreach (TreeNode tn2 in tn.Nodes)
            {
                list.Add(tn2.Tag.ToString());
                if (tn2.Nodes.Count > 0)
                {
                    getallnode(tn2);
                }
            }
        }

        private void treeView1_MouseDown(object sender, MouseEventArgs e)//鼠标点击获取当前节点
        {
            // Runs on any button press, so the right-click that opens the context menu also sets
            // the target node first.
            selectnode = this.treeView1.GetNodeAt(e.X, e.Y);
            if (selectnode == null)
            {
                isselected = false;
            }
            else
            {
                isselected = true;
            }
        }

        private void contextAddSub()
        {
            FormCommon frmcommon = new FormCommon();
            DialogResult result= frmcommon.ShowDialog();
            if (result == DialogResult.OK)
            {
                strcomm = frmcommon.strcomm;
                strcommEN = frmcommon.strcommEN;
                insert("sub");
            }
        }


    }
}
