/*
 * Browses products one page at a time, with a category tree on the left and the current page shown
 * on the right either as a data grid or as thumbnails. Tree clicks, the quick search box and the
 * advanced search panel each build a SQL where-fragment and store it in the static
 * BLL.Product.Strwhere. getdate then fetches the page into dser, and getPic renders dser in the
 * view chosen by ModeFlag. Which products are ticked lives in the static StateHT, keyed by product
 * id. GetState fills it, grid check cells and select-all update it, and export, publish, print and
 * bulk delete read it. A tree click also sets selectnode and isselected, which the category menus
 * and the picture import handlers read, so a node must be clicked before those actions have a
 * target.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using System.Configuration;
using System.Data.SqlClient;
using System.IO;
using FenreRex.RPT;
using System.Collections.Generic;
using FenreRex.ExportFile;
using FenreRex.Config;
using FenreRex.BLL;
using FenreRex.Function;
using FenreRex.DAL;
using Ellanor.Functions;
using Microsoft.VisualBasic;

namespace FenreRex
{
    public partial class ViewProduct : System.Windows.Forms.Form
    {

        #region 变量
        //选中标志
        private bool isselected = false;
        /// <summary>
        /// Toolbar view button that is currently checked, so the next view switch can uncheck it.
        /// It is null until one of the two view buttons has been clicked.
        /// </summary>
        private ToolStripButton tsb = null;
        private BLL.Product product = new BLL.Product();//产品操作类
        /// <summary>
        /// Holds a copy of the table returned by Build_Tree1. CreateDataSet reads the first column
        /// of each row into Clist.
        /// </summary>
        private DataSet ds = new DataSet();
        /// <summary>
        /// Connection string read from the ConnStr app setting. It is copied into con only inside
        /// CreateDataSet.
        /// </summary>
        private string strconn = ConfigurationSettings.AppSettings["ConnStr"];
        /// <summary>
        /// Shared connection used by the category delete and rename handlers, which open and close
        /// it around each command. It has no connection string until CreateDataSet has run during
        /// load.
        /// </summary>
        private SqlConnection con = new SqlConnection();
        private SetInfo setinfo = new SetInfo();
        /// <summary>
        /// Ordered field names, one per level of the first tree. Entry i names the column whose
        /// distinct values form depth i, so the order of rows from Build_Tree1 decides the order of
        /// the levels.
        /// </summary>
        private List<string> Clist = new List<string>();
        #endregion 

        #region 窗体操作
        //构造函数
        public ViewProduct()
        {
            //
            // Windows 窗体设计器支持所必需的
            //
            InitializeComponent();
        }

        //窗体加载
        private void Form1_Load(object sender, System.EventArgs e)
        {
            // Every load step up to getdate shares this one try block, so a failure in any step
            // silently skips the steps after it. The menu permissions, the category combo and the
            // panel sizing after the block still run.
            try
            {
                //获取显示模式
                XmlControl xm = new XmlControl(Application.StartupPath + "//XMLConfig//ProductSet.xml");
                // Stored view mode: getPic treats "1" as the grid view and any other value as the
                // thumbnail view. ModeFlag is static, so this value also replaces whatever an
                // earlier instance left there.
                ModeFlag = xm.read("Product", "ViewType", "value");

                // TreeType "2" selects the second tree. "1" or any other value selects the first.
                // Setting Checked raises the radio button's CheckedChanged handler, which already
                // calls SwitchTree and clears the node selection.
                switch (SetInfo.TreeType)
                {
                    case "1":
                        radioButton1.Checked = true;
                        break;
                    case "2":
                        radioButton2.Checked = true;
                        break;
                    default:
                        radioButton1.Checked = true;
                        break;
                }
                // Runs SwitchTree once more so pn1 holds the right tree even if no CheckedChanged
                // event was raised by the assignment above.
                SwitchTree();

                //初始化产品状态
                GetState();
                //获取产品信息
                CreateDataSet();

                //创建第二种列表
                CreateTree2();
                // By this point GetState has filled StateHT, CreateDataSet has built the first
                // tree, and CreateTree2 has emptied treeView2 and loaded DTtree2. This node
                // becomes the first entry of treeView2, and the top-level categories are added
                // after it as its siblings, not as its children.
                TreeNode Node = new TreeNode(SetInfo.Treelanguage == "1" ? "分类" : "Categories");
                // Tag "0" is the parent id of top-level rows in DTtree2, so "add sub-category" on
                // this node creates another top-level category.
                Node.Tag = "0";
                // treeView2_MouseClick and menu2Import_Click recognise this node by the Name
                // "Categories". Clicking it shows all products, and imports into it are refused.
                Node.Name = "Categories";
                Node.ImageIndex = 0;
                treeView2.Nodes.Add(Node);
                // Fills treeView2 from the rows of DTtree2 whose pid is "0", recursing into each
                // row's children.
                InitTree(treeView2.Nodes, "0");

                // Loads the first page using whatever Strwhere and pageindex the static
                // BLL.Product already holds.
                getdate();
            }
            catch
            {
            }
            // Runs outside the try block above, so it still applies when a load step has failed.
            initMenuStatus();
            // A failure inside initCtrl is not caught here and propagates out of the Load handler.
            initCtrl();
            // advancedPanel starts hidden. Growing panel1 by its height lets the results area take
            // that space in the top-down flow panel. For example, the designer height 455 plus 91
            // gives 546. advancedPanelBtn_Click takes the space back when the panel is shown.
            panel1.Height = panel1.Height + advancedPanel.Height;
        }


        /// <summary>
        /// Fills the category combo of the advanced search with one ComboBoxItem per ProductSort
        /// row.
        /// </summary>
        private void initCtrl()
        {
            DataTable dt =SqlHelper.FillTable(DataAccess.softConnstr, "select * from ProductSort", CommandType.Text);
            foreach (DataRow dr in dt.Rows)
            {
                // Each item shows sortName and carries the row id. advancedSearchBtn_Click puts
                // that id into a Products.treeId filter.
                SortComboBox1.Items.Add(new ComboBoxItem(dr["sortName"].ToString(),dr["id"].ToString()));
            }
        }

        #region 选择树状列表类型
        /// <summary>
        /// pn1 holds exactly one tree at a time. The other tree leaves the panel but keeps its
        /// nodes as a field, so switching back shows it unchanged, expanded nodes included.
        /// </summary>
        private void SwitchTree()
        {
            if (radioButton1.Checked)
            {
                // Clear only detaches the trees from pn1. Neither tree is disposed, which is what
                // allows the panel to be refilled later.
                pn1.Controls.Clear();
                pn1.Controls.Add(treeView1);
                treeView1.Dock = DockStyle.Fill;
            }
            else
            {
                pn1.Controls.Clear();
                pn1.Controls.Add(treeView2);
                treeView2.Dock = DockStyle.Fill;
            }
        }
        #endregion
        #region 获取产品操作状态（是否显示
        /// <summary>
        /// Rebuilds the tick state for every product from the GetProductState query. A new table
        /// replaces the old one, so any ticks made by the user are lost each time this runs.
        /// </summary>
        private void GetState()
        {
            StateHT = new Hashtable();
            // Column 0 is the key looked up elsewhere by product id, as in GetColumns with Prd_ID.
            // Column 1 is the initial value as text, which Boolean.Parse later reads and so must
            // be "True" or "False".
            DataTable dt = MBll.GV("GetProductState");
            for (int i = 0; i < dt.Rows.Count; i++)
            {
                // Hashtable.Add throws on a repeated key, so the query must return each id once.
                StateHT.Add(dt.Rows[i][0].ToString(), dt.Rows[i][1].ToString());
            }
        }
        #endregion
        #region 是否已存在
        /// <summary>
        /// Looks among the MDI children of the parent form for one whose Name matches, ignoring
        /// case. A match is brought to the front and reported as true. ParentForm must be set, so
        /// this form has to be open as an MDI child.
        /// </summary>
        private bool IsExist(string ChildFormName)
        {
            Form childFrm;

            foreach (Form f in this.ParentForm.MdiChildren)
            {
                childFrm = f;
                // Compares names with ignoreCase true, for example "showpictrue" matches
                // "ShowPictrue".
                if (string.Compare(childFrm.Name, ChildFormName, true) == 0)
                {
                    childFrm.BringToFront();
                    return true;
                }
            }
            return false;
        }
        #endregion

        #endregion
        #region 操作单个按纽（查看,修改,选择）
        private void pb_Click(object sender, System.EventArgs e)
        {

        }
        private void pb_DoubleClick(object sender, System.EventArgs e)
        {
            // Lets only one ShowPictrue window exist at a time. A second double-click just raises
            // the existing window.
            if (IsExist("ShowPictrue")) return;
            // The PictureBox's Tag carries the value handed to ShowPictrue.
            Product.ShowPictrue sp = new Product.ShowPictrue(((PictureBox)sender).Tag.ToString());
            sp.MdiParent = this.ParentForm;
            sp.Show();
        }
        //预览
        private void btn_click(object sender, System.EventArgs e)
        {
            MessageBox.Show(((Button)sender).Name);
        }
        //修改
        private void btnAdd_Click(object sender, System.EventArgs e)
        {
            // The button's Name holds the numeric product id. Int32.Parse throws if the Name is
            // not numeric. Mode 0 is also the mode the view handlers pass, and 2 the mode the
            // modify handlers pass.
            Product.Addproduct ap = new FenreRex.Product.Addproduct(0, Int32.Parse(((Button)sender).Name));
            ap.MdiParent = this.ParentForm;
            ap.Show();
        }
        //删除
        private void btnDel_Click(object sender, System.EventArgs e)
        {
            // Deletes the product whose id is the clicked button's Name, then removes its picture
            // files from disk.
            const string Message = "确定要删除吗?";
            DialogResult result = MessageBox.Show(Message, "删除确认", MessageBoxButtons.OKCancel);
            if (result == DialogResult.OK)
            {
                int Result = 0;

                DataTable dtPic = new DataTable();
                // The picture row is fetched before delProduct runs.
                dtPic = BLL.Product.delPic(((Button)sender).Name);
               
                try
                {
                    // Only the delete call is guarded. If delPic throws, the exception leaves this
                    // handler unhandled.
                    Result = BLL.Product.delProduct(((Button)sender).Name);
                }
                catch (Exception ex)
                {
                    MessageBox.Show(ex.Message);
                    return;
                }
                // A nonzero result counts as success. A delete that throws shows its error and
                // returns, so the picture files below are kept.
                if (Result != 0)
                {
                    MessageBox.Show("删除成功");
                    getdate();
                }

                // Files are removed only when exactly one picture row came back, whatever Result
                // was.
                if (dtPic.Rows.Count == 1)
                {
                    if (dtPic.Rows[0]["PictureName"].ToString().Trim() != "")
                    {
                        string picturename = dtPic.Rows[0]["PictureName"].ToString().Trim();
                        // PictureName may list several files separated by commas. For example,
                        // "a.jpg,b.jpg" with PicturePath "Picture\12" removes
                        // PictureDir\Picture\12\a.jpg and then PictureDir\Picture\12\b.jpg.
                        string[] pic = picturename.Split(',');            //分割图片名称,根据分割图片名称获取图片信
                        for (int i = 0; i < pic.Length; i++)
                        {
                            try
                            {
                                // Each file has its own try block, so one failed delete shows its
                                // message and the loop moves on to the next name.
                                FileInfo mf = new FileInfo(SetInfo.PictureDir + "\\" + dtPic.Rows[0]["PicturePath"].ToString() + "\\" + pic[i]);
                                mf.Delete();
                            }
                            catch (Exception err)
                            {
                                MessageBox.Show(err.Message);
                            }
                        }
                    }
                }

            }
        }
        //修改
        private void btnEdit_Click(object sender, System.EventArgs e)
        {
            Product.Addproduct ap = new Product.Addproduct(2, Int32.Parse(((Button)sender).Name));
            ap.MdiParent = this.ParentForm;
            ap.Show();
        }
        #endregion
        #region 状态选择操作
        /// <summary>
        /// The sender checkbox's Name is used as the StateHT key, and its Checked state is stored
        /// as a bool.
        /// </summary>
        private void chb_CheckedChanged(object sender, System.EventArgs e)
        {
            DataRow dr = dser.NewRow();
            if (((CheckBox)sender).Checked)
            {
                // Bool values stored here still work with the Boolean.Parse(Value.ToString())
                // reads in the toolbar handlers, because a bool's ToString gives "True" or
                // "False".
                StateHT[((CheckBox)sender).Name] = true;
            }
            else
            {
                StateHT[((CheckBox)sender).Name] = false;
            }
        }
        #endregion

        #region 从第二种列表中删除产品
        /// <summary>
        /// This is the same removal as DeleteProduct but without the confirmation or success message.
        /// A failed delete shows its error and is passed on to the caller. Bulk deletes call it once per product.
        /// </summary>
        private void BathDelProduct(string id)
        {
            int Result = 0;
            DataTable dtPic = new DataTable();
            // As in DeleteProduct, the picture row is read before the product row is deleted.
            dtPic = BLL.Product.delPic(id);
            try
            {
                Result = BLL.Product.delProduct(id);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
                // Rethrowing ends the caller's loop. tsbDelete_Click then skips its success
                // message, and menu2Del_Click skips the remaining products of that category.
                throw;
            }
            
            // File cleanup follows the same rule as the single delete: exactly one picture row,
            // with comma-separated names joined to PictureDir and PicturePath.
            if (dtPic.Rows.Count == 1)
            {
                if (dtPic.Rows[0]["PictureName"].ToString().Trim() != "")
                {
                    string picturename = dtPic.Rows[0]["PictureName"].ToString().Trim();
                    // For example, "x.jpg,y.jpg" removes two files. A failure on one shows its
                    // message without stopping the loop or the caller.
                    string[] pic = picturename.Split(',');            //分割图片名称,根据分割图片名称获取图片信
                    for (int i = 0; i < pic.Length; i++)
                    {
                        try
                        {
                            FileInfo mf = new FileInfo((SetInfo.PictureDir + "\\" + dtPic.Rows[0]["PicturePath"].ToString() + "\\" + pic[i]));
                            mf.Delete();
                        }
                        catch (Exception ex)
                        {
                            MessageBox.Show(ex.Message);
                        }
                    }
                }
            }
        }
        #endregion
         #region 删除产品(第二种列表)
        /// <summary>
        /// Called from the grid's context menu with the value of the ID column. The prompt includes
        /// that id.
        /// </summary>
        private void DeleteProduct(string id)
        {
            string Message = "确定要删除 " + id + " 吗?";
            DialogResult result = MessageBox.Show(Message, "删除确认", MessageBoxButtons.OKCancel);
            if (result == DialogResult.OK)
            {
                int Result = 0;
              
                DataTable dtPic = new DataTable();
                // The picture row is fetched before the delete, so its names are known for the
                // cleanup below.
                dtPic = BLL.Product.delPic(id);
                try
                {
                    Result = BLL.Product.delProduct(id);
                }
                catch (Exception ex)
                {
                    MessageBox.Show(ex.Message);
                    return;
                }
                // The list is reloaded only on success, so a failed delete leaves the current page
                // as it was, and a delete that throws keeps the picture files below.
                if (Result != 0)
                {
                    MessageBox.Show("删除成功");
                    getdate();
                }

                // Picture files are removed whenever exactly one picture row came back, whether
                // Result was zero or not.
                if (dtPic.Rows.Count == 1)
                {
                    if (dtPic.Rows[0]["PictureName"].ToString().Trim() != "")
                    {
                        string picturename = dtPic.Rows[0]["PictureName"].ToString().Trim();
                        string[] pic = picturename.Split(',');            //分割图片名称,根据分割图片名称获取图片信
                        for (int i = 0; i < pic.Length; i++)
                        {
                            try
                            {
                                FileInfo mf = new FileInfo((SetInfo.PictureDir + "\\" + dtPic.Rows[0]["PicturePath"].ToString() + "\\" + pic[i]));
                                mf.Delete();
                            }
                            catch (Exception ex)
                            {
                                MessageBox.Show(ex.Message);
                            }
                        }
                    }
                }

            }
        }
        #endregion

        #region 获取产品信息
        private void getdate()
        {
            Function.Paging page = new Function.Paging();
            // Requests page pageindex of PageSize rows, filtered by Strwhere and ordered by Prd_ID
            // descending so the highest ids come first. List becomes dser, the table both views
            // read. BLL.Product also updates Recount and CurrentPage, which the labels below show.
            Function.Paging newPage = BLL.Product.GetSeriesListPaged(BLL.Product.PageSize, BLL.Product.Strwhere, "Prd_ID desc", BLL.Product.Colums);
            dser = newPage.List;
            // Shows the total number of matching records, not the rows on this page.
            label1.Text = "共" + BLL.Product.Recount + "条记录";
            // Shows pageindex over CurrentPage, for example "当前第2/5页" on page 2 of 5. CurrentPage
            // is also used as the last page number by getPic and btnLast_Click.
            label2.Text = "当前第" + BLL.Product.pageindex + "/" + BLL.Product.CurrentPage + "页";
            // Redraws the results in the current view and updates the paging buttons.
            getPic();
        }
        #endregion

        #region 产品信息画图
        /// <summary>
        /// Sets the paging buttons from pageindex and CurrentPage, then draws dser as a grid or as
        /// thumbnails according to ModeFlag.
        /// </summary>
        private  void getPic()
        {
            ArrayList pics = new ArrayList();//存储图片的控件
            ArrayList chbs = new ArrayList();//存储选择的控件
            // First and Previous are enabled only past page 1. On page 1 both are disabled, which
            // is the only bound keeping btnPre_Click from going below 1.
            if (!(BLL.Product.pageindex > 1))
            {
                btnPre.Enabled = false;
                btnFrist.Enabled = false;
            }
            else
            {
                btnPre.Enabled = true;
                btnFrist.Enabled = true;
            }

            // Next and Last are enabled only while pageindex is below CurrentPage. For example,
            // page 3 of 3 disables both, and page 1 of 1 disables all four buttons. Int32.Parse
            // throws if CurrentPage is not numeric.
            if (!(BLL.Product.pageindex < Int32.Parse(BLL.Product.CurrentPage)))
            {
                btnNext.Enabled = false;
                btnLast.Enabled = false;
            }
            else
            {
                btnNext.Enabled = true;
                btnLast.Enabled = true;
            }

            //显示列表
            if (ModeFlag == "1")
            {
               // GetColumns rebinds dser and rebuilds the columns. The grid is docked into plZP by
               // tsbRecordMode_Click. At load it is already a child of plZP from
               // InitializeComponent and keeps its designer bounds.
               GetColumns();
               dataGridView1.Visible = true;
            }
            else
            {
                //清空已有
                if (ModeFlag != "1")
                {
                    // Walks the children of plZP. The grid and the thumbnail pane are kept for
                    // reuse, and any other child, such as listView1 placed there by
                    // InitializeComponent, is disposed.
                    foreach (Control ctl in plZP.Controls)
                    {
                        if (ctl is DataGridView || ctl is FotoVision.PhotosPane)
                        {
                            // Removal is asked of the form's own collection, not of plZP. The
                            // Clear call below is what detaches the kept controls from plZP.
                            this.Controls.Remove(ctl);
                        }
                        else
                        {
                            this.Controls.Remove(ctl);
                            ctl.Dispose();
                        }
                    }
                }
                // Empties plZP so the thumbnail pane is its only child.
                plZP.Controls.Clear();


                // Docked to fill so the thumbnails use the whole results area.
                plZP.Controls.Add(photosPane);
                photosPane.Dock = DockStyle.Fill;
                // Thumbnails from the previous page are dropped before the new page is loaded, so
                // pages do not accumulate.
                photosPane.ClearThumbnails();
                
                // Builds the thumbnails from the rows of dser. The first argument is passed
                // through as the literal "Animals".
                photosPane.UpdateThumbnails("Animals", dser);

            }
        }
        /// <summary>
        /// Has the shape of the Image.GetThumbnailImageAbort delegate. Returning false never asks
        /// for an abort.
        /// </summary>
        public bool ThumbnailCallback()
        {

            return (false);
        }
        #endregion

        #region 创建第一种列表
        /// <summary>
        /// Builds the first tree. It loads the ordered field list, fills Clist from it, then lets
        /// run add the root node and the value levels.
        /// </summary>
        private void CreateDataSet()
        {
            string tb = "";
            // Clears the DataSet and the tree, but not Clist. Clist is only appended to, and
            // CreateDataSet is called only from Form1_Load.
            ds.Clear();
            treeView1.Nodes.Clear();
            // This is the one place con gets its connection string. The tree1 category handlers
            // rely on it.
            con.ConnectionString = strconn;
            SqlCommand sqlCom = new SqlCommand();

            // tb is SQL expression text, not a value. It concatenates 'CField' or 'EField' with
            // orderno cast to a one-character varchar. For example, orderno 3 yields CField3 when
            // the tree language is "1", or EField3 otherwise.
            if (SetInfo.Treelanguage == "1")
            {
                tb = "'CField'+cast(orderno as varchar(1))";
            }
            else
            {
                tb = "'EField'+cast(orderno as varchar(1))";
            }
            // Copy is added instead of the returned table because a DataTable can belong to only
            // one DataSet.
            ds.Tables.Add(BLL.Product.Build_Tree1(tb).Copy());
            // Each row's first column becomes the next tree level, in the order the rows are
            // returned.
            for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
            {
                Clist.Add(ds.Tables[0].Rows[i][0].ToString());
            }
            // Clist must be filled before run starts, because GetNext indexes into it.
            run();
        }
        #endregion
        #region 创建第二种列表
        /// <summary>
        /// Empties treeView2 and reloads DTtree2. InitTree reads its id, pid, sortName and nameEN
        /// columns. Callers must rebuild the nodes afterwards. Form1_Load also adds the root node
        /// before doing so.
        /// </summary>
        private void CreateTree2()
        {
            treeView2.Nodes.Clear();
            DTtree2 = new DataTable();
            // The empty DataTable created on the line above is replaced at once by the table from
            // BindTree2.
            DTtree2 = BLL.Product.BindTree2();
        }
        #endregion
        #region 删除类型(第一种列表)
        /// <summary>
        /// Deletes the selected first-tree node and every node under it, one ProductSort row per
        /// Tag, then removes the node from the tree.
        /// </summary>
        private void menuDel_Click(object sender, System.EventArgs e)
        {
            list = new ArrayList();
            // Does nothing unless a node was picked by treeView1_MouseDown or
            // treeView2_MouseClick.
            if (isselected)
            {
                // Collects the Tags of all descendants first. The selected node's own Tag is added
                // last.
                getallnode(selectnode);
                list.Add(selectnode.Tag.ToString());
                // One parameterised DELETE runs per collected Tag, with Sid bound to that Tag's
                // text.
                for (int i = 0; i < list.Count; i++)
                {
                    string delstr = "delete ProductSort where Sid=@Sid";
                    SqlCommand sqlcomm = new SqlCommand(delstr, con);
                    sqlcomm.Parameters.AddWithValue("@Sid", list[i]);
                    // The shared connection is opened and closed around each command.
                    con.Open();
                    sqlcomm.ExecuteNonQuery();
                    con.Close();
                }
                // The node and its subtree leave the view only after all deletes have run.
                selectnode.Remove();
            }
        }
        #endregion
        #region 修改类型(第一种列表)
        /// <summary>
        /// Renames the selected category through FormCommon, then writes both names to ProductSort
        /// for the row whose SID is the node's Tag.
        /// </summary>
        private void menuEdit_Click(object sender, System.EventArgs e)
        {
            if (isselected)
            {
                // FormCommon returns the new names in strcomm and strcommEN. Only an OK result
                // leads to an update.
                FormCommon frm = new FormCommon();
                DialogResult dr = frm.ShowDialog();
                if (dr == DialogResult.OK)
                {
                    strcomm = frm.strcomm;
                    strcommEN = frm.strcommEN;
                    string strupdatstr = "update ProductSort set name=@name, nameEN=@nameEN where SID=@SID";
                    SqlCommand sqlcomm = new SqlCommand(strupdatstr, con);
                    // A null name is sent as an empty string, because AddWithValue with null would
                    // not send a database NULL.
                    sqlcomm.Parameters.AddWithValue("@name", strcomm ?? "");
                    sqlcomm.Parameters.AddWithValue("@nameEN", strcommEN ?? "");
                    sqlcomm.Parameters.AddWithValue("@SID", selectnode.Tag.ToString());
                    con.Open();
                    sqlcomm.ExecuteNonQuery();
                    con.Close();
                    // The node shows the Chinese name even when the tree language is English.
                    selectnode.Text = frm.strcomm;
                }

            }
        }
        #endregion
        #region 获取子结点信息
        /// <summary>
        /// Appends the Tag of every node under tn, depth first and parent before child, but not
        /// tn's own Tag. For children B (with child C) and D, list gets B, C, D. The caller must
        /// create list first and add tn itself.
        /// </summary>
        private void getallnode(TreeNode tn)
        {
            foreach (TreeNode node in tn.Nodes)
            {

                // Each Tag is stored as text. In the first tree a Tag is a where-clause, and in
                // the second tree it is a category id.
                list.Add(node.Tag.ToString());
                if (node.Nodes.Count > 0)
                {
                    getallnode(node);
                }
            }

        }
        #endregion
        #region 选依结点信息(第一种列表)
        private void treeView1_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                TreeNode rightClicked = treeView1.GetNodeAt(e.X, e.Y);
            }
            // The node under the pointer is recorded for every mouse button, so a right-click
            // selects the node before its context menu opens.
            selectnode = treeView1.GetNodeAt(e.X, e.Y);

            if (selectnode == null)
            {
                isselected = false;
            }
            else
            {
                // Only a left click filters the products. A right click just records the node for
                // the menus.
                if (e.Button == MouseButtons.Left)
                {
                    // Strips the word "where" from the node's clause. For example, "where
                    // CField1=N'Toys'" becomes " CField1=N'Toys'". The root's " 1=1 " is passed
                    // unchanged and so matches every row.
                    BLL.Product.Strwhere = selectnode.Tag.ToString().Replace("where", "");
                    getdate();
                }
                isselected = true;
            }
        }
        #endregion
        #region 导出(第一种列表)
        private void MenuExport_Click(object sender, System.EventArgs e)
        {

        }
        #endregion
        #region 批量导入(第一种列表)
        /// <summary>
        /// Copies every .jpg in a chosen folder into the picture store and records each file as a
        /// product through Product_Import. This is the first-tree version of the import.
        /// </summary>
        private void menuImport_Click(object sender, System.EventArgs e)
        {

            string sourcePath;
            string savePath;
            string SavePath2;//数据库字段
            FolderBrowserDialog afd = new FolderBrowserDialog();
            if (afd.ShowDialog() == DialogResult.OK)
            {
                sourcePath = afd.SelectedPath;
                DirectoryInfo theFolder = new DirectoryInfo(sourcePath);
                //存储文件列表
                FileInfo[] files = theFolder.GetFiles("*.jpg");
                int i = 0;
                // Each file repeats the path set-up, because savePath is replaced with the file
                // path near the end of each pass.
                foreach (FileInfo file in files)
                {
                    // PictureDir\Picture is the base folder. SavePath2 holds the same path
                    // relative to PictureDir, as it is stored in the database.
                    savePath = SetInfo.PictureDir + "\\Picture";
                    SavePath2 = "Picture";
                    if (!Directory.Exists(savePath))
                    {
                        Directory.CreateDirectory(savePath);
                    }

                    // Nodes of the first tree carry the field name as Name, so the folder is per
                    // level rather than per value. For example, a node named CField2 stores files
                    // in Picture\CField2. The root, named "分类", and the no-selection case fall
                    // back to CField1 or EField1.
                    if (isselected && selectnode.Name != "分类")
                    {
                        // The relative path gets the same suffix, so PicturePath always matches
                        // the folder the file is copied into.
                        savePath = savePath + "\\" + selectnode.Name;
                        SavePath2 = SavePath2 + "\\" + selectnode.Name;
                    }
                    else
                    {
                        // Tree language "1" selects the Chinese field names, and any other value
                        // the English ones.
                        if (SetInfo.Treelanguage == "1")
                        {
                            savePath += "\\CField1";
                            SavePath2 += "\\CField1";
                        }
                        else
                        {
                            savePath += "\\EField1";
                            SavePath2 += "\\EField1";
                        }

                    }
                    if (!Directory.Exists(savePath))
                    {
                        Directory.CreateDirectory(savePath);
                    }
                    // From here on, savePath names the destination file, not the folder.
                    savePath = savePath + "\\" + file.Name;
                    try
                    {
                        // A new name is copied straight in. An existing one needs the user's
                        // answer.
                        if (!File.Exists(savePath))
                        {
                            file.CopyTo(savePath);

                        }
                        else
                        {

                            // No skips this file completely. The continue also bypasses the
                            // database insert and the counter.
                            DialogResult box = MessageBox.Show("目标文件中已存在同名图片,是否覆盖?/r不覆盖将跳过", "警告", MessageBoxButtons.YesNo);
                            if (box == DialogResult.Yes)
                            {
                                try
                                {
                                    FileInfo del = new FileInfo(savePath);
                                    del.Delete();
                                    file.CopyTo(savePath);
                                }
                                catch (Exception ex)
                                {
                                    MessageBox.Show(ex.Message);
                                }
                            }
                            else
                                continue;
                        }
                        // Any failure while recording the product deletes the copied file, so no
                        // picture stays on disk without its product row.
                        try
                        {
                            #region 更新数据库
                            RE re = new RE();
                            Hashtable ht = new Hashtable();
                            SqlCommand readCom = new SqlCommand();

                            // With a node selected, the product is tagged with that node's Name
                            // and its Text. Without one, it gets the default field and the label
                            // "新导入".
                            if (isselected)
                            {
                                // The item number is the file name without its extension. For
                                // example, "A100.jpg" gives "A100".
                                String cname = file.Name.Replace(file.Extension, "");
                                string Newguid = System.Guid.NewGuid().ToString();
                                string cname2 = cname;
                                ht.Add("Prd_ItemNo", cname);
                                ht.Add("PicturePath", SavePath2);
                                ht.Add("PictureName", file.Name);
                                ht.Add("NodeFiled", selectnode.Name);
                                ht.Add("node", selectnode.Text);

                            }
                            else
                            {
                                ht.Add("Prd_ItemNo", file.Name.Replace(file.Extension, ""));
                                ht.Add("PicturePath", SavePath2);
                                ht.Add("PictureName", file.Name);
                                if (SetInfo.Treelanguage == "1")
                                    ht.Add("NodeFiled", "CField1");
                                else
                                    ht.Add("NodeFiled", "EField1");
                                ht.Add("node", "新导入");
                            }

                            // Keys in ht are Prd_ItemNo, PicturePath, PictureName, NodeFiled and
                            // node, and Product_Import receives them as they are.
                            BLL.Product.Product_Import(ht);
                            #endregion

                        }
                        catch (Exception ex)
                        {
                            MessageBox.Show(ex.Message);
                            // Removes the copy made above, or a replacement copied over an
                            // existing file.
                            File.Delete(savePath);
                        }

                        
                    }
                    catch (Exception ex)
                    {
                        MessageBox.Show(ex.Message);
                    }
                    i++;
                }
                // Shown once for the whole folder, even if some files failed or were skipped.
                MessageBox.Show("导入完成");
                // GetState rebuilds StateHT so the new products have keys, which also clears any
                // ticks. getdate then reloads the current page.
                GetState();
                getdate();
            }
        }
        #endregion
        #region 手动完成树状列表

        /// <summary>
        /// Adds the root node, then the value levels of the first tree.
        /// </summary>
        private void run()
        {
            TreeNode topnode = new TreeNode( SetInfo.Treelanguage == "1" ? "分类" : "Categories");
            // " 1=1 " matches every row, so a left click on the root shows all products.
            topnode.Tag = " 1=1 ";
            // menuImport_Click recognises the root by this Name and falls back to the default
            // folder for it.
            topnode.Name = "分类";
            topnode.ImageIndex = 0;
            treeView1.Nodes.Add(topnode);
            // The first level goes into treeView1.Nodes, so the values of the first field sit
            // beside the root rather than under it.
            GetNext(0, "",treeView1.Nodes);
        }

        /// <summary>
        /// Recursively adds one tree level per Clist field. At depth FieldIndex it lists the
        /// distinct values of that field under the conditions in whereStr, adds a node per value,
        /// and recurses only where the next field has values under that node.
        /// </summary>
        private void GetNext(int FieldIndex, string whereStr, System.Windows.Forms.TreeNodeCollection nodes)
        {
            // Past the last field, nothing more is added. This ends the recursion.
            if (FieldIndex > Clist.Count - 1)
                return;
            string FieldName = Clist[FieldIndex];
            string[] sorts;
            // The top level is queried with " where 1=1 ". Deeper levels use the clause built by
            // their parent.
            if (FieldIndex == 0)
                sorts = getSubSorts(FieldIndex, " where 1=1 ");
            else
                sorts = getSubSorts(FieldIndex, whereStr);
            foreach (string sort in sorts)
            {
                TreeNode subNode = new TreeNode(sort);
                // A node's Tag is the full clause down to that node, with an N-prefixed literal
                // and single quotes doubled. For Clist CField1 then CField2, value "Toy's" gets
                // "where CField1=N'Toy''s'". Its child "Car" gets " where 1=1 and CField1='Toy''s'
                // and CField2=N'Car'".
                if (FieldIndex == 0)
                    subNode.Tag = "where " + Clist[FieldIndex] + "=N'" + sort.Replace("'", "''") + "'";
                else
                    subNode.Tag = whereStr + " and " + Clist[FieldIndex] + "=N'" + sort.Replace("'", "''") + "'";
                // Name holds the field name, not the value. menuImport_Click uses it as the folder
                // name.
                subNode.Name = Clist[FieldIndex];
                subNode.ImageIndex = 0;
                nodes.Add(subNode);
                // The last field gets no children.
                if ((FieldIndex + 1) > Clist.Count - 1)
                {
                }
                else if (FieldIndex == 0)
                {
                    FieldName = Clist[FieldIndex];
                    // For the top level, the child clause starts from " where 1=1 and " plus this
                    // field's condition.
                    if (existSubSort(FieldIndex + 1, " where 1=1 and " + Clist[FieldIndex] + "='" + sort.Replace("'", "''") + "'"))
                        GetNext(FieldIndex + 1, " where 1=1 and " + Clist[FieldIndex] + "='" + sort.Replace("'", "''") + "'", subNode.Nodes);
                }
                else
                {
                    // Deeper levels append this field's condition to the parent's clause, so each
                    // level narrows the last. For example, "... and CField2='Car'" for the third
                    // field.
                    if (existSubSort(FieldIndex + 1, whereStr + " and " + Clist[FieldIndex] + "='" + sort.Replace("'", "''") + "'"))
                        GetNext(FieldIndex + 1, whereStr + " and " + Clist[FieldIndex] + "='" + sort.Replace("'", "''") + "'", subNode.Nodes);
                }

            }
        }

        /// <summary>
        /// Reports whether the field at FieldIndex has any rows under whereStr. FieldIndex must be
        /// below Clist.Count, which GetNext checks before calling.
        /// </summary>
        private bool existSubSort(int FieldIndex, string whereStr)
        {
            Hashtable ht = new Hashtable();
            ht.Add("whereStr", whereStr);
            ht.Add("FieldIndex", Clist[FieldIndex]);
            // The BLL returns a count. Any positive value means a next level exists.
            int i = BLL.Product.existSubSort(ht);
            if (i > 0)
                return true;
            else
                return false;
        }

        /// <summary>
        /// Returns the first column of each row for the field at FieldIndex under whereStr, in the
        /// order returned.
        /// </summary>
        private string[] getSubSorts(int FieldIndex, string whereStr)
        {
            // This local ds hides the field of the same name, so the first tree's DataSet is left
            // untouched.
            DataSet ds = new DataSet();
            Hashtable ht = new Hashtable();
            ht.Add("whereStr", whereStr);
            ht.Add("FieldIndex", Clist[FieldIndex]);
            ds.Tables.Add(BLL.Product.getSubSorts(ht).Copy());
            // The array is sized to the row count. An empty result gives an empty array, and no
            // nodes are added.
            string[] sorts = new string[ds.Tables[0].Rows.Count];
            for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
            {
                sorts[i] = ds.Tables[0].Rows[i][0].ToString();
            }
            return sorts;
        }
        #endregion

        #region 图片类按纽操作
        private void btnLast_Click(object sender, System.EventArgs e)
        {
            // Jumps to the page number held in CurrentPage. Int32.Parse throws if it is not
            // numeric.
            BLL.Product.pageindex = Int32.Parse(BLL.Product.CurrentPage);
            getdate();
        }

        private void btnNext_Click(object sender, System.EventArgs e)
        {
            // No bounds check here. getPic disables Next on the last page, which keeps pageindex
            // within range.
            BLL.Product.pageindex++;
            getdate();
        }

        private void btnPre_Click(object sender, System.EventArgs e)
        {
            // Likewise, Previous is disabled on page 1, which keeps pageindex from reaching 0
            // through this button.
            BLL.Product.pageindex--;
            getdate();
        }

        private void btnFrist_Click(object sender, System.EventArgs e)
        {
            // Always returns to page 1 with the current filter.
            BLL.Product.pageindex = 1;
            getdate();
        }
        #endregion

        #region 图片显示
        //缩略图显示
        private void tsbPictrueMode_Click(object sender, System.EventArgs e)
        {

            // The toggle buttons are checked by hand: the previous one is unchecked and this one
            // becomes the remembered button.
            if (tsb != null)
            {
                tsb.CheckState = CheckState.Unchecked;
            }
            tsbPictrueMode.CheckState = CheckState.Checked;
            tsb = tsbPictrueMode;
            // Setting ModeFlag before getPic makes getPic take the thumbnail branch.
            ModeFlag = "0";

            // Same clean-up as in getPic: the grid and thumbnail pane are kept, and any other
            // child of plZP is disposed.
            foreach (Control ctl in plZP.Controls)
            {
                if (ctl is DataGridView || ctl is FotoVision.PhotosPane)
                {
                    this.Controls.Remove(ctl);
                }
                else
                {
                    this.Controls.Remove(ctl);
                    ctl.Dispose();
                }
            }
            // getPic clears plZP and adds the thumbnail pane again.
            plZP.Controls.Clear();
            getPic();
        }
        //生成列表
        private void tsbRecordMode_Click(object sender, System.EventArgs e)
        {

            if (tsb != null)
            {
                tsb.CheckState = CheckState.Unchecked;
            }
            tsbRecordMode.CheckState = CheckState.Checked;
            tsb = tsbRecordMode;

            // The clean-up runs only when leaving thumbnail mode. When already in grid mode, plZP
            // is left as it is.
            if (ModeFlag != "1")
            {
                foreach (Control ctl in plZP.Controls)
                {
                    if (ctl is DataGridView || ctl is FotoVision.PhotosPane)
                    {
                        this.Controls.Remove(ctl);
                    }
                    else
                    {
                        this.Controls.Remove(ctl);
                        ctl.Dispose();
                    }
                }
                plZP.Controls.Clear();
            }
            // Set before getPic so GetColumns is called and the grid is shown.
            ModeFlag = "1";

            dataGridView1.Visible = true;
            // Docked to fill so the grid takes the whole results area.
            plZP.Controls.Add(dataGridView1);
            dataGridView1.Dock = DockStyle.Fill;

            // Rebinds dser and rebuilds the grid columns.
            getPic();
        }
        #endregion

        #region 产品集组按纽操作

        //批量图片导入
        private void tsbImport_Click(object sender, System.EventArgs e)
        {
            // Bulk import works only from the second tree, whose nodes carry category ids. With
            // the first tree selected, the user is told to switch.
            if (radioButton1.Checked == true)
            {
                MessageBox.Show("请选择类别(线线树状)");
                return;
            }
            // Runs the same import as the second tree's context menu, using whatever node is
            // currently selected there.
            menu2Import_Click(sender, e);

        }

        private void tsbExcel_Click(object sender, System.EventArgs e)
        {
            // Returns when the grid has no rows. In thumbnail mode, if the grid was never bound,
            // this export does nothing.
            if (dataGridView1.Rows.Count <= 0)
                return;
            string check = "";
            // Builds a comma list of the StateHT keys whose value reads True. For example, keys 12
            // and 15 ticked give "12," then "15,". Hashtable order is not defined, so the order of
            // ids is not predictable.
            IDictionaryEnumerator ide = StateHT.GetEnumerator();
            while (ide.MoveNext())
            {
                if (Boolean.Parse(ide.Value.ToString()))
                    check += ide.Key.ToString() + ",";
            }
            // Nothing happens when no product is ticked.
            if (check.Length > 0)
            {

                try
                {
                    // Cuts the trailing comma, for example "12,15," becomes "12,15".
                    check = check.Substring(0, check.Length - 1);
                    

                    // Yes exports the ticked products through ExportExcel, with pictures. No
                    // exports the grid's own rows instead.
                    DialogResult result = MessageBox.Show("是否导出图片?", "提示", MessageBoxButtons.YesNo);
                    if (result == DialogResult.Yes)
                    {
                        // The parent form's title is passed along with the id list. A missing
                        // parent form ends in the catch below.
                        ExportExcel ee = new ExportExcel(check, this.ParentForm.Text);
                        ee.Export();
                        ee.Dispose();
                    }
                    else
                    {
                        // This path exports the grid's contents and ignores the ticked list.
                        EllanorThread mt = new EllanorThread(dataGridView1);
                        mt.ExportToExcel();
                    }

                }
                catch (Exception err)
                {
                    MessageBox.Show(err.Message);
                }
            }
        }
        #endregion

        #region 发布到网站
        private void tsbSite_Click(object sender, System.EventArgs e)
        {
            string check = "";
            // Starts true and turns false at the first unticked key, so it records whether every
            // product in StateHT is ticked.
            bool all = true;
            IDictionaryEnumerator ide = StateHT.GetEnumerator();
            while (ide.MoveNext())
            {
                if (Boolean.Parse(ide.Value.ToString()))
                    check += ide.Key.ToString() + ",";
                else
                    all = false;
            }
            // At least one ticked product is needed. Otherwise the user is asked to choose.
            if (check.Length > 0)
            {
                try
                {
                    check = check.Substring(0, check.Length - 1);
                    // When every key is ticked, the list is replaced by an empty string. For
                    // example, three keys all True give "" instead of "1,2,3".
                    if (all)
                        check = "";
                    // Reuses an open WebSiteFrm if there is one, so only one publishing window
                    // exists.
                    WebSiteFrm wSite = GetWin("WebSiteFrm") as WebSiteFrm;
                    if (wSite != null)
                    {
                        // The open window gets the new list and is restored and raised. No second
                        // window is created.
                        wSite.initdtProductList(check);
                        wSite.WindowState = FormWindowState.Normal;
                        wSite.BringToFront();
                        return;
                    }
                    // Otherwise a new window is created with the list and opened inside the same
                    // MDI container as this form.
                    wSite = new WebSiteFrm(check);
                    wSite.MdiParent = this.MdiParent;
                    wSite.Show();
                }
                catch (Exception err)
                {
                    MessageBox.Show(err.Message);
                }
            }
            else
            {
                MessageBox.Show("请选择要发布的产品");
            }
        }
        #endregion

        #region 发布到光盘
        /// <summary>
        /// Same ticked-id list and same all-ticked rule as the website publish, sent to the CD
        /// window.
        /// </summary>
        private void tsbCD_Click(object sender, System.EventArgs e)
        {
            string check = "";
            bool all = true;
            IDictionaryEnumerator ide = StateHT.GetEnumerator();
            while (ide.MoveNext())
            {
                if (Boolean.Parse(ide.Value.ToString()))
                    check += ide.Key.ToString() + ",";
                else
                    all = false;
            }
            if (check.Length > 0)
            {
                try
                {
                    check = check.Substring(0, check.Length - 1);
                    // An empty list here means every product in StateHT was ticked.
                    if (all)
                        check = "";
                    // An open CDFrm is refreshed and raised instead of a second one being opened.
                    FenreRex.CD.CDFrm cdfrm = GetWin("CDFrm") as FenreRex.CD.CDFrm;
                    if (cdfrm != null)
                    {
                        cdfrm.initdtProductList(check);
                        cdfrm.WindowState = FormWindowState.Normal;
                        cdfrm.BringToFront();
                        return;
                    }
                    // A new CD window is created in the same MDI container.
                    cdfrm = new FenreRex.CD.CDFrm(check);
                    cdfrm.MdiParent = this.MdiParent;
                    cdfrm.Show();
                }
                catch (Exception err)
                {
                    MessageBox.Show(err.Message);
                }
            }
            else
            {
                MessageBox.Show("请选择要发布的产品");
            }
        }
        #endregion

        #region 获取已打开窗体
        /// <summary>
        /// Returns the first open form of the application whose Name matches exactly, case
        /// included, or null. Unlike IsExist, it is not limited to MDI children.
        /// </summary>
        private Form GetWin(string FormName)
        {
            foreach (Form VarWin in Application.OpenForms)
            {
                if (VarWin.Name == FormName)
                {
                    return VarWin;
                }
            }
            return null;
        }
        #endregion

        private void dataGridView1_RowEnter(object sender, DataGridViewCellEventArgs e)
        {

        }

        private void dataGridView1_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex > -1)
            {
                // Column 0 is the ViewFlag check column added first by GetColumns.
                if (e.ColumnIndex == 0)
                {
                    // Posts an Enter keystroke to the focused control. In the grid, Enter commits
                    // the pending cell edit, and CellValueChanged is raised for the check cell.
                    SendKeys.Send("{Enter}");
                }
            }
        }

        //特殊的列设定(为gridview)
        private void dataGridView1_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {

        }
        #region 获取列名
        /// <summary>
        /// Binds dser to the grid and rebuilds its columns from the layout file. Three fixed
        /// columns come first, then each optional column the file enables, in the order written
        /// below.
        /// </summary>
        private void GetColumns()
        {
            try
            {
                // The INI has one section per data column. Its Visible key holds an integer and
                // its Title key holds the header text.
                LayerOut layerOut = new LayerOut(Application.StartupPath + "\\FormLayout\\列名设置.ini");
                // With automatic columns off, the grid shows only the columns added below.
                dataGridView1.AutoGenerateColumns = false;

                // Copies each row's tick from StateHT into its ViewFlag column before binding. An
                // id with no StateHT entry throws here. The outer catch then skips everything
                // below, and the grid keeps its previous binding and columns.
                for (int i = 0; i < dser.Rows.Count; i++)
                {
                    string id = dser.Rows[i]["Prd_ID"].ToString();
                    bool flag = Convert.ToBoolean(StateHT[id].ToString());
                    dser.Rows[i]["ViewFlag"] = flag;
                }
                // Binding comes before the columns are rebuilt. Clearing then removes the columns
                // from the previous call.
                dataGridView1.DataSource = dser;

                dataGridView1.Columns.Clear();
                // Tick column at index 0, bound to ViewFlag. dataGridView1_CellValueChanged and
                // dataGridView1_CellClick rely on index 0.
                DataGridViewCheckBoxColumn CheckColumn = new DataGridViewCheckBoxColumn();
                CheckColumn.HeaderText = layerOut.IniReadValue("FCHECKED", "Title");
                CheckColumn.DataPropertyName = "ViewFlag";
                // The column is hidden, so users cannot tick rows in this grid directly.
                CheckColumn.Visible = false;
                CheckColumn.ReadOnly = false;
                CheckColumn.Frozen = true;
                CheckColumn.Width = 40;
                dataGridView1.Columns.Add(CheckColumn);



                // ID column at index 1, named "ID". tsmDeleteProduct_Click reads it by that name,
                // and the other row handlers read it as Cells[1].
                DataGridViewTextBoxColumn ID = new DataGridViewTextBoxColumn();
                ID.HeaderText = "ID";
                ID.Name = "ID";
                ID.DataPropertyName = "Prd_ID";
                ID.Visible = true;
                ID.ReadOnly = true;
                // The first three columns are frozen, so they stay at the left while the other
                // columns scroll sideways.
                ID.Frozen = true;
                dataGridView1.Columns.Add(ID);


                // The item number is always shown, whatever the layout file says.
                DataGridViewTextBoxColumn Prd_ItemNo = new DataGridViewTextBoxColumn();
                Prd_ItemNo.HeaderText = "货号";
                Prd_ItemNo.DataPropertyName = "Prd_ItemNo";
                Prd_ItemNo.Visible = true;
                Prd_ItemNo.ReadOnly = true;
                Prd_ItemNo.Frozen = true;
                dataGridView1.Columns.Add(Prd_ItemNo);


                // Each optional column is added only when its Visible value is nonzero. For
                // example, "1" shows it and "0" leaves it out. A non-numeric value throws, and the
                // outer catch stops all remaining columns. The Visible assignment inside repeats
                // the same test, so an added column is always visible.
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_ItemNo1", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_ItemNo1 = new DataGridViewTextBoxColumn();
                    Prd_ItemNo1.HeaderText = layerOut.IniReadValue("Prd_ItemNo1", "Title");
                    Prd_ItemNo1.DataPropertyName = "Prd_ItemNo1";
                    Prd_ItemNo1.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_ItemNo1", "Visible")));
                    Prd_ItemNo1.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_ItemNo1);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_ItemNo2", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_ItemNo2 = new DataGridViewTextBoxColumn();
                    Prd_ItemNo2.HeaderText = layerOut.IniReadValue("Prd_ItemNo2", "Title");
                    Prd_ItemNo2.DataPropertyName = "Prd_ItemNo2";
                    Prd_ItemNo2.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_ItemNo2", "Visible")));
                    Prd_ItemNo2.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_ItemNo2);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_ItemNo3", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_ItemNo3 = new DataGridViewTextBoxColumn();
                    Prd_ItemNo3.HeaderText = layerOut.IniReadValue("Prd_ItemNo3", "Title");
                    Prd_ItemNo3.DataPropertyName = "Prd_ItemNo3";
                    Prd_ItemNo3.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_ItemNo3", "Visible")));
                    Prd_ItemNo3.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_ItemNo3);
                }
                // DataPropertyName must match a column name in dser exactly, or the grid column
                // shows empty cells.
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_CName", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_CName = new DataGridViewTextBoxColumn();
                    Prd_CName.HeaderText = layerOut.IniReadValue("Prd_CName", "Title");
                    Prd_CName.DataPropertyName = "Prd_CName";
                    Prd_CName.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_CName", "Visible")));
                    Prd_CName.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_CName);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_EName", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_EName = new DataGridViewTextBoxColumn();
                    Prd_EName.HeaderText = layerOut.IniReadValue("Prd_EName", "Title");
                    Prd_EName.DataPropertyName = "Prd_EName";
                    Prd_EName.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_EName", "Visible")));
                    dataGridView1.Columns.Add(Prd_EName);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("BG_CName", "Visible"))))
                {
                    DataGridViewTextBoxColumn BG_CName = new DataGridViewTextBoxColumn();
                    BG_CName.HeaderText = layerOut.IniReadValue("BG_CName", "Title");
                    BG_CName.DataPropertyName = "BG_CName";
                    BG_CName.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("BG_CName", "Visible")));
                    BG_CName.ReadOnly = true;
                    dataGridView1.Columns.Add(BG_CName);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("BG_EName", "Visible"))))
                {
                    DataGridViewTextBoxColumn BG_EName = new DataGridViewTextBoxColumn();
                    BG_EName.HeaderText = layerOut.IniReadValue("BG_EName", "Title");
                    BG_EName.DataPropertyName = "BG_EName";
                    BG_EName.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("BG_EName", "Visible")));
                    BG_EName.ReadOnly = true;
                    dataGridView1.Columns.Add(BG_EName);
                }
                // Prd_BarCode is the column the quick search filters when the barcode option is
                // chosen. The separate barcode column further down is a different field.
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_BarCode", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_BarCode = new DataGridViewTextBoxColumn();
                    Prd_BarCode.HeaderText = layerOut.IniReadValue("Prd_BarCode", "Title");
                    Prd_BarCode.DataPropertyName = "Prd_BarCode";
                    Prd_BarCode.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_BarCode", "Visible")));
                    Prd_BarCode.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_BarCode);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("HS", "Visible"))))
                {
                    DataGridViewTextBoxColumn HS = new DataGridViewTextBoxColumn();
                    HS.HeaderText = layerOut.IniReadValue("HS", "Title");
                    HS.DataPropertyName = "HS";
                    HS.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("HS", "Visible")));
                    HS.ReadOnly = true;
                    dataGridView1.Columns.Add(HS);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_GG", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_GG = new DataGridViewTextBoxColumn();
                    Prd_GG.HeaderText = layerOut.IniReadValue("Prd_GG", "Title");
                    Prd_GG.DataPropertyName = "Prd_GG";
                    Prd_GG.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_GG", "Visible")));
                    Prd_GG.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_GG);
                }
                // Columns appear in the order they are added here. The designer lets users drag
                // them to another order while the grid is shown.
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Size", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_Size = new DataGridViewTextBoxColumn();
                    Prd_Size.HeaderText = layerOut.IniReadValue("Prd_Size", "Title");
                    Prd_Size.DataPropertyName = "Prd_Size";
                    Prd_Size.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Size", "Visible")));
                    Prd_Size.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_Size);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_cp_l", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_cp_l = new DataGridViewTextBoxColumn();
                    Prd_cp_l.HeaderText = layerOut.IniReadValue("Prd_cp_l", "Title");
                    Prd_cp_l.DataPropertyName = "Prd_cp_l";
                    Prd_cp_l.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_cp_l", "Visible")));
                    Prd_cp_l.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_cp_l);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_cp_w", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_cp_w = new DataGridViewTextBoxColumn();
                    Prd_cp_w.HeaderText = layerOut.IniReadValue("Prd_cp_w", "Title");
                    Prd_cp_w.DataPropertyName = "Prd_cp_w";
                    Prd_cp_w.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_cp_w", "Visible")));
                    Prd_cp_w.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_cp_w);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_cp_h", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_cp_h = new DataGridViewTextBoxColumn();
                    Prd_cp_h.HeaderText = layerOut.IniReadValue("Prd_cp_h", "Title");
                    Prd_cp_h.DataPropertyName = "Prd_cp_h";
                    Prd_cp_h.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_cp_h", "Visible")));
                    Prd_cp_h.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_cp_h);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_cp_nw", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_cp_nw = new DataGridViewTextBoxColumn();
                    Prd_cp_nw.HeaderText = layerOut.IniReadValue("Prd_cp_nw", "Title");
                    Prd_cp_nw.DataPropertyName = "Prd_cp_nw";
                    Prd_cp_nw.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_cp_nw", "Visible")));
                    Prd_cp_nw.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_cp_nw);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_cp_nwunit", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_cp_nwunit = new DataGridViewTextBoxColumn();
                    Prd_cp_nwunit.HeaderText = layerOut.IniReadValue("Prd_cp_nwunit", "Title");
                    Prd_cp_nwunit.DataPropertyName = "Prd_cp_nwunit";
                    Prd_cp_nwunit.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_cp_nwunit", "Visible")));
                    Prd_cp_nwunit.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_cp_nwunit);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_cp_nwunitE", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_cp_nwunitE = new DataGridViewTextBoxColumn();
                    Prd_cp_nwunitE.HeaderText = layerOut.IniReadValue("Prd_cp_nwunitE", "Title");
                    Prd_cp_nwunitE.DataPropertyName = "Prd_cp_nwunitE";
                    Prd_cp_nwunitE.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_cp_nwunitE", "Visible")));
                    Prd_cp_nwunitE.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_cp_nwunitE);
                }
                // Unit columns come in pairs, the plain name and an E-suffixed name, each governed
                // by its own INI section.
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Capacity", "Visible"))))
                {
                    DataGridViewTextBoxColumn Capacity = new DataGridViewTextBoxColumn();
                    Capacity.HeaderText = layerOut.IniReadValue("Capacity", "Title");
                    Capacity.DataPropertyName = "Capacity";
                    Capacity.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Capacity", "Visible")));
                    Capacity.ReadOnly = true;
                    dataGridView1.Columns.Add(Capacity);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Capacity_Unit", "Visible"))))
                {
                    DataGridViewTextBoxColumn Capacity_Unit = new DataGridViewTextBoxColumn();
                    Capacity_Unit.HeaderText = layerOut.IniReadValue("Capacity_Unit", "Title");
                    Capacity_Unit.DataPropertyName = "Capacity_Unit";
                    Capacity_Unit.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Capacity_Unit", "Visible")));
                    Capacity_Unit.ReadOnly = true;
                    dataGridView1.Columns.Add(Capacity_Unit);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Capacity_UnitE", "Visible"))))
                {
                    DataGridViewTextBoxColumn Capacity_UnitE = new DataGridViewTextBoxColumn();
                    Capacity_UnitE.HeaderText = layerOut.IniReadValue("Capacity_UnitE", "Title");
                    Capacity_UnitE.DataPropertyName = "Capacity_UnitE";
                    Capacity_UnitE.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Capacity_UnitE", "Visible")));
                    Capacity_UnitE.ReadOnly = true;
                    dataGridView1.Columns.Add(Capacity_UnitE);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_CUnit", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_CUnit = new DataGridViewTextBoxColumn();
                    Prd_CUnit.HeaderText = layerOut.IniReadValue("Prd_CUnit", "Title");
                    Prd_CUnit.DataPropertyName = "Prd_CUnit";
                    Prd_CUnit.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_CUnit", "Visible")));
                    Prd_CUnit.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_CUnit);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_EUnit", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_EUnit = new DataGridViewTextBoxColumn();
                    Prd_EUnit.HeaderText = layerOut.IniReadValue("Prd_EUnit", "Title");
                    Prd_EUnit.DataPropertyName = "Prd_EUnit";
                    Prd_EUnit.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_EUnit", "Visible")));
                    Prd_EUnit.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_EUnit);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Type", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_Type = new DataGridViewTextBoxColumn();
                    Prd_Type.HeaderText = layerOut.IniReadValue("Prd_Type", "Title");
                    Prd_Type.DataPropertyName = "Prd_Type";
                    Prd_Type.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Type", "Visible")));
                    Prd_Type.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_Type);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("SetSL", "Visible"))))
                {
                    DataGridViewTextBoxColumn SetSL = new DataGridViewTextBoxColumn();
                    SetSL.HeaderText = layerOut.IniReadValue("SetSL", "Title");
                    SetSL.DataPropertyName = "SetSL";
                    SetSL.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("SetSL", "Visible")));
                    SetSL.ReadOnly = true;
                    dataGridView1.Columns.Add(SetSL);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Term", "Visible"))))
                {
                    DataGridViewTextBoxColumn Term = new DataGridViewTextBoxColumn();
                    Term.HeaderText = layerOut.IniReadValue("Term", "Title");
                    Term.DataPropertyName = "Term";
                    Term.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Term", "Visible")));
                    Term.ReadOnly = true;
                    dataGridView1.Columns.Add(Term);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("TermParm", "Visible"))))
                {
                    DataGridViewTextBoxColumn TermParm = new DataGridViewTextBoxColumn();
                    TermParm.HeaderText = layerOut.IniReadValue("TermParm", "Title");
                    TermParm.DataPropertyName = "TermParm";
                    TermParm.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("TermParm", "Visible")));
                    TermParm.ReadOnly = true;
                    dataGridView1.Columns.Add(TermParm);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Expression", "Visible"))))
                {
                    DataGridViewTextBoxColumn Expression = new DataGridViewTextBoxColumn();
                    Expression.HeaderText = layerOut.IniReadValue("Expression", "Title");
                    Expression.DataPropertyName = "Expression";
                    Expression.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Expression", "Visible")));
                    Expression.ReadOnly = true;
                    dataGridView1.Columns.Add(Expression);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("BoxSize", "Visible"))))
                {
                    DataGridViewTextBoxColumn BoxSize = new DataGridViewTextBoxColumn();
                    BoxSize.HeaderText = layerOut.IniReadValue("BoxSize", "Title");
                    BoxSize.DataPropertyName = "BoxSize";
                    BoxSize.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("BoxSize", "Visible")));
                    BoxSize.ReadOnly = true;
                    dataGridView1.Columns.Add(BoxSize);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("PublicDate", "Visible"))))
                {
                    DataGridViewTextBoxColumn PublicDate = new DataGridViewTextBoxColumn();
                    PublicDate.HeaderText = layerOut.IniReadValue("PublicDate", "Title");
                    PublicDate.DataPropertyName = "PublicDate";
                    PublicDate.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("PublicDate", "Visible")));
                    PublicDate.ReadOnly = true;
                    dataGridView1.Columns.Add(PublicDate);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Place", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_Place = new DataGridViewTextBoxColumn();
                    Prd_Place.HeaderText = layerOut.IniReadValue("Prd_Place", "Title");
                    Prd_Place.DataPropertyName = "Prd_Place";
                    Prd_Place.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Place", "Visible")));
                    Prd_Place.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_Place);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Note", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_Note = new DataGridViewTextBoxColumn();
                    Prd_Note.HeaderText = layerOut.IniReadValue("Prd_Note", "Title");
                    Prd_Note.DataPropertyName = "Prd_Note";
                    Prd_Note.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Note", "Visible")));
                    Prd_Note.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_Note);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("DesignType", "Visible"))))
                {
                    DataGridViewTextBoxColumn DesignType = new DataGridViewTextBoxColumn();
                    DesignType.HeaderText = layerOut.IniReadValue("DesignType", "Title");
                    DesignType.DataPropertyName = "DesignType";
                    DesignType.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("DesignType", "Visible")));
                    DesignType.ReadOnly = true;
                    dataGridView1.Columns.Add(DesignType);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Design_Emp_Name", "Visible"))))
                {
                    DataGridViewTextBoxColumn Design_Emp_Name = new DataGridViewTextBoxColumn();
                    Design_Emp_Name.HeaderText = layerOut.IniReadValue("Design_Emp_Name", "Title");
                    Design_Emp_Name.DataPropertyName = "Design_Emp_Name";
                    Design_Emp_Name.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Design_Emp_Name", "Visible")));
                    Design_Emp_Name.ReadOnly = true;
                    dataGridView1.Columns.Add(Design_Emp_Name);

                }
                // These field names match those that CreateDataSet builds from 'CField' and
                // orderno, so the grid can show the values the first tree filters on.
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField1", "Visible"))))
                {
                    DataGridViewTextBoxColumn CField1 = new DataGridViewTextBoxColumn();
                    CField1.HeaderText = layerOut.IniReadValue("CField1", "Title");
                    CField1.DataPropertyName = "CField1";
                    CField1.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField1", "Visible")));
                    CField1.ReadOnly = true;
                    dataGridView1.Columns.Add(CField1);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField2", "Visible"))))
                {
                    DataGridViewTextBoxColumn CField2 = new DataGridViewTextBoxColumn();
                    CField2.HeaderText = layerOut.IniReadValue("CField2", "Title");
                    CField2.DataPropertyName = "CField2";
                    CField2.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField2", "Visible")));
                    CField2.ReadOnly = true;
                    dataGridView1.Columns.Add(CField2);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField3", "Visible"))))
                {
                    DataGridViewTextBoxColumn CField3 = new DataGridViewTextBoxColumn();
                    CField3.HeaderText = layerOut.IniReadValue("CField3", "Title");
                    CField3.DataPropertyName = "CField3";
                    CField3.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField3", "Visible")));
                    CField3.ReadOnly = true;
                    dataGridView1.Columns.Add(CField3);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField4", "Visible"))))
                {
                    DataGridViewTextBoxColumn CField4 = new DataGridViewTextBoxColumn();
                    CField4.HeaderText = layerOut.IniReadValue("CField4", "Title");
                    CField4.DataPropertyName = "CField4";
                    CField4.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField4", "Visible")));
                    CField4.ReadOnly = true;
                    dataGridView1.Columns.Add(CField4);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField5", "Visible"))))
                {
                    DataGridViewTextBoxColumn CField5 = new DataGridViewTextBoxColumn();
                    CField5.HeaderText = layerOut.IniReadValue("CField5", "Title");
                    CField5.DataPropertyName = "CField5";
                    CField5.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField5", "Visible")));
                    CField5.ReadOnly = true;
                    dataGridView1.Columns.Add(CField5);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField6", "Visible"))))
                {
                    DataGridViewTextBoxColumn CField6 = new DataGridViewTextBoxColumn();
                    CField6.HeaderText = layerOut.IniReadValue("CField6", "Title");
                    CField6.DataPropertyName = "CField6";
                    CField6.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField6", "Visible")));
                    CField6.ReadOnly = true;
                    dataGridView1.Columns.Add(CField6);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField7", "Visible"))))
                {
                    DataGridViewTextBoxColumn CField7 = new DataGridViewTextBoxColumn();
                    CField7.HeaderText = layerOut.IniReadValue("CField7", "Title");
                    CField7.DataPropertyName = "CField7";
                    CField7.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField7", "Visible")));
                    CField7.ReadOnly = true;
                    dataGridView1.Columns.Add(CField7);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField8", "Visible"))))
                {
                    DataGridViewTextBoxColumn CField8 = new DataGridViewTextBoxColumn();
                    CField8.HeaderText = layerOut.IniReadValue("CField8", "Title");
                    CField8.DataPropertyName = "CField8";
                    CField8.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("CField8", "Visible")));
                    CField8.ReadOnly = true;
                    dataGridView1.Columns.Add(CField8);
                }
                // English counterparts of the CField columns, enabled independently of them.
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField1", "Visible"))))
                {
                    DataGridViewTextBoxColumn EField1 = new DataGridViewTextBoxColumn();
                    EField1.HeaderText = layerOut.IniReadValue("EField1", "Title");
                    EField1.DataPropertyName = "EField1";
                    EField1.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField1", "Visible")));
                    EField1.ReadOnly = true;
                    dataGridView1.Columns.Add(EField1);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField2", "Visible"))))
                {
                    DataGridViewTextBoxColumn EField2 = new DataGridViewTextBoxColumn();
                    EField2.HeaderText = layerOut.IniReadValue("EField2", "Title");
                    EField2.DataPropertyName = "EField2";
                    EField2.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField2", "Visible")));
                    EField2.ReadOnly = true;

                    EField2.ReadOnly = true;
                    dataGridView1.Columns.Add(EField2);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField3", "Visible"))))
                {
                    DataGridViewTextBoxColumn EField3 = new DataGridViewTextBoxColumn();
                    EField3.HeaderText = layerOut.IniReadValue("EField3", "Title");
                    EField3.DataPropertyName = "EField3";
                    EField3.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField3", "Visible")));
                    EField3.ReadOnly = true;
                    dataGridView1.Columns.Add(EField3);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField4", "Visible"))))
                {
                    DataGridViewTextBoxColumn EField4 = new DataGridViewTextBoxColumn();
                    EField4.HeaderText = layerOut.IniReadValue("EField4", "Title");
                    EField4.DataPropertyName = "EField4";
                    EField4.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField4", "Visible")));
                    EField4.ReadOnly = true;
                    dataGridView1.Columns.Add(EField4);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField5", "Visible"))))
                {
                    DataGridViewTextBoxColumn EField5 = new DataGridViewTextBoxColumn();
                    EField5.HeaderText = layerOut.IniReadValue("EField5", "Title");
                    EField5.DataPropertyName = "EField5";
                    EField5.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField5", "Visible")));
                    EField5.ReadOnly = true;
                    dataGridView1.Columns.Add(EField5);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField6", "Visible"))))
                {
                    DataGridViewTextBoxColumn EField6 = new DataGridViewTextBoxColumn();
                    EField6.HeaderText = layerOut.IniReadValue("EField6", "Title");
                    EField6.DataPropertyName = "EField6";
                    EField6.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField6", "Visible")));
                    EField6.ReadOnly = true;
                    dataGridView1.Columns.Add(EField6);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField7", "Visible"))))
                {
                    DataGridViewTextBoxColumn EField7 = new DataGridViewTextBoxColumn();
                    EField7.HeaderText = layerOut.IniReadValue("EField7", "Title");
                    EField7.DataPropertyName = "EField7";
                    EField7.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField7", "Visible")));
                    EField7.ReadOnly = true;
                    dataGridView1.Columns.Add(EField7);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField8", "Visible"))))
                {
                    DataGridViewTextBoxColumn EField8 = new DataGridViewTextBoxColumn();
                    EField8.HeaderText = layerOut.IniReadValue("EField8", "Title");
                    EField8.DataPropertyName = "EField8";
                    EField8.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("EField8", "Visible")));
                    EField8.ReadOnly = true;
                    dataGridView1.Columns.Add(EField8);
                }
                // TreeId is the column that a second-tree click filters with TreeId in(...).
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("TreeId", "Visible"))))
                {
                    DataGridViewTextBoxColumn TreeId = new DataGridViewTextBoxColumn();
                    TreeId.HeaderText = layerOut.IniReadValue("TreeId", "Title");
                    TreeId.DataPropertyName = "TreeId";
                    TreeId.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("TreeId", "Visible")));
                    TreeId.ReadOnly = true;
                    dataGridView1.Columns.Add(TreeId);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("PackingType", "Visible"))))
                {
                    DataGridViewTextBoxColumn PackingType = new DataGridViewTextBoxColumn();
                    PackingType.HeaderText = layerOut.IniReadValue("PackingType", "Title");
                    PackingType.DataPropertyName = "PackingType";
                    PackingType.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("PackingType", "Visible")));
                    PackingType.ReadOnly = true;
                    dataGridView1.Columns.Add(PackingType);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("PackingTypeE", "Visible"))))
                {
                    DataGridViewTextBoxColumn PackingTypeE = new DataGridViewTextBoxColumn();
                    PackingTypeE.HeaderText = layerOut.IniReadValue("PackingTypeE", "Title");
                    PackingTypeE.DataPropertyName = "PackingTypeE";
                    PackingTypeE.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("PackingTypeE", "Visible")));
                    PackingTypeE.ReadOnly = true;
                    dataGridView1.Columns.Add(PackingTypeE);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Inner", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_Inner = new DataGridViewTextBoxColumn();
                    Prd_Inner.HeaderText = layerOut.IniReadValue("Prd_Inner", "Title");
                    Prd_Inner.DataPropertyName = "Prd_Inner";
                    Prd_Inner.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Inner", "Visible")));
                    Prd_Inner.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_Inner);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_InnerUnit", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_InnerUnit = new DataGridViewTextBoxColumn();
                    Prd_InnerUnit.HeaderText = layerOut.IniReadValue("Prd_InnerUnit", "Title");
                    Prd_InnerUnit.DataPropertyName = "Prd_InnerUnit";
                    Prd_InnerUnit.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_InnerUnit", "Visible")));
                    Prd_InnerUnit.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_InnerUnit);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_InnerUnitE", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_InnerUnitE = new DataGridViewTextBoxColumn();
                    Prd_InnerUnitE.HeaderText = layerOut.IniReadValue("Prd_InnerUnitE", "Title");
                    Prd_InnerUnitE.DataPropertyName = "Prd_InnerUnitE";
                    Prd_InnerUnitE.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_InnerUnitE", "Visible")));
                    Prd_InnerUnitE.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_InnerUnitE);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("IPackingType", "Visible"))))
                {
                    DataGridViewTextBoxColumn IPackingType = new DataGridViewTextBoxColumn();
                    IPackingType.HeaderText = layerOut.IniReadValue("IPackingType", "Title");
                    IPackingType.DataPropertyName = "IPackingType";
                    IPackingType.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("IPackingType", "Visible")));
                    IPackingType.ReadOnly = true;
                    dataGridView1.Columns.Add(IPackingType);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("IPackingTypeE", "Visible"))))
                {
                    DataGridViewTextBoxColumn IPackingTypeE = new DataGridViewTextBoxColumn();
                    IPackingTypeE.HeaderText = layerOut.IniReadValue("IPackingTypeE", "Title");
                    IPackingTypeE.DataPropertyName = "IPackingTypeE";
                    IPackingTypeE.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("IPackingTypeE", "Visible")));
                    IPackingTypeE.ReadOnly = true;
                    dataGridView1.Columns.Add(IPackingTypeE);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Middle", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_Middle = new DataGridViewTextBoxColumn();
                    Prd_Middle.HeaderText = layerOut.IniReadValue("Prd_Middle", "Title");
                    Prd_Middle.DataPropertyName = "Prd_Middle";
                    Prd_Middle.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Middle", "Visible")));
                    Prd_Middle.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_Middle);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_MiddleUnit", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_MiddleUnit = new DataGridViewTextBoxColumn();
                    Prd_MiddleUnit.HeaderText = layerOut.IniReadValue("Prd_MiddleUnit", "Title");
                    Prd_MiddleUnit.DataPropertyName = "Prd_MiddleUnit";
                    Prd_MiddleUnit.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_MiddleUnit", "Visible")));
                    Prd_MiddleUnit.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_MiddleUnit);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_MiddleUnitE", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_MiddleUnitE = new DataGridViewTextBoxColumn();
                    Prd_MiddleUnitE.HeaderText = layerOut.IniReadValue("Prd_MiddleUnitE", "Title");
                    Prd_MiddleUnitE.DataPropertyName = "Prd_MiddleUnitE";
                    Prd_MiddleUnitE.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_MiddleUnitE", "Visible")));
                    Prd_MiddleUnitE.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_MiddleUnitE);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("MPackingType", "Visible"))))
                {
                    DataGridViewTextBoxColumn MPackingType = new DataGridViewTextBoxColumn();
                    MPackingType.HeaderText = layerOut.IniReadValue("MPackingType", "Title");
                    MPackingType.DataPropertyName = "MPackingType";
                    MPackingType.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("MPackingType", "Visible")));
                    MPackingType.ReadOnly = true;
                    dataGridView1.Columns.Add(MPackingType);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("MPackingTypeE", "Visible"))))
                {
                    DataGridViewTextBoxColumn MPackingTypeE = new DataGridViewTextBoxColumn();
                    MPackingTypeE.HeaderText = layerOut.IniReadValue("MPackingTypeE", "Title");
                    MPackingTypeE.DataPropertyName = "MPackingTypeE";
                    MPackingTypeE.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("MPackingTypeE", "Visible")));
                    MPackingTypeE.ReadOnly = true;
                    dataGridView1.Columns.Add(MPackingTypeE);
                }
                // Carton, middle-box and product dimensions each have their own section, so each
                // can be shown or hidden alone.
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Ctn", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_Ctn = new DataGridViewTextBoxColumn();
                    Prd_Ctn.HeaderText = layerOut.IniReadValue("Prd_Ctn", "Title");
                    Prd_Ctn.DataPropertyName = "Prd_Ctn";
                    Prd_Ctn.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Ctn", "Visible")));
                    Prd_Ctn.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_Ctn);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Box_l", "Visible"))))
                {
                    DataGridViewTextBoxColumn Box_l = new DataGridViewTextBoxColumn();
                    Box_l.HeaderText = layerOut.IniReadValue("Box_l", "Title");
                    Box_l.DataPropertyName = "Box_l";
                    Box_l.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Box_l", "Visible")));
                    Box_l.ReadOnly = true;
                    dataGridView1.Columns.Add(Box_l);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Box_w", "Visible"))))
                {
                    DataGridViewTextBoxColumn Box_w = new DataGridViewTextBoxColumn();
                    Box_w.HeaderText = layerOut.IniReadValue("Box_w", "Title");
                    Box_w.DataPropertyName = "Box_w";
                    Box_w.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Box_w", "Visible")));
                    Box_w.ReadOnly = true;
                    dataGridView1.Columns.Add(Box_w);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Box_h", "Visible"))))
                {
                    DataGridViewTextBoxColumn Box_h = new DataGridViewTextBoxColumn();
                    Box_h.HeaderText = layerOut.IniReadValue("Box_h", "Title");
                    Box_h.DataPropertyName = "Box_h";
                    Box_h.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Box_h", "Visible")));
                    Box_h.ReadOnly = true;
                    dataGridView1.Columns.Add(Box_h);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("MBox_l", "Visible"))))
                {
                    DataGridViewTextBoxColumn MBox_l = new DataGridViewTextBoxColumn();
                    MBox_l.HeaderText = layerOut.IniReadValue("MBox_l", "Title");
                    MBox_l.DataPropertyName = "MBox_l";
                    MBox_l.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("MBox_l", "Visible")));
                    MBox_l.ReadOnly = true;
                    dataGridView1.Columns.Add(MBox_l);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("MBox_w", "Visible"))))
                {
                    DataGridViewTextBoxColumn MBox_w = new DataGridViewTextBoxColumn();
                    MBox_w.HeaderText = layerOut.IniReadValue("MBox_w", "Title");
                    MBox_w.DataPropertyName = "MBox_w";
                    MBox_w.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("MBox_w", "Visible")));
                    MBox_w.ReadOnly = true;
                    dataGridView1.Columns.Add(MBox_w);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("MBox_h", "Visible"))))
                {
                    DataGridViewTextBoxColumn MBox_h = new DataGridViewTextBoxColumn();
                    MBox_h.HeaderText = layerOut.IniReadValue("MBox_h", "Title");
                    MBox_h.DataPropertyName = "MBox_h";
                    MBox_h.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("MBox_h", "Visible")));
                    MBox_h.ReadOnly = true;
                    dataGridView1.Columns.Add(MBox_h);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_l", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_l = new DataGridViewTextBoxColumn();
                    Prd_l.HeaderText = layerOut.IniReadValue("Prd_l", "Title");
                    Prd_l.DataPropertyName = "Prd_l";
                    Prd_l.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_l", "Visible")));
                    Prd_l.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_l);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_w", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_w = new DataGridViewTextBoxColumn();
                    Prd_w.HeaderText = layerOut.IniReadValue("Prd_w", "Title");
                    Prd_w.DataPropertyName = "Prd_w";
                    Prd_w.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_w", "Visible")));
                    Prd_w.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_w);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_h", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_h = new DataGridViewTextBoxColumn();
                    Prd_h.HeaderText = layerOut.IniReadValue("Prd_h", "Title");
                    Prd_h.DataPropertyName = "Prd_h";
                    Prd_h.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_h", "Visible")));
                    Prd_h.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_h);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Vol", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_Vol = new DataGridViewTextBoxColumn();
                    Prd_Vol.HeaderText = layerOut.IniReadValue("Prd_Vol", "Title");
                    Prd_Vol.DataPropertyName = "Prd_Vol";
                    Prd_Vol.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_Vol", "Visible")));
                    Prd_Vol.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_Vol);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_GW", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_GW = new DataGridViewTextBoxColumn();
                    Prd_GW.HeaderText = layerOut.IniReadValue("Prd_GW", "Title");
                    Prd_GW.DataPropertyName = "Prd_GW";
                    Prd_GW.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_GW", "Visible")));
                    Prd_GW.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_GW);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_NW", "Visible"))))
                {
                    DataGridViewTextBoxColumn Prd_NW = new DataGridViewTextBoxColumn();
                    Prd_NW.HeaderText = layerOut.IniReadValue("Prd_NW", "Title");
                    Prd_NW.DataPropertyName = "Prd_NW";
                    Prd_NW.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Prd_NW", "Visible")));
                    Prd_NW.ReadOnly = true;
                    dataGridView1.Columns.Add(Prd_NW);
                }

                // The cost and price columns below follow the same pattern. Only columns enabled
                // in the INI are added.
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost", "Visible"))))
                {
                    DataGridViewTextBoxColumn Cost = new DataGridViewTextBoxColumn();
                    Cost.HeaderText = layerOut.IniReadValue("Cost", "Title");
                    Cost.DataPropertyName = "Cost";
                    Cost.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost", "Visible")));
                    Cost.ReadOnly = true;
                    dataGridView1.Columns.Add(Cost);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost_Memos", "Visible"))))
                {
                    DataGridViewTextBoxColumn Cost_Memos = new DataGridViewTextBoxColumn();
                    Cost_Memos.HeaderText = layerOut.IniReadValue("Cost_Memos", "Title");
                    Cost_Memos.DataPropertyName = "Cost_Memos";
                    Cost_Memos.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost_Memos", "Visible")));
                    Cost_Memos.ReadOnly = true;
                    dataGridView1.Columns.Add(Cost_Memos);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost1", "Visible"))))
                {
                    DataGridViewTextBoxColumn Cost1 = new DataGridViewTextBoxColumn();
                    Cost1.HeaderText = layerOut.IniReadValue("Cost1", "Title");
                    Cost1.DataPropertyName = "Cost1";
                    Cost1.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost1", "Visible")));
                    Cost1.ReadOnly = true;
                    dataGridView1.Columns.Add(Cost1);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost2", "Visible"))))
                {
                    DataGridViewTextBoxColumn Cost2 = new DataGridViewTextBoxColumn();
                    Cost2.HeaderText = layerOut.IniReadValue("Cost2", "Title");
                    Cost2.DataPropertyName = "Cost2";
                    Cost2.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost2", "Visible")));
                    Cost2.ReadOnly = true;
                    dataGridView1.Columns.Add(Cost2);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost3", "Visible"))))
                {
                    DataGridViewTextBoxColumn Cost3 = new DataGridViewTextBoxColumn();
                    Cost3.HeaderText = layerOut.IniReadValue("Cost3", "Title");
                    Cost3.DataPropertyName = "Cost3";
                    Cost3.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost3", "Visible")));
                    Cost3.ReadOnly = true;
                    dataGridView1.Columns.Add(Cost3);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost4", "Visible"))))
                {
                    DataGridViewTextBoxColumn Cost4 = new DataGridViewTextBoxColumn();
                    Cost4.HeaderText = layerOut.IniReadValue("Cost4", "Title");
                    Cost4.DataPropertyName = "Cost4";
                    Cost4.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost4", "Visible")));
                    Cost4.ReadOnly = true;
                    dataGridView1.Columns.Add(Cost4);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost5", "Visible"))))
                {
                    DataGridViewTextBoxColumn Cost5 = new DataGridViewTextBoxColumn();
                    Cost5.HeaderText = layerOut.IniReadValue("Cost5", "Title");
                    Cost5.DataPropertyName = "Cost5";
                    Cost5.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost5", "Visible")));
                    Cost5.ReadOnly = true;
                    dataGridView1.Columns.Add(Cost5);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost6", "Visible"))))
                {
                    DataGridViewTextBoxColumn Cost6 = new DataGridViewTextBoxColumn();
                    Cost6.HeaderText = layerOut.IniReadValue("Cost6", "Title");
                    Cost6.DataPropertyName = "Cost6";
                    Cost6.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost6", "Visible")));
                    Cost6.ReadOnly = true;
                    dataGridView1.Columns.Add(Cost6);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost7", "Visible"))))
                {
                    DataGridViewTextBoxColumn Cost7 = new DataGridViewTextBoxColumn();
                    Cost7.HeaderText = layerOut.IniReadValue("Cost7", "Title");
                    Cost7.DataPropertyName = "Cost7";
                    Cost7.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost7", "Visible")));
                    Cost7.ReadOnly = true;
                    dataGridView1.Columns.Add(Cost7);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost8", "Visible"))))
                {
                    DataGridViewTextBoxColumn Cost8 = new DataGridViewTextBoxColumn();
                    Cost8.HeaderText = layerOut.IniReadValue("Cost8", "Title");
                    Cost8.DataPropertyName = "Cost8";
                    Cost8.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Cost8", "Visible")));
                    Cost8.ReadOnly = true;
                    dataGridView1.Columns.Add(Cost8);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price1", "Visible"))))
                {
                    DataGridViewTextBoxColumn Price1 = new DataGridViewTextBoxColumn();
                    Price1.HeaderText = layerOut.IniReadValue("Price1", "Title");
                    Price1.DataPropertyName = "Price1";
                    Price1.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price1", "Visible")));
                    Price1.ReadOnly = true;
                    dataGridView1.Columns.Add(Price1);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price2", "Visible"))))
                {
                    DataGridViewTextBoxColumn Price2 = new DataGridViewTextBoxColumn();
                    Price2.HeaderText = layerOut.IniReadValue("Price2", "Title");
                    Price2.DataPropertyName = "Price2";
                    Price2.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price2", "Visible")));
                    Price2.ReadOnly = true;
                    dataGridView1.Columns.Add(Price2);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price3", "Visible"))))
                {
                    DataGridViewTextBoxColumn Price3 = new DataGridViewTextBoxColumn();
                    Price3.HeaderText = layerOut.IniReadValue("Price3", "Title");
                    Price3.DataPropertyName = "Price3";
                    Price3.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price3", "Visible")));
                    Price3.ReadOnly = true;
                    dataGridView1.Columns.Add(Price3);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price4", "Visible"))))
                {
                    DataGridViewTextBoxColumn Price4 = new DataGridViewTextBoxColumn();
                    Price4.HeaderText = layerOut.IniReadValue("Price4", "Title");
                    Price4.DataPropertyName = "Price4";
                    Price4.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price4", "Visible")));
                    Price4.ReadOnly = true;
                    dataGridView1.Columns.Add(Price4);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price5", "Visible"))))
                {
                    DataGridViewTextBoxColumn Price5 = new DataGridViewTextBoxColumn();
                    Price5.HeaderText = layerOut.IniReadValue("Price5", "Title");
                    Price5.DataPropertyName = "Price5";
                    Price5.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price5", "Visible")));
                    Price5.ReadOnly = true;
                    dataGridView1.Columns.Add(Price5);
                }

                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price6", "Visible"))))
                {
                    DataGridViewTextBoxColumn Price6 = new DataGridViewTextBoxColumn();
                    Price6.HeaderText = layerOut.IniReadValue("Price6", "Title");
                    Price6.DataPropertyName = "Price6";
                    Price6.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price6", "Visible")));
                    Price6.ReadOnly = true;
                    dataGridView1.Columns.Add(Price6);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price7", "Visible"))))
                {
                    DataGridViewTextBoxColumn Price7 = new DataGridViewTextBoxColumn();
                    Price7.HeaderText = layerOut.IniReadValue("Price7", "Title");
                    Price7.DataPropertyName = "Price7";
                    Price7.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price7", "Visible")));
                    Price7.ReadOnly = true;
                    dataGridView1.Columns.Add(Price7);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price8", "Visible"))))
                {
                    DataGridViewTextBoxColumn Price8 = new DataGridViewTextBoxColumn();
                    Price8.HeaderText = layerOut.IniReadValue("Price8", "Title");
                    Price8.DataPropertyName = "Price8";
                    Price8.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price8", "Visible")));
                    Price8.ReadOnly = true;
                    dataGridView1.Columns.Add(Price8);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price9", "Visible"))))
                {
                    DataGridViewTextBoxColumn Price9 = new DataGridViewTextBoxColumn();
                    Price9.HeaderText = layerOut.IniReadValue("Price9", "Title");
                    Price9.DataPropertyName = "Price9";
                    Price9.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price9", "Visible")));
                    Price9.ReadOnly = true;
                    dataGridView1.Columns.Add(Price9);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price10", "Visible"))))
                {
                    DataGridViewTextBoxColumn Price10 = new DataGridViewTextBoxColumn();
                    Price10.HeaderText = layerOut.IniReadValue("Price10", "Title");
                    Price10.DataPropertyName = "Price10";
                    Price10.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price10", "Visible")));
                    Price10.ReadOnly = true;
                    dataGridView1.Columns.Add(Price10);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price11", "Visible"))))
                {
                    DataGridViewTextBoxColumn Price11 = new DataGridViewTextBoxColumn();
                    Price11.HeaderText = layerOut.IniReadValue("Price11", "Title");
                    Price11.DataPropertyName = "Price11";
                    Price11.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price11", "Visible")));
                    Price11.ReadOnly = true;
                    dataGridView1.Columns.Add(Price11);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price12", "Visible"))))
                {
                    DataGridViewTextBoxColumn Price12 = new DataGridViewTextBoxColumn();
                    Price12.HeaderText = layerOut.IniReadValue("Price12", "Title");
                    Price12.DataPropertyName = "Price12";
                    Price12.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("Price12", "Visible")));
                    Price12.ReadOnly = true;
                    dataGridView1.Columns.Add(Price12);
                }
                // InDate is the column that the advanced search's date range filters on.
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("In_Emp_Name", "Visible"))))
                {
                    DataGridViewTextBoxColumn In_Emp_Name = new DataGridViewTextBoxColumn();
                    In_Emp_Name.HeaderText = layerOut.IniReadValue("In_Emp_Name", "Title");
                    In_Emp_Name.DataPropertyName = "In_Emp_Name";
                    In_Emp_Name.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("In_Emp_Name", "Visible")));
                    In_Emp_Name.ReadOnly = true;
                    dataGridView1.Columns.Add(In_Emp_Name);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("InDate", "Visible"))))
                {
                    DataGridViewTextBoxColumn InDate = new DataGridViewTextBoxColumn();
                    InDate.HeaderText = layerOut.IniReadValue("InDate", "Title");
                    InDate.DataPropertyName = "InDate";
                    InDate.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("InDate", "Visible")));
                    InDate.ReadOnly = true;
                    dataGridView1.Columns.Add(InDate);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("SH_Emp_Name", "Visible"))))
                {
                    DataGridViewTextBoxColumn SH_Emp_Name = new DataGridViewTextBoxColumn();
                    SH_Emp_Name.HeaderText = layerOut.IniReadValue("SH_Emp_Name", "Title");
                    SH_Emp_Name.DataPropertyName = "SH_Emp_Name";
                    SH_Emp_Name.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("SH_Emp_Name", "Visible")));
                    SH_Emp_Name.ReadOnly = true;
                    dataGridView1.Columns.Add(SH_Emp_Name);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("SHDate", "Visible"))))
                {
                    DataGridViewTextBoxColumn SHDate = new DataGridViewTextBoxColumn();
                    SHDate.HeaderText = layerOut.IniReadValue("SHDate", "Title");
                    SHDate.DataPropertyName = "SHDate";
                    SHDate.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("SHDate", "Visible")));
                    SHDate.ReadOnly = true;
                    dataGridView1.Columns.Add(SHDate);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("PrintFlag", "Visible"))))
                {
                    DataGridViewTextBoxColumn PrintFlag = new DataGridViewTextBoxColumn();
                    PrintFlag.HeaderText = layerOut.IniReadValue("PrintFlag", "Title");
                    PrintFlag.DataPropertyName = "PrintFlag";
                    PrintFlag.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("PrintFlag", "Visible")));
                    PrintFlag.ReadOnly = true;
                    dataGridView1.Columns.Add(PrintFlag);
                }
                // Different from Prd_BarCode above. Each has its own INI section.
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("barcode", "Visible"))))
                {
                    DataGridViewTextBoxColumn barcode = new DataGridViewTextBoxColumn();
                    barcode.HeaderText = layerOut.IniReadValue("barcode", "Title");
                    barcode.DataPropertyName = "barcode";
                    barcode.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("barcode", "Visible")));
                    barcode.ReadOnly = true;
                    dataGridView1.Columns.Add(barcode);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("ProviderId", "Visible"))))
                {
                    DataGridViewTextBoxColumn ProviderId = new DataGridViewTextBoxColumn();
                    ProviderId.HeaderText = layerOut.IniReadValue("ProviderId", "Title");
                    ProviderId.DataPropertyName = "ProviderId";
                    ProviderId.Visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("ProviderId", "Visible")));
                    ProviderId.ReadOnly = true;
                    dataGridView1.Columns.Add(ProviderId);
                }
                //图片路径列
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("PicturePath", "Visible"))))
                {
                    // The picture path is carried as a hidden, headerless column, so its value is
                    // bound but never shown.
                    DataGridViewTextBoxColumn PicturePath = new DataGridViewTextBoxColumn();
                    PicturePath.HeaderText = "";
                    PicturePath.DataPropertyName = "PicturePath";
                    PicturePath.Visible = false;
                    PicturePath.ReadOnly = true;
                    PicturePath.Width =0;
                    dataGridView1.Columns.Add(PicturePath);
                }


                //PictureName列
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("PictureName", "Visible"))))
                {
                    DataGridViewTextBoxColumn PictureName = new DataGridViewTextBoxColumn();
                    PictureName.HeaderText = layerOut.IniReadValue("PictureName", "Title");
                    // Bound to PictureName2, not PictureName, so dser must provide that column for
                    // values to appear.
                    PictureName.DataPropertyName = "PictureName2";
                    PictureName.Name = "PictureName2";
                    // The fixed header "图片" replaces the INI title set a few lines above, and the
                    // column is forced visible once enabled.
                    PictureName.HeaderText = "图片";
                    PictureName.Visible = true;
                    PictureName.ReadOnly = true;
                    dataGridView1.Columns.Add(PictureName);
                }

            }
            catch
            {
            }
        }
        #endregion
        private void tsbRptPrive_Click(object sender, System.EventArgs e)
        {

        }

        private void tsbRptProduct_Click(object sender, System.EventArgs e)
        {

        }

        private void dataGridView1_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            // Row index -1 is the header row, which has no check value.
            if (e.RowIndex != -1)
            {
                // The tick column's value is parsed as a bool. The Parse sits outside the try
                // blocks, so an empty value would throw out of this handler.
                if (Boolean.Parse((dataGridView1.Rows[e.RowIndex].Cells[0] as DataGridViewCheckBoxCell).Value.ToString()))
                {
                    try
                    {
                        //改变StateHT
                        string cname = dataGridView1.Rows[e.RowIndex].Cells[1].Value.ToString();
                        // Cells[1] is the ID column, so the new tick is stored under the product
                        // id.
                        StateHT[cname] = true;


                    }
                    catch
                    {
                    }
                }
                else
                {
                    try
                    {
                        string cname = dataGridView1.Rows[e.RowIndex].Cells[1].Value.ToString();
                        // An unticked cell stores false. The row then leaves the lists built by
                        // export, publish, print and bulk delete.
                        StateHT[cname] = false;
                    }
                    catch
                    {
                    }
                }
            }
        }

        /// <summary>
        /// Both radio handlers run on one switch, one for the button that clears and one for the
        /// button that sets, so SwitchTree runs twice.
        /// </summary>
        private void radioButton2_CheckedChanged(object sender, EventArgs e)
        {
            SwitchTree();
            // The old node belongs to the tree that was just hidden. Clearing it keeps menus and
            // imports from acting on it until a node in the visible tree is clicked.
            selectnode = null;
            isselected = false;
        }

        private void radioButton1_CheckedChanged(object sender, EventArgs e)
        {
            SwitchTree();
            selectnode = null;
            isselected = false;
        }

        /// <summary>
        /// 初始化树状列表(第二种列表)
        /// </summary>
        /// <param name="Nds"></param>
        /// <param name="parentId"></param>

        private void InitTree(TreeNodeCollection Nds, string parentId)
        {
            // Adds one node for each DTtree2 row whose pid equals parentId, then recurses with
            // that row's id. Rows (1, pid 0, "Toys") and (2, pid 1, "Cars") give "Toys" with the
            // child "Cars". A pid chain that loops back would recurse without end.
            DataView dv = new DataView();
            dv.Table = DTtree2;
            // The filter compares pid as quoted text, for example pid='0'.
            dv.RowFilter = "pid='" + parentId + "'";
            TreeNode tn;
            foreach (DataRowView dr in dv)
            {
                tn = new TreeNode();
                // Tag holds the category id, which the import, filter and edit handlers read. Name
                // is left empty, so only the root node is named "Categories".
                tn.Tag = dr["id"].ToString();
                // Tree language "1" shows sortName. Any other value shows nameEN.
                tn.Text = SetInfo.Treelanguage == "1" ? dr["sortName"].ToString() : dr["nameEN"].ToString();
                tn.ImageIndex = 0;
                Nds.Add(tn);
                String parentID = dr["pid"].ToString();
                // Each child's subtree is built before its next sibling.
                this.InitTree(tn.Nodes, tn.Tag.ToString());
            }
        }
        #region 选依结点信息(第二种列表)
        private void treeView2_MouseClick(object sender, System.Windows.Forms.MouseEventArgs e)
        {

            // MouseClick reports both buttons, so a right-click also selects the node for the
            // context menu.
            selectnode = treeView2.GetNodeAt(e.X, e.Y);

            if (selectnode == null)
            {
                isselected = false;
            }
            else
            {
                isselected = true;
                // Only a left click changes the product filter.
                if (e.Button == MouseButtons.Left)
                {
                    // A fresh list is created, because getallnode appends to whatever list holds.
                    list = new ArrayList();
                    if (isselected)
                    {
                        // Starts the id list for the IN clause. Ids are wrapped in single quotes
                        // as they stand.
                        string strwhere = " 1=1 and TreeId in(";

                        // A category shows its own products and those of every category below it.
                        // The root shows everything.
                        if (selectnode.Name != "Categories")
                        {
                            // For node 5 with children 3 and 7, list becomes 3, 7, 5.
                            getallnode(selectnode);
                            list.Add(selectnode.Tag.ToString());
                            for (int i = 0; i < list.Count; i++)
                            {
                                strwhere = strwhere + "'" + list[i] + "',";
                            }
                            // Drops the trailing comma, giving " 1=1 and TreeId in('3','7','5')".
                            strwhere = strwhere.Substring(0, strwhere.Length - 1);
                            strwhere += ")";                    
                        }
                        else 
                        {
                            // The root removes every category condition.
                            strwhere = " 1=1 ";
                        }

                        // The filter is stored on the static BLL.Product, so paging keeps using it
                        // until another search replaces it.
                        BLL.Product.Strwhere = strwhere;
                        getdate();
                    }
                }
            }
        }
        #endregion
        #region 数据操作2

        /// <summary>
        /// With no node selected, it adds a top-level category. With one selected, it adds a child
        /// of that node.
        /// </summary>
        private void menu2Add_Click(object sender, System.EventArgs e)
        {
            // isselected is false after a click on empty space or after switching trees.
            if (!isselected)
            {
                FormCommon frm = new FormCommon();
                DialogResult dr = frm.ShowDialog();
                if (dr == DialogResult.OK)
                {
                    strcomm = frm.strcomm;
                    strcommEN = frm.strcommEN;
                    // "root" makes insert use parent id "0".
                    insert("root");
                }
            }
            else
            {
                // Asks for names and adds the category under the selected node's id.
                contextAddSub();
            }
        }

        /// <summary>
        /// Adds a category under the selected node when type is "sub", otherwise at the top level,
        /// then rebuilds treeView2 from the database.
        /// </summary>
        private void insert(string type)
        {
            // Any value other than "sub" is treated as top level.
            if (type == "sub")
            {
                string strpid = selectnode.Tag.ToString();

                // The parent is the selected node's Tag. For the root node that Tag is "0", so the
                // result is also top level.
                ProductSort.Node_Add(strpid, strcomm, strcommEN);
            }
            else
                ProductSort.Node_Add("0", strcomm, strcommEN);


            try
            {
                // CreateTree2 clears every node in treeView2, including the "Categories" root
                // added at load. InitTree does not add that root back.
                CreateTree2();
                // Only rows whose pid is "0" and their descendants are rebuilt.
                InitTree(treeView2.Nodes, "0");
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }

        /// <summary>
        /// Shows the name dialog and, on OK, inserts a child of the selected node.
        /// </summary>
        private void contextAddSub()
        {
            FormCommon frm = new FormCommon();
            DialogResult dr = frm.ShowDialog();
            if (dr == DialogResult.OK)
            {
                strcomm = frm.strcomm;
                strcommEN = frm.strcommEN;
                insert("sub");
            }
        }
        #endregion
        #region 数据操作2

        /// <summary>
        /// Deletes the selected category, all categories under it, and every product in them,
        /// pictures included.
        /// </summary>
        private void menu2Del_Click(object sender, System.EventArgs e)
        {
            DialogResult dr = MessageBox.Show("确定要删除吗?", "提示", MessageBoxButtons.YesNo);
            // The view switches to grid mode whether or not the answer was Yes.
            tsbRecordMode_Click(sender, e);
            if (dr == DialogResult.Yes)
            {
                list = new ArrayList();
                // Nothing is deleted without a selected node, and no message is shown in that
                // case.
                if (isselected)
                {
                    getallnode(selectnode);
                    list.Add(selectnode.Tag.ToString());
                    // The descendants are handled first and the selected category last, following
                    // the order getallnode filled the list.
                    for (int i = 0; i < list.Count; i++)
                    {
                        try
                        {
                            // Lists the product ids in this category and deletes each one without
                            // asking.
                            DataTable dt = BLL.Product.GetIdList(list[i].ToString());
                            if (dt.Rows.Count > 0)
                            {
                                for (int j = 0; j < dt.Rows.Count; j++)
                                {
                                    BathDelProduct(dt.Rows[j][0].ToString());
                                }
                            }
                        }
                        catch
                        {
                        }
                        // The category row is deleted even if deleting one of its products failed,
                        // because the catch above swallows the failure.
                        ProductSort.Node_Del(list[i].ToString());

                    }
                    // The node and its subtree are removed from the view after all categories are
                    // handled.
                    selectnode.Remove();
                    MessageBox.Show("删除成功");
                }
            }
        }
        #endregion


        #region 数据操作2
        /// <summary>
        /// Renames the selected category through FormCommon, which receives the node's id.
        /// </summary>
        private void menu2Mdf_Click(object sender, System.EventArgs e)
        {
            if (isselected)
            {
                // The node's id is passed to FormCommon, and the new names come back in strcomm
                // and strcommEN.
                FormCommon frm = new FormCommon(selectnode.Tag.ToString());
                DialogResult dr = frm.ShowDialog();
                if (dr == DialogResult.OK)
                {
                    strcomm = frm.strcomm;
                    strcommEN = frm.strcommEN;
                    // Writes both names for the row with this id.
                    ProductSort.Node_Edit(selectnode.Tag.ToString(), strcomm, strcommEN);
                    // The node shows the Chinese name even when the tree language is English.
                    selectnode.Text = frm.strcomm;
                }
            }

        }
        #endregion

        #region 批量导入(第二种列表)
        /// <summary>
        /// Second-tree import: copies each .jpg in the chosen folder into a folder named after the
        /// selected category id, then records a product for it through ImportFile2.
        /// </summary>
        private void menu2Import_Click(object sender, System.EventArgs e)
        {

            string sourcePath;
            string savePath;
            string SavePath2;//数据库字段
            FolderBrowserDialog afd = new FolderBrowserDialog();
            if (afd.ShowDialog() == DialogResult.OK)
            {
                sourcePath = afd.SelectedPath;
                DirectoryInfo theFolder = new DirectoryInfo(sourcePath);
                //存储文件列表
                FileInfo[] files = theFolder.GetFiles("*.jpg");
                int i = 0;
                foreach (FileInfo file in files)
                {
                    savePath = SetInfo.PictureDir + "\\Picture";
                    SavePath2 = "Picture";
                    if (!Directory.Exists(savePath))
                    {
                        Directory.CreateDirectory(savePath);
                    }

                    // Files are imported only into a real category. For example, a node with Tag
                    // "7" stores files in PictureDir\Picture\7 and the path "Picture\7". Without
                    // one, this branch is skipped for every file.
                    if (isselected && selectnode.Name != "Categories")
                    {
                        // The relative path gets the same id, so the stored PicturePath matches
                        // the folder.
                        savePath = savePath + "\\" + selectnode.Tag;
                        SavePath2 = SavePath2 + "\\" + selectnode.Tag;
                        if (!Directory.Exists(savePath))
                        {
                            Directory.CreateDirectory(savePath);
                        }



                        // From here on, savePath names the destination file.
                        savePath = savePath + "\\" + file.Name;
                        try
                        {
                            // A new name is copied. An existing one asks whether to overwrite, and
                            // No skips the file and its record.
                            if (!File.Exists(savePath))
                            {
                                file.CopyTo(savePath);

                            }
                            else
                            {

                                // If the overwrite fails, the message is shown and the record
                                // below is still written.
                                DialogResult box = MessageBox.Show("目标文件中已存在同名图片,是否覆盖?不覆盖将跳过", "警告", MessageBoxButtons.YesNo);
                                if (box == DialogResult.Yes)
                                {
                                    try
                                    {
                                        FileInfo del = new FileInfo(savePath);
                                        del.Delete();
                                        file.CopyTo(savePath);
                                    }
                                    catch (Exception ex)
                                    {
                                        MessageBox.Show(ex.Message);
                                    }
                                }
                                else
                                    continue;
                            }

                            try
                            {
                                // Always true here, because the enclosing branch already requires
                                // a selection.
                                if (isselected)
                                {
                                    String cname = file.Name.Replace(file.Extension, "");
                                    string Newguid = System.Guid.NewGuid().ToString();

                                    // Records the item number (file name without extension), the
                                    // relative path, the file name and the category id.
                                    BLL.Product.ImportFile2(cname,SavePath2, file.Name, selectnode.Tag.ToString());
                                }
                            }
                            catch (Exception ex)
                            {
                                MessageBox.Show(ex.Message);

                                // The copied file is removed when the record cannot be written, so
                                // disk and database stay matched.
                                File.Delete(savePath);
                            }
                        }
                        catch (Exception ex)
                        {
                            MessageBox.Show(ex.Message);
                            con.Close();
                        }
                        i++;

                    }
                    else
                    {
                        // Shown once for each file in the folder, because the check sits inside
                        // the file loop.
                        MessageBox.Show("请选择类别");
                    }


                }
                // Shown after the loop in every case, even when nothing was imported.
                MessageBox.Show("导入完成");
                // GetState rebuilds StateHT so the new products get keys, which clears existing
                // ticks. getdate then reloads the page.
                GetState();
                getdate();
            }
        }
        #endregion


        #region 数据操作2
        private void menu2Export_Click(object sender, System.EventArgs e)
        {
        }
        #endregion



        private void dataGridView1_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex != -1)
            {
                try
                {
                    // Cells[1] is the ID column. A failure to read or parse it is swallowed, and
                    // no window opens.
                    string id = dataGridView1.Rows[e.RowIndex].Cells[1].Value.ToString();
                    // Opened modally in mode 0, the same mode the view menu uses. The list is not
                    // reloaded afterwards.
                    Product.Addproduct ap = new Product.Addproduct(0, Int32.Parse(id));
                    ap.ShowDialog();
                }
                catch
                {
                }
            }
        }
        #region 根据权限初始化窗口
        /// <summary>
        /// Enables the publish and export buttons according to the current operator's rights.
        /// </summary>
        private void initMenuStatus()
        {
            // The "sys" operator keeps every button as set in InitializeComponent.
            if (Operator.current.OpNo == "sys")
                return;
            Operator op = Operator.current;
            // Each button follows its own permission name, so an operator may, for example, export
            // without being able to publish.
            tsbSite.Enabled = op.CheckPopedom("发布到网站");
            tsbCD.Enabled = op.CheckPopedom("发布到光盘");
            tsbExcel.Enabled = op.CheckPopedom("导出Excel");
        }
        #endregion


        /// <summary>
        /// Filters by a substring of the barcode or of the item number, as chosen by the radio
        /// buttons, then reloads the page.
        /// </summary>
        private void btnSeach_Click(object sender, EventArgs e)
        {
            if (txtSeach.Text.Trim() != "")
            {
                // Single quotes are doubled, so "AB'1" becomes " Prd_ItemNo like '%AB''1%' ".
                // Percent and underscore typed by the user still act as LIKE wildcards.
                if (rdbtnBarcode.Checked)
                    BLL.Product.Strwhere = " Prd_BarCode like '%" + txtSeach.Text.Replace("'", "''") + "%' ";
                else
                    BLL.Product.Strwhere = " Prd_ItemNo like '%" + txtSeach.Text.Replace("'", "''") + "%' ";
                getdate();
                txtSeach.SelectAll();

            }
            else
            {
                // An empty box clears the filter, so every product is listed again.
                BLL.Product.Strwhere = "";
                getdate();
                txtSeach.SelectAll();
            }
        }

        private void txtSeach_KeyUp(object sender, KeyEventArgs e)
        {
            // Enter in the search box runs the same search as the button.
            if (e.KeyCode == Keys.Return)
                btnSeach_Click(sender, e);
        }

        /// <summary>
        /// Opens the report chooser for the ticked products. Nothing happens when none is ticked.
        /// </summary>
        private void tsmPrint_Click(object sender, EventArgs e)
        {
            string check = "";
            IDictionaryEnumerator ide = StateHT.GetEnumerator();
            while (ide.MoveNext())
            {
                if (Boolean.Parse(ide.Value.ToString()))
                    check += ide.Key.ToString() + ",";
            }
            if (check.Length > 0)
            {
                try
                {
                    check = check.Substring(0, check.Length - 1);
                    // If a ChoiceRPT window is already open, it is raised and keeps its earlier
                    // list.
                    if (IsExist("ChoiceRPT")) return;
                    ChoiceRPT frm = new ChoiceRPT(check);
                    frm.MdiParent = this.ParentForm;
                    frm.Show();
                }
                catch (Exception err)
                {
                    MessageBox.Show(err.Message);
                }
            }
        }

        /// <summary>
        /// Sets every product in StateHT, not only those on the current page, to the select-all
        /// checkbox's state.
        /// </summary>
        private void chbSelectAll_CheckedChanged(object sender, EventArgs e)
        {
            // The keys are copied first, because assigning to a Hashtable while enumerating its
            // Keys invalidates the enumerator and throws.
            object[] keys = new object[StateHT.Keys.Count];
            StateHT.Keys.CopyTo(keys, 0);
            foreach (object key in keys)
            {
                StateHT[key] = chbSelectAll.Checked;
            }
            // Reloading lets GetColumns copy the new ticks into the grid's ViewFlag column.
            getdate();
        }

        private void listView1_DoubleClick(object sender, EventArgs e)
        {
            // The item's second sub-item holds the product id. This needs a selected item, or the
            // index throws.
            Product.Addproduct ap = new Product.Addproduct(0, Int32.Parse(listView1.SelectedItems[0].SubItems[1].Text));
            ap.MdiParent = this.ParentForm;
            ap.Show();
        }

        /// <summary>
        /// View mode shared by all instances because it is static. "1" is the grid, and any other
        /// value, including the default "0", is thumbnails.
        /// </summary>
        public static string ModeFlag = "0";  //当前显示模式

        /// <summary>
        /// Carries out thumbnail pane actions: opening the selected photo, or returning to
        /// thumbnails. Other actions do nothing, and exceptions are swallowed.
        /// </summary>
        private void ChangeMode(ChangeModeAction action)
        {
            bool currInThumbMode = Convert.ToBoolean(Interaction.IIf(photosPane.Mode == FotoVision.PhotosMode.Thumbnails, true, false));
            bool enableMenus = false;
            try
            {
                switch (action)
                {
                    // Raised through photosPane_OpenPhoto when the pane asks to open a photo.
                    case ChangeModeAction.Photo:
                        photosPane.OpenSelectedPhoto();
                   
                        break;

                    // Raised through photosPane_ClosePhoto, it puts the pane back in thumbnail
                    // mode.
                    case ChangeModeAction.Thumbnails:
                        photosPane.Mode = FotoVision.PhotosMode.Thumbnails;
                        
                        break;
                }
                if (enableMenus)
                {
                }
            }
            catch (Exception)
            {
            }
        }

        private void photosPane_OpenPhoto(object sender, EventArgs e)
        {
            ChangeMode(ChangeModeAction.Photo);
        }

        private void photosPane_ClosePhoto(object sender, EventArgs e)
        {
            ChangeMode(ChangeModeAction.Thumbnails);
        }

        private void tsmDeleteProduct_Click(object sender, EventArgs e)
        {
            // Deletes the grid's current row through DeleteProduct, which asks for confirmation
            // and reloads on success. The id comes from the column named "ID".
            DeleteProduct(dataGridView1.CurrentRow.Cells["ID"].Value.ToString());
        }

        private void tsmModifyProduct_Click(object sender, EventArgs e)
        {
            try
            {
                string id = dataGridView1.CurrentRow.Cells[1].Value.ToString();
                Product.Addproduct ap = new Product.Addproduct(2, Int32.Parse(id));
                // Edited in mode 2, modally. Only an OK result reloads the page. Errors are
                // swallowed.
                DialogResult dr = ap.ShowDialog();
                if (dr == DialogResult.OK)
                {
                    getdate();
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Opens the current row's product in mode 0, modally, with no reload afterwards.
        /// </summary>
        private void tsmViewProduct_Click(object sender, EventArgs e)
        {
            try
            {
                string id = dataGridView1.CurrentRow.Cells[1].Value.ToString();
                Product.Addproduct ap = new Product.Addproduct(0, Int32.Parse(id));
                ap.ShowDialog();
            }
            catch
            {
            }
        }

        /// <summary>
        /// Deletes every product ticked in StateHT, including ticked products on other pages, then
        /// reloads.
        /// </summary>
        private void tsbDelete_Click(object sender, EventArgs e)
        {
            if (dataGridView1.Rows.Count <= 0)
                return;
            DialogResult dr = MessageBox.Show("确定要删除选中的产品?", "警告", MessageBoxButtons.YesNo);
            if (dr == DialogResult.Yes)
            {
                // Switches to grid view after confirming and before deleting.
                tsbRecordMode_Click(sender, e);
                try
                {
                    // StateHT is not changed while it is being enumerated, so the loop is allowed
                    // to run over it directly.
                    IDictionaryEnumerator ide = StateHT.GetEnumerator();
                    while (ide.MoveNext())
                    {
                        // Only entries whose value reads True are deleted.
                        if (Boolean.Parse(ide.Value.ToString()))
                        {
                            BathDelProduct(ide.Key.ToString());
                        }
                    }
                    // The first failure skips this message and the reload, because BathDelProduct
                    // rethrows and the catch below swallows it. Deleted ids stay in StateHT until
                    // GetState runs again.
                    MessageBox.Show("删除成功");
                    getdate();
                }
                catch
                {
                }
            }
        }
        #region Old Code



        private void importSortBtn_Click(object sender, EventArgs e)
        {

        }


        #endregion

        #region Advanced Search

        private void chkTime_CheckedChanged(object sender, EventArgs e)
        {
            // advancedSearchBtn_Click tests the group's Enabled state, so this checkbox decides
            // whether the date range is used.
            TimeGroup.Enabled = chkTime.Checked;
            if (chkTime.Checked)
            {

            }
        }

        /// <summary>
        /// Likewise, enabling the category group is what makes the advanced search read the
        /// category combo.
        /// </summary>
        private void chkSort_CheckedChanged(object sender, EventArgs e)
        {
            SortGroup.Enabled = chkSort.Checked;

            if (chkSort.Checked)
            {
            }
        }
        /// <summary>
        /// The number group's Enabled state follows this checkbox. The search itself tests
        /// chkProNumber.Checked directly.
        /// </summary>
        private void chkProNumber_CheckedChanged(object sender, EventArgs e)
        {
            numberSearchGroup.Enabled = chkProNumber.Checked;

        }
        /// <summary>
        /// Shows or hides the advanced panel and keeps the results panel filling the space left
        /// over.
        /// </summary>
        private void advancedPanelBtn_Click(object sender, EventArgs e)
        {
            advancedPanel.Visible = !advancedPanel.Visible;
            this.advancedPanelBtn.Checked = !this.advancedPanelBtn.Checked;

            // Hiding returns the panel's height to panel1, and showing takes it back. With the
            // designer sizes, 546 drops to 455 when the panel shows. ViewProduct_Resize later
            // recomputes the height from the flow panel.
            if (!advancedPanel.Visible)
            {
                panel1.Height = panel1.Height + advancedPanel.Height;
            }
            else
            {
                panel1.Height = panel1.Height - advancedPanel.Height;
            }
        }

        /// <summary>
        /// Builds a filter from the enabled criteria and stores it as Strwhere. No criterion gives
        /// " 1=1 ", which lists everything.
        /// </summary>
        private void advancedSearchBtn_Click(object sender, EventArgs e)
        {
            // Criteria are appended to this clause with " and ".
            string Strwhere = " 1=1 ";

            if (SortGroup.Enabled)
            {
                // An enabled category group with nothing chosen adds no condition.
                if (SortComboBox1.SelectedItem == null)
                {
                }
                else
                {
                    ComboBoxItem item = (ComboBoxItem)SortComboBox1.SelectedItem;
                    // The category condition replaces " 1=1 " instead of being appended, so it is
                    // always the first term. For example, id 7 gives " Products.treeId=7".
                    Strwhere = " Products.treeId=" + item.value;
                }
            }

            // The dates are read only while the date group is enabled.
            if (TimeGroup.Enabled)
            {
                DateTime timeStart = TimeStart.Value;
                DateTime timeEnd = TimeEnd.Value;
                // A start later than the end stops the search and leaves the previous filter in
                // place.
                if (timeStart > timeEnd)
                {
                    MessageBox.Show("请正确选择时间");
                    return;
                }

                // Whole days are covered: from 00:00:00 on the start date to 23:59:59 on the end
                // date, both written as yyyy-MM-dd text.
                Strwhere = Strwhere + string.Format(" and InDate>='{0:yyyy-MM-dd 00:00:00}' and InDate<='{1:yyyy-MM-dd 23:59:59}'", timeStart, timeEnd);
            }

            // A blank number adds nothing, even with the option ticked.
            if (chkProNumber.Checked)
            {
                if (txtProductNumber.Text.Trim() != "")
                {
                    // The exact-match box selects = over LIKE. Single quotes are doubled in both
                    // forms.
                    if (checkBoxExjectNumber.Checked)
                    {
                        Strwhere = Strwhere + string.Format(" and Prd_ItemNo='{0}'", txtProductNumber.Text.Replace("'", "''"));
                    }
                    else
                        Strwhere = Strwhere + string.Format(" and Prd_ItemNo like '%{0}%'", txtProductNumber.Text.Replace("'", "''"));

                }
            }

            // Replaces any earlier tree or quick-search filter, then reloads with the current
            // pageindex.
            BLL.Product.Strwhere = Strwhere;
            getdate();

        }



        #endregion

        private void ViewProduct_Resize(object sender, EventArgs e)
        {
            // The 6-pixel difference keeps panel1 inside the flow panel's width.
            panel1.Width = flowLayoutPanel1.Width - 6;
            if (advancedPanel.Visible)
            {
                // With the advanced panel shown, panel1 takes the rest of the height but never
                // less than 300. For example, 558 minus 91 gives 467, while 350 minus 91 gives
                // 259, so 300 is used.
                if (flowLayoutPanel1.Height - advancedPanel.Height > 300)
                    panel1.Height = flowLayoutPanel1.Height - advancedPanel.Height;
                else
                    panel1.Height = 300;
            }
            else
            {
                // With the advanced panel hidden, panel1 takes the flow panel's full height.
                panel1.Height = flowLayoutPanel1.Height;
            }

        }



    }
}
