/*
 * Selects products from the sample database by date, category, item number, an Excel list or
 * passed-in IDs, shows them in ProductGrid, and exports them to the website. An export runs
 * productDelegateMethod on a pool thread in three steps: it copies each row's first picture and a
 * 114x86 thumbnail into an empty folder, inserts one website record per row, and uploads the
 * copied files by FTP. The steps share dtProduct and ftpArr, and they record progress in
 * currentRow, currentFtpIndex, bOutputtingData and bOutputPicOnly. productCallBack ends each run
 * and, after a failure, restarts it so those fields skip finished work.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using System.IO;
using System.Data.OleDb;
using FenreRex.Function;
using FenreRex.BLL;
using FenreRex.DAL;
using Ellanor.Functions;
using ftpGet;
using System.Configuration;
using System.Collections.Specialized;

namespace FenreRex
{
    public partial class WebSiteFrm : Form
    {
        #region 全局变量
        /// <summary>
        /// The rows that every export step reads. The query buttons fill it, or initGrdProductList
        /// does, in which case it is the same DataTable instance as dtProductList, so both grids
        /// show one set of rows.
        /// </summary>
        DataTable dtProduct = null;
        /// <summary>
        /// SQL of the last query from button1_Click. It is only written to ImportLog.txt after each
        /// step, so it stays empty when the rows came from the passed-in IDs.
        /// </summary>
        string sqlstr = "";
        string IDS = "";   //单条数据的id
        /// <summary>
        /// Set to true when the worker starts and back to false only after a run ends without an
        /// exception. While it is true, WndProc turns a close into a minimize and initdtProductList
        /// refuses new IDs. A failed run that is restarted keeps it true.
        /// </summary>
        bool bOutPutProcessing = false;
        /// <summary>
        /// Resume flag: true from the end of the picture copy until every row has been inserted,
        /// and set again by productFileUploadMethod when an upload fails. While it is true,
        /// productDelegateMethod keeps ftpArr and skips the picture copy.
        /// </summary>
        bool bOutputtingData = false;
        bool bOutputPicOnly = false;   //重新执行时沿用:只输出图片
        /// <summary>
        /// Website category table, whose dir and sid columns are read. checkSort loads it, or the
        /// data step does when checkForce is on, and the data step looks up each row's treeId in
        /// it.
        /// </summary>
        DataTable dtWebSort = null;
        #endregion

        /// <summary>
        /// Created anew at each upload step; uploadFile and MkFullDirAndEnter read and move its
        /// RemotePath.
        /// </summary>
        FTPClient ftp = null;

        /// <summary>
        /// Table returned by PrintInfo.getCDTable for the IDs, bound to grdProductList with
        /// ViewFlag set true on each row.
        /// </summary>
        private DataTable dtProductList = null;
        string localPicDir; //本地图片保存目录

        /// <summary>
        /// 上传的ftp服务器文件目录
        /// </summary>
        List<string> ftpArr = new List<string>();
        /// <summary>
        /// 上次中断行
        /// </summary>
        int currentRow = 0;
        /// <summary>
        /// 上次中断ftp文件索引
        /// </summary>
        int currentFtpIndex = 0;

        /// <summary>
        /// ftp根目录
        /// </summary>
        string ftpRootDir = "/mpcs/Files/ProductFile"; 

        /// <summary>
        /// Only stores ids; the rows are loaded in WebSiteFrm_Load, once the controls exist.
        /// </summary>
        public WebSiteFrm(string ids)
        {
            InitializeComponent();
            IDS = ids;
        }

        /// <summary>
        /// button1_Click reads the enabled state of TimeGroup, not the check box, as the sign to
        /// filter by date.
        /// </summary>
        private void chkTime_CheckedChanged(object sender, EventArgs e)
        {
            TimeGroup.Enabled = chkTime.Checked;
            if (chkTime.Checked)
            {
            }
        }

        /// <summary>
        /// GetColumns must run before initGrdProductList binds data, because with
        /// AutoGenerateColumns off only the columns it builds are shown.
        /// </summary>
        private void WebSiteFrm_Load(object sender, EventArgs e)
        {
            initCtrl();
            grdProductList.AutoGenerateColumns = false;
            GetColumns();
            initGrdProductList(IDS);  //单行数据
        }


        /// <summary>
        /// Fills the category box from the local ProductSort table. Each item keeps the category id
        /// as its value, which button1_Click puts into the WHERE clause.
        /// </summary>
        private void initCtrl()
        {
            DataTable dtSort = SqlHelper.FillTable(DataAccess.softConnstr, "select * from ProductSort", CommandType.Text);
            foreach (DataRow dr in dtSort.Rows)
            {
                SortComboBox1.Items.Add(new ComboBoxItem(dr["sortName"].ToString(), dr["id"].ToString()));
            }

            ProductGrid.AutoGenerateColumns = false;
        }

        /// <summary>
        /// Loads another set of IDs into an open form. While an export is running it only shows a
        /// message, so dtProduct is not replaced under the worker.
        /// </summary>
        public void initdtProductList(string ids)
        {
            if (bOutPutProcessing)
            {
                MessageBox.Show("正在发布中,操作无效");
            }
            else
            {
                IDS = ids;
                initGrdProductList(ids);  //单行数据
            }
        }


        private void initGrdProductList(string ids)
        {
            dtProductList = PrintInfo.getCDTable(ids);

            // Ticks every row in the check-box column bound to ViewFlag. The table must have that
            // column, or the indexer throws.
            foreach (DataRow dr in dtProductList.Rows)
            {
                dr["ViewFlag"] = true;
            }
            grdProductList.DataSource = dtProductList;

            // ProductGrid gets the same table instance, so the export steps work on exactly these
            // rows and the count label matches them.
            dtProduct = dtProductList;
            ProductGrid.DataSource = dtProduct;
            productCount.Text = "选择产品数:" + dtProduct.Rows.Count.ToString();
        }

        /// <summary>
        /// 按列名设置文件生成产品列表的列
        /// </summary>
        private void GetColumns()
        {
            // Any exception, such as an INI Visible value that Convert.ToInt32 cannot parse, lands
            // in the empty catch. The grid then keeps only the columns added before the failing
            // field.
            try
            {
                LayerOut layerOut = new LayerOut(Application.StartupPath + "\\FormLayout\\列名设置.ini");
                grdProductList.AutoGenerateColumns = false;
                grdProductList.Columns.Clear();

                DataGridViewCheckBoxColumn checkColumn = new DataGridViewCheckBoxColumn();
                checkColumn.HeaderText = layerOut.IniReadValue("FCHECKED", "Title");
                checkColumn.DataPropertyName = "ViewFlag";
                checkColumn.Visible = true;
                checkColumn.ReadOnly = false;
                checkColumn.Frozen = true;
                checkColumn.Width = 40;
                grdProductList.Columns.Add(checkColumn);

                DataGridViewTextBoxColumn idColumn = new DataGridViewTextBoxColumn();
                idColumn.HeaderText = "ID";
                idColumn.DataPropertyName = "Prd_ID";
                idColumn.Visible = true;
                idColumn.ReadOnly = true;
                idColumn.Frozen = true;
                grdProductList.Columns.Add(idColumn);

                DataGridViewTextBoxColumn itemNoColumn = new DataGridViewTextBoxColumn();
                itemNoColumn.HeaderText = "货号";
                itemNoColumn.DataPropertyName = "Prd_ItemNo";
                itemNoColumn.Visible = true;
                itemNoColumn.ReadOnly = true;
                itemNoColumn.Frozen = true;
                grdProductList.Columns.Add(itemNoColumn);

                // Each name is both the INI section that addIniColumn reads and the
                // DataPropertyName of the column it adds. Columns are added in this order after
                // the three frozen ones.
                string[] iniFields = new string[] {
                    "Prd_ItemNo1", "Prd_ItemNo2", "Prd_ItemNo3", "Prd_CName", "Prd_EName", "BG_CName", "BG_EName",
                    "Prd_BarCode", "HS", "Prd_GG", "Prd_Size", "Prd_cp_l", "Prd_cp_w", "Prd_cp_h", "Prd_cp_nw",
                    "Prd_cp_nwunit", "Prd_cp_nwunitE", "Capacity", "Capacity_Unit", "Capacity_UnitE", "Prd_CUnit",
                    "Prd_EUnit", "Prd_Type", "SetSL", "PublicDate", "Prd_Place", "Prd_Note", "DesignType", "Design_Emp_Name",
                    "CField1", "CField2", "CField3", "CField4", "CField5", "CField6", "CField7", "CField8",
                    "EField1", "EField2", "EField3", "EField4", "EField5", "EField6", "EField7", "EField8",
                    "TreeId", "PackingType", "PackingTypeE", "Prd_Inner", "Prd_InnerUnit", "Prd_InnerUnitE",
                    "IPackingType", "IPackingTypeE", "Prd_Middle", "Prd_MiddleUnit", "Prd_MiddleUnitE",
                    "MPackingType", "MPackingTypeE", "Prd_Ctn", "Box_l", "Box_w", "Box_h", "MBox_l", "MBox_w", "MBox_h",
                    "Prd_l", "Prd_w", "Prd_h", "Prd_Vol", "Prd_GW", "Prd_NW", "Cost", "Cost_Memos",
                    "Cost1", "Cost2", "Cost3", "Cost4", "Cost5", "Cost6", "Cost7", "Cost8",
                    "Price1", "Price2", "Price3", "Price4", "Price5", "Price6", "Price7", "Price8", "Price9", "Price10", "Price11", "Price12",
                    "In_Emp_Name", "InDate", "SH_Emp_Name", "SHDate", "PrintFlag", "barcode", "ProviderId" };

                // Passing field != "Prd_EName" as readOnly leaves the English-name column as the
                // only editable one among these.
                foreach (string field in iniFields)
                {
                    //英文名列可编辑
                    addIniColumn(layerOut, field, field != "Prd_EName");
                }

                // A Visible value of 1 adds the column and 0 leaves it out; Convert.ToBoolean
                // treats any other non-zero integer as true as well.
                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("PicturePath", "Visible"))))
                {
                    DataGridViewTextBoxColumn picturePathColumn = new DataGridViewTextBoxColumn();
                    picturePathColumn.HeaderText = "";
                    picturePathColumn.DataPropertyName = "PicturePath";
                    picturePathColumn.Visible = true;
                    picturePathColumn.ReadOnly = true;
                    picturePathColumn.Width = 0;
                    grdProductList.Columns.Add(picturePathColumn);
                }

                if (Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue("PictureName", "Visible"))))
                {
                    DataGridViewTextBoxColumn pictureNameColumn = new DataGridViewTextBoxColumn();
                    pictureNameColumn.HeaderText = layerOut.IniReadValue("PictureName", "Title");
                    pictureNameColumn.DataPropertyName = "PictureName";
                    pictureNameColumn.Name = "PictureName";
                    pictureNameColumn.Visible = true;
                    pictureNameColumn.ReadOnly = true;
                    grdProductList.Columns.Add(pictureNameColumn);
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// 列名设置中可见的字段加到产品列表
        /// </summary>
        private void addIniColumn(LayerOut layerOut, string field, bool readOnly)
        {
            // Same rule as above: the INI Visible value is parsed as an integer, 0 skips the
            // field, and the Title key becomes the header.
            bool visible = Convert.ToBoolean(Convert.ToInt32(layerOut.IniReadValue(field, "Visible")));
            if (!visible) return;
            DataGridViewTextBoxColumn column = new DataGridViewTextBoxColumn();
            column.HeaderText = layerOut.IniReadValue(field, "Title");
            column.DataPropertyName = field;
            column.Visible = visible;
            column.ReadOnly = readOnly;
            grdProductList.Columns.Add(column);
        }


        /// <summary>
        /// Runs the query that fills dtProduct for the later export buttons. Each active filter
        /// changes strWhere: the sort filter replaces the starting " 1=1 ", the date and number
        /// filters append, and the Excel filter replaces everything built before it.
        /// </summary>
        private void button1_Click(object sender, EventArgs e)
        {
            UpdateMyBar(100,0);
            // A new selection makes the next data step start at the first row, and the bar is
            // reset to 0%.
            currentRow = 0;
            #region 检查分类是否完整
            try
            {
                // checkSort throws for the first local category without a website match, so that
                // message is shown by the catch below. With checkForce ticked, the check is
                // skipped.
                if (!checkForce.Checked && !checkSort())
                {
                    MessageBox.Show("请检查分类,样品软件中的每一个分类必须在网站上有对应的分类");
                    return;
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
                return;
            }
            #endregion

            // Stays exactly " 1=1 " only when no filter added text, which the guard before the
            // query uses to refuse an unfiltered select.
            string strWhere = " 1=1 ";
            if (SortGroup.Enabled)
            {
                if (SortComboBox1.SelectedItem == null)
                { }
                else
                {
                    ComboBoxItem item = (ComboBoxItem)SortComboBox1.SelectedItem;
                    // Replaces the starting text instead of appending, so the later date and
                    // item-number clauses join it with " and ".
                    strWhere = " ProductSort.id=" + item.value;
                }
            }

            if (TimeGroup.Enabled)
            {
                DateTime timeStart = TimeStart.Value;
                DateTime timeEnd = TimeEnd.Value;
                // A start after the end is rejected. Otherwise the clause runs from 00:00:00 on
                // the start day through 23:59:59 on the end day, so both whole days count even if
                // the pickers carry a time.
                if (timeStart > timeEnd)
                {
                    MessageBox.Show("请正确选择时间");
                    return;
                }
                else
                    strWhere += string.Format(" and InDate>='{0:yyyy-MM-dd 00:00:00}' and InDate<='{1:yyyy-MM-dd 23:59:59}'", timeStart, timeEnd);
            }

            if (chkProNumber.Checked)
            {
                if (txtProductNumber.Text.Trim() != "")
                {
                    // Doubles single quotes so the typed number stays one SQL string literal.
                    // checkBoxExjectNumber selects an equality test; otherwise a LIKE '%text%'
                    // containment match is used.
                    string productNumber = txtProductNumber.Text.Replace("'", "''");
                    if (checkBoxExjectNumber.Checked)
                    {
                        strWhere += string.Format(" and Prd_ItemNo='{0}'", productNumber);
                    }
                    else
                        strWhere += string.Format(" and Prd_ItemNo like '%{0}%'", productNumber);
                }
            }

            if (chkExcel.Checked)
            {
                if (txtExcel.Text == "")
                {
                    MessageBox.Show("请选择包含指定产品编号的Excel文件");
                    return;
                }
                try
                {
                    string no = getNumbersFromExcel(txtExcel.Text);
                    if (string.IsNullOrEmpty(no))
                    {
                        MessageBox.Show("请选择正确的Excel文件");
                        return;
                    }
                    // The Excel list overrides every other filter built above;
                    // chkExcel_CheckedChanged also clears those check boxes.
                    strWhere = string.Format(" Prd_ItemNo in ({0})", no);
                }
                catch (Exception ex)
                {
                    MessageBox.Show(ex.Message);
                    return;
                }
            }

            string sql = "select Products.*,ProductSort.sortName from Products left outer join ProductSort on Products.treeId=ProductSort.id where " + strWhere;
            // strWhere is unchanged only when no filter added text, for example when the sort
            // group is enabled with nothing selected, so this refuses to load the whole table.
            if (strWhere == " 1=1 ")
            {
                MessageBox.Show("请确定选择条件");
            }
            else
            {
                dtProduct = SqlHelper.FillTable(DataAccess.softConnstr, sql, CommandType.Text);
                ProductGrid.DataSource = dtProduct;
                productCount.Text = "选择产品数:" + dtProduct.Rows.Count.ToString();

                // Kept only for the import log lines written after each export step.
                sqlstr = sql;
                if(dtProduct.Rows.Count==0) MessageBox.Show("没有符合条件的产品信息");
            }

        }

        /// <summary>
        /// 从Excel得到产品编号
        /// </summary>
        /// <param name="excelPath"></param>
        /// <returns></returns>
        private string getNumbersFromExcel(string excelPath)
        {

            // Reads the workbook through the Jet OLE DB provider. With the default header setting,
            // the first sheet row is taken as column names, so codes start on the second row.
            String strCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + excelPath + "; Extended Properties=Excel 8.0;";
            OleDbConnection conn = new OleDbConnection(strCon);
            // Only the sheet named Sheet1 is read, as the error message below tells the user.
            string strCom = "select * from [Sheet1$] ";
            OleDbCommand oleDbCommand = new OleDbCommand(strCom, conn);
            OleDbDataAdapter oleDbDataAdapter = new OleDbDataAdapter(oleDbCommand);

            DataSet ds = new DataSet();
            try
            {
                conn.Open();
                oleDbDataAdapter.Fill(ds);
                conn.Close();
            }
            catch (Exception e)
            {
                // Wraps any open or read failure in a new exception whose message button1_Click
                // shows; the finally block still disposes the connection, command and adapter.
                throw new Exception("读Excel错误,出错信息:" + e.Message + ".\r\n\r\n可能原因:产品编号工作表的名称应命名为\"Sheet1\"");
            }
            finally
            {
                conn.Dispose();
                oleDbCommand.Dispose();
                oleDbDataAdapter.Dispose();
            }

            string codelist = "";

            // Takes column 0 only and stops at the first blank cell, so codes after a gap are
            // ignored. Each code is quoted with its apostrophes doubled; for example, A1 and B'2
            // give 'A1','B''2', ready for an IN list.
            foreach (DataRow dr in ds.Tables[0].Rows)//通过循环得到数据集中的数据
            {
                if (dr[0].ToString().Trim() == "")
                {
                    break;
                }
                else
                {
                    codelist += "'" + dr[0].ToString().Replace("'", "''") + "',";
                }
            }
            // Drops the trailing comma. An empty sheet or a blank first cell returns "", which the
            // caller reports as a wrong file.
            if (codelist.Length > 1)
                codelist = codelist.Remove(codelist.Length - 1);
            return codelist;
        }
        private void SortComboBox1_SelectionChangeCommitted(object sender, EventArgs e)
        {
            // Shows the chosen category's id in the read-only SortNumber box; button1_Click takes
            // the id from the selected item, not from this box.
            if (SortComboBox1.SelectedItem == null)
            {
                SortNumber.Text = "";
            }
            else
            {
                ComboBoxItem item = (ComboBoxItem)SortComboBox1.SelectedItem;
                SortNumber.Text = item.value;//保存选择的分类编号
            }
        }

        private void chkSort_CheckedChanged(object sender, EventArgs e)
        {
            // As with the date filter, button1_Click tests SortGroup.Enabled.
            SortGroup.Enabled = chkSort.Checked;
            if (chkSort.Checked)
            {

            }
        }



        /// <summary>
        /// Starts a pictures-only export of dtProduct. It makes the same category and empty-folder
        /// checks as the website export, then starts the worker with bOutputPicOnly true, which
        /// returns after the copy and never reaches the upload, the only reader of localPicDir.
        /// </summary>
        private void button2_Click(object sender, EventArgs e)
        {
            if (dtProduct == null || dtProduct.Rows.Count == 0)
            {
                MessageBox.Show("请先选择产品");
                return;
            }

            #region 检查网站上分类是否完整
            try
            {
                if (!checkForce.Checked && !checkSort())
                {
                    MessageBox.Show("请检查分类,样品软件中的每一个分类必须在网站上有对应的分类");
                    return;
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
                return;
            }
            #endregion

            #region 检查图片目录
            if (txtFold.Text.Trim() == "")
            {
                MessageBox.Show("请选择空目录作为图片保存目录!");
                return;
            }
            DirectoryInfo dir = new DirectoryInfo(txtFold.Text);
            // The target must hold no files or folders, so a new run does not mix with copies from
            // an earlier one. A folder that does not exist makes GetFiles throw.
            if (dir.GetFiles().Length + dir.GetDirectories().Length > 0)
            {
                MessageBox.Show("请选择空目录作为图片保存目录!");
                return;
            }
            #endregion


            //异步输出产品
            productDelegate pds = new productDelegate(productDelegateMethod);
            // BeginInvoke on the delegate runs productDelegateMethod on a thread-pool thread. The
            // delegate itself is passed as state so productCallBack can call EndInvoke on it.
            pds.BeginInvoke(dir
                , true//只输出图片
                , new AsyncCallback(productCallBack), pds);
            
            // The three action buttons stay disabled until productCallBack sees a run finish
            // without an exception.
            toWebSiteBtn.Enabled = button1.Enabled = button2.Enabled = false;
        }



        private void chkProNumber_CheckedChanged(object sender, EventArgs e)
        {
            numberSearchGroup.Enabled = chkProNumber.Checked;
        }

        /// <summary>
        /// 根据网站数据库sort.dir字段,检查栏目是否完整
        /// </summary>
        /// <returns></returns>
        private bool checkSort()
        {
            // Reloads dtWebSort here, so a successful check also leaves the table that the data
            // step uses for category lookups.
            dtWebSort = SqlHelper.FillTable(DataAccess.websiteConnstr, "select * from productsort", CommandType.Text);

            DataTable dtLocalSort = SqlHelper.FillTable(DataAccess.softConnstr, "select * from ProductSort", CommandType.Text);

            foreach (DataRow dr in dtLocalSort.Rows)
            {
                // Wrapping dir in commas makes the LIKE match whole entries of a comma list: id 5
                // matches dir "3,5,7" but not "15".
                DataRow[] drs = dtWebSort.Select("','+dir+',' like '%," + dr["id"].ToString().Trim() + ",%' ");
                if (drs.Length == 0)
                {
                    throw new Exception(string.Format("样品软件中的分类{1}(编号{0})在网站上没有对应(即分类编号相同)的分类,请先在网站上建立对应分类", dr["id"].ToString().Trim(), dr["sortName"].ToString().Trim()));
                }
            }

            // It never returns false: it either returns true or throws, naming the first unmatched
            // category.
            return true;
        }

        private void SetBtn_Click(object sender, EventArgs e)
        {
            // Opens the import settings dialog modally.
            DravoroImport.SettingsFrm frm = new DravoroImport.SettingsFrm();
            frm.ShowDialog();
        }



        private void foldBtn_Click(object sender, EventArgs e)
        {
            if (folderBrowserDialog1.ShowDialog() == DialogResult.OK)
            {
                txtFold.Text = folderBrowserDialog1.SelectedPath;
            }
        }

        #region 多线程设置界面控件
        public delegate void SetTextDeletegate(String text);
        /// <summary>
        /// Called from the worker thread. When off the UI thread it calls itself again through
        /// Invoke, which blocks until the label is set.
        /// </summary>
        public void setLblStatusText(String text)
        {
            if (this.InvokeRequired)
            {
                SetTextDeletegate deleFun = new SetTextDeletegate(setLblStatusText);
                this.Invoke(deleFun, new object[] { text });
            }
            else
            {
                lblStatus.Text = text;
            }
        }
        public delegate void UpdateBar(int iTotleSize, int iReadSize);

        /// <summary>
        /// 更新进度
        /// </summary>
        /// <param name="totalSize"></param>
        /// <param name="readSize"></param>
        private void UpdateMyBar(int totalSize, int readSize)
        {
            // Same pattern as setLblStatusText: calls from the worker are passed to the UI thread
            // with a blocking Invoke.
            if (progressBar1.InvokeRequired)
            {
                UpdateBar _Bar = new UpdateBar(UpdateMyBar);
                progressBar1.Invoke(_Bar, new object[] { totalSize, readSize });
            }
            else
            {
                // Maximum is set before Value, so a new Value up to the new Maximum is accepted
                // within the same call.
                progressBar1.Maximum = totalSize;
                progressBar1.Value = readSize;

                // Rounded up: 3 of 7 gives 42.86, shown as 43%; 0 of 100 gives 0%.
                progressBarText.Text = ((int)Math.Ceiling(readSize * 1.0 / totalSize * 100)).ToString("D") + "%";
            }
        }
        #endregion


        private delegate void productCallBackDelegate(IAsyncResult ar);
        /// <summary>
        /// Completion callback for every run, called on a pool thread, so it first re-enters itself
        /// on the UI thread. Success re-enables the buttons and clears bOutPutProcessing. An
        /// exception from the worker is logged and shown as a tray balloon on the parent Main form
        /// before the retry.
        /// </summary>
        private void productCallBack(IAsyncResult ar)
        {
            //设置界面控件属性
            if (this.InvokeRequired)
            {
                productCallBackDelegate pcbd = new productCallBackDelegate(productCallBack);
                this.Invoke(pcbd, new object[] { ar });
            }
            else
            {

                //获取异步返回的结果
                productDelegate pd = ((productDelegate)ar.AsyncState);
                try
                {
                    // EndInvoke rethrows whatever productDelegateMethod threw, which is how a
                    // failure on the worker reaches the catch below.
                    pd.EndInvoke(ar);
                    MessageBox.Show("导出已完成!");
                    setLblStatusText("(空闲中...)");
                    toWebSiteBtn.Enabled = button1.Enabled = button2.Enabled = true;

                    bOutPutProcessing = false;
                }
                catch (Exception err)
                {
                    writeImportLog("*****************************************************");
                    writeImportLog(DateTime.Now.ToString() + "发生错误,详细信息如下:\r\n" + err.Message);
                    writeImportLog("*****************************************************");
                    ((Main)this.ParentForm).notifyIcon1.Visible = true;
                    ((Main)this.ParentForm).notifyIcon1.ShowBalloonTip(3000, "导数据提示", "导数据到网站速度太慢,可能原因:\r\n网络不可用,或网络连接速度太慢,或与网站服务器的连接速度太慢可能会出现此情况", ToolTipIcon.Error);
                    // After any failure the export is started again on its own, with no limit on
                    // retries. currentRow and bOutputtingData decide where it resumes, and
                    // bOutputPicOnly keeps a pictures-only run to pictures.
                    continueImportData();
                }
            }
        }
        /// <summary>
        /// picDir is the local picture folder; bOutputPicOnly stops the run after the picture copy.
        /// </summary>
        private delegate void productDelegate(DirectoryInfo picDir, bool bOutputPicOnly);

        /// <summary>
        /// Restarts with the folder still in txtFold and with the last run's bOutputPicOnly; the
        /// resume fields decide which steps are skipped.
        /// </summary>
        private void continueImportData()
        {
            //重新执行
            DirectoryInfo dir = new DirectoryInfo(txtFold.Text);
            productDelegate pds = new productDelegate(productDelegateMethod);
            pds.BeginInvoke(dir
                , bOutputPicOnly//只输出图片
                , new AsyncCallback(productCallBack), pds);

        }

        /// <summary>
        /// Worker body with three steps in a fixed order: picture copy into picDir, one website
        /// insert per dtProduct row, and FTP upload of ftpArr. Each step records its progress in
        /// fields, so a restart after an exception picks up where the run failed.
        /// </summary>
        private void productDelegateMethod(DirectoryInfo picDir, bool bOutputPicOnly)
        {
            bOutPutProcessing = true;
            // Saved so continueImportData can repeat the same kind of run.
            this.bOutputPicOnly = bOutputPicOnly;
            ProductDB outProduct = new ProductDB();
            //需要上传的ftp文件
            // A restart that resumes the data step keeps the list, as the picture copy is skipped.
            if (!bOutputtingData) ftpArr.Clear();

            #region 输出图片
            // bOutputtingData is still true when continueImportData restarts after a failure
            // during the data step, so the picture copy is skipped on the restart. It is set to
            // false only after every row has been written. A pictures-only run copies the
            // pictures even while the data-only box is checked.
            if ((!checkDataOnly.Checked || bOutputPicOnly) && !bOutputtingData)
            {
                int iRow = 0;
                setLblStatusText("(正在复制图片...)");
                // Progress here counts rows, not copied files; rows with no picture name or no
                // file on disk still move the bar.
                UpdateMyBar(dtProduct.Rows.Count, 0);
                string strLoc = Application.StartupPath;
                foreach (DataRow dr in dtProduct.Rows)
                {
                    if (dr["PictureName"] is DBNull || dr["PictureName"].ToString().Trim() == "")
                    {
                    }
                    else
                    {
                        // PicturePath is relative to the application folder. Wrapping it in
                        // backslashes and collapsing doubles turns Picture\123 into \Picture\123\,
                        // and turns an empty path into \.
                        string folder = @"\" + dr["PicturePath"].ToString().Trim() + @"\";
                        folder = folder.Replace(@"\\", @"\");
                        // Only the first picture of a multi-name value is copied; see
                        // getFirstPicName.
                        string PictureName = getFirstPicName(dr["PictureName"].ToString());

                        string path = strLoc + folder + PictureName;

                        if (File.Exists(path))
                        {
                            string FileName = Path.GetFileName(path);

                            // A leading \Picture is dropped from the destination, so \Picture\123\
                            // with a.jpg is written to picDir\123\a.jpg. Other folders are kept as
                            // they are under picDir.
                            string destFileName = picDir.FullName + (folder.IndexOf(@"\Picture")==0?folder.Substring(8):folder) + PictureName;
                            // The thumbnail name gets _small before the last dot, so a.jpg becomes
                            // a_small.jpg.
                            string smallFileName = destFileName.Insert(destFileName.LastIndexOf("."), "_small");

                            string destDir = Path.GetDirectoryName(destFileName);

                            if (!Directory.Exists(destDir))
                                Directory.CreateDirectory(destDir);

                            //原图
                            Ellanor.Functions.ImageAction.getYouHuaPic(path, destFileName);
                            //缩略图
                            Ellanor.Functions.ImageAction.CreateThumbnailImage(path, smallFileName, 114, 86);

                            // Both files join the upload list as a pair, full-size first, so
                            // consecutive entries share a folder and uploadFile can skip the
                            // directory change for the second one.
                            ftpArr.Add(destFileName);
                            ftpArr.Add(smallFileName);

                        }
                    }
                    // Reports the index before the increment, so with 4 rows the copy ends showing
                    // 3 of 4 (75%).
                    UpdateMyBar(dtProduct.Rows.Count, iRow++);
                }
                writeImportLog(string.Format("{0}完成:输出{1}条记录的图片", DateTime.Now, dtProduct.Rows.Count));
                writeImportLog("搜索语句:" + sqlstr);
                //只输出图片
                if (bOutputPicOnly) return;
                // Marks the copy as done, so a failure in a later step restarts without copying
                // again; a pictures-only run has already returned.
                bOutputtingData = true;
            }
            #endregion

            #region  输出数据库记录
            setLblStatusText("(正在导数据...)");
            // A resumed run keeps the bar where it stopped instead of resetting it.
            if(currentRow==0) UpdateMyBar(dtProduct.Rows.Count, 0);
            // With checkForce ticked, the callers skip checkSort because the && short-circuits, so
            // dtWebSort is loaded here instead. With it off, the table that checkSort loaded is
            // reused.
            if (checkForce.Checked) dtWebSort = SqlHelper.FillTable(DataAccess.websiteConnstr, "select * from productsort", CommandType.Text);
            // Starts at currentRow, which is 0 on a fresh selection and the failed row after a
            // restart, so that row is inserted again while earlier rows are not.
            for (int row = currentRow; row < dtProduct.Rows.Count; row++)
            {
                
                // Stored before any work on the row, so an exception anywhere in it leaves the
                // resume point at this row.
                currentRow = row;
                DataRow dr = dtProduct.Rows[row];

                #region 取变量中的值
                ////数据ID
                int dataId = ProductDB.GetMaxId();
                #region  ClsId
                DataRow[] webSortRow;
                #endregion
                #region ClsNo
                string ClsNo;
                try
                {
                    // Falls back to "" only if reading the column throws; a null value already
                    // gives "". ClsNo is passed with the record as its category number.
                    ClsNo = dr["treeId"].ToString().Trim();
                }
                catch
                {
                    ClsNo = "";
                }
                #endregion
                // Same comma-list match as checkSort: the first website category whose dir
                // contains treeId as a whole entry supplies ClsId.
                webSortRow = dtWebSort.Select("','+dir+',' like '%," + dr["treeId"].ToString().Trim() + ",%' ");

                int ClsId;
                try
                {
                    if (webSortRow.Length > 0)
                    {
                        // The cast needs sid to be stored as an int. Any other type, like no match
                        // at all, gives ClsId -1, which is what a forced export writes for
                        // unmatched categories.
                        ClsId = (int)webSortRow[0]["sid"];
                    }
                    else
                    {
                        ClsId = -1;
                    }
                }
                catch
                {
                    ClsId = -1;
                }
               
                #region  picture
                string picture, smallpicture, folder, PictureName;
                try
                {
                    // Rebuilds the same folder form as the copy step; a non-empty PictureName then
                    // becomes the path stored on the website.
                    folder = ("\\" + dr["PicturePath"].ToString().Trim() + "\\").Replace("\\\\", "\\");
                    PictureName = getFirstPicName(dr["PictureName"].ToString());
                    if (PictureName == "")
                    {
                        picture = "";
                        smallpicture = "";
                    }
                    else
                    {
                        // Here the full \Picture\ prefix of 9 characters is cut, so \Picture\123\
                        // with a.jpg gives 123\a.jpg, stored as |123\a.jpg| with the thumbnail
                        // 123\a_small.jpg. Other folders keep their leading backslash.
                        PictureName = (folder.IndexOf(@"\Picture\")==0?folder.Substring(9):folder)  + PictureName;
                        picture = "|" + PictureName + "|";
                        // A name without a dot makes Insert throw on index -1; the catch then
                        // stores no picture for the row.
                        smallpicture = PictureName.Insert(PictureName.LastIndexOf("."),"_small");
                    }
                }
                catch
                {
                    picture = "";
                    smallpicture = "";
                }
                #endregion

                string video = "";
                bool SetPic = false;
                bool flag = false;
                #region Prd_CName,Prd_EName,Prd_ItemNo,PackingType, Box_l, Box_w, Box_h,Prd_l, Prd_w, Prd_h, Prd_Ctn, Prd_CUnit,Prd_EUnit,InnerLoadge,
                string Prd_CName;
                try
                {
                    Prd_CName = dr["Prd_CName"].ToString();
                }
                catch
                {
                    Prd_CName = "";
                }

                string Prd_EName;
                try
                {
                    Prd_EName = dr["Prd_EName"].ToString();
                }
                catch
                {
                    Prd_EName = "";
                }

                string Prd_ItemNo;
                try
                {
                    Prd_ItemNo = dr["Prd_ItemNo"].ToString();
                }
                catch
                {
                    Prd_ItemNo = "";
                }

                string PackingType;
                try
                {
                    PackingType = dr["PackingType"].ToString();
                }
                catch
                {
                    PackingType = "";
                }

                string PackingTypeE;
                try
                {
                    PackingTypeE = dr["PackingTypeE"].ToString();
                }
                catch
                {
                    PackingTypeE = "";
                }

                // Every numeric column follows the same pattern: any value that decimal.Parse
                // rejects, including a null read as "", becomes 0 instead of stopping the row.
                decimal Prd_cp_l;
                try
                {
                    Prd_cp_l = decimal.Parse(dr["Prd_cp_l"].ToString());
                }
                catch
                {
                    Prd_cp_l = 0;
                }

                decimal Prd_cp_w;
                try
                {
                    Prd_cp_w = decimal.Parse(dr["Prd_cp_w"].ToString());
                }
                catch
                {
                    Prd_cp_w = 0;
                }

                decimal Prd_cp_h;
                try
                {
                    Prd_cp_h = decimal.Parse(dr["Prd_cp_h"].ToString());
                }
                catch
                {
                    Prd_cp_h = 0;
                }
   
                decimal Box_l;
                try
                {
                    Box_l = decimal.Parse(dr["Box_l"].ToString());
                }
                catch
                {
                    Box_l = 0;
                }

                decimal Box_w;
                try
                {
                    Box_w = decimal.Parse(dr["Box_w"].ToString());
                }
                catch
                {
                    Box_w = 0;
                }

                decimal Box_h;
                try
                {
                    Box_h = decimal.Parse(dr["Box_h"].ToString());
                }
                catch
                {
                    Box_h = 0;
                }

               decimal Prd_l;
                try
                {
                    Prd_l = decimal.Parse(dr["Prd_l"].ToString());
                }
                catch
                {
                    Prd_l = 0;
                }

                decimal Prd_w;
                try
                {
                    Prd_w = decimal.Parse(dr["Prd_w"].ToString());
                }
                catch
                {
                    Prd_w = 0;
                }

                decimal Prd_h;
                try
                {
                    Prd_h = decimal.Parse(dr["Prd_h"].ToString());
                }
                catch
                {
                    Prd_h = 0;
                }

                string Prd_Ctn;
                try
                {
                    Prd_Ctn = dr["Prd_Ctn"].ToString();
                }
                catch
                {
                    Prd_Ctn = "";
                }

                string Prd_Unit;
                try
                {
                    Prd_Unit = dr["Prd_CUnit"].ToString();
                }
                catch
                {
                    Prd_Unit = "";
                }

                string Prd_EUnit;
                try
                {
                    Prd_EUnit = dr["Prd_EUnit"].ToString();
                }
                catch
                {
                    Prd_EUnit = "";
                }

                string InnerLoadge;
                try
                {
                    InnerLoadge = dr["InnerLoadge"].ToString();
                }
                catch
                {
                    InnerLoadge = "";
                }

                string Prd_Inner;
                try
                {
                    Prd_Inner = dr["Prd_Inner"].ToString();
                }
                catch
                {
                    Prd_Inner = "";
                }

                decimal Prd_GW;
                try
                {
                    Prd_GW = decimal.Parse(dr["Prd_GW"].ToString());
                }
                catch
                {
                    Prd_GW = 0;
                }

                decimal Prd_NW;
                try
                {
                    Prd_NW = decimal.Parse(dr["Prd_NW"].ToString());
                }
                catch
                {
                    Prd_NW = 0;
                }

                // Fields that the website record takes but this export leaves empty; Prd_New is
                // always 1.
                string FC_unit = "", FC_CBM = "", Prd_swanky  = "";
                int Prd_New = 1;
                #endregion

                #region Prd_atation,FC_GImpV,Prd_Vol,Prd_ItemNo3,zs,zstplj,zj,Prd_GImpV
                string Prd_atation;
                try
                {
                    Prd_atation = dr["atation"].ToString();
                }
                catch
                {
                    Prd_atation = "";
                }

                string FC_GImpV;
                try
                {
                    // Each dimension is divided by 100 and the results are multiplied: 50, 40 and
                    // 30 give 0.5 × 0.4 × 0.3 = 0.06, passed on as a string.
                    FC_GImpV = (Prd_l/100 * Prd_w/100 * Prd_h/100).ToString();
                }
                catch
                {
                    FC_GImpV = "";
                }


                string Prd_GImpV;
                try
                {
                    // The same product divided by 0.0283: for the example above, 0.06 / 0.0283 ≈
                    // 2.12.
                    Prd_GImpV = (Prd_l / 100 * Prd_w / 100 * Prd_h / 100 / (decimal)0.0283).ToString();
                }
                catch
                {
                    Prd_GImpV = "";
                }

                string Prd_ItemNo3;
                try
                {
                    Prd_ItemNo3 = dr["Prd_ItemNo3"].ToString();
                }
                catch
                {
                    Prd_ItemNo3 = "";
                }

                string zs;
                try
                {
                    zs = dr["zs"].ToString();
                }
                catch
                {
                    zs = "";
                }

                string zstplj;
                try
                {
                    zstplj = dr["zstplj"].ToString();
                }
                catch
                {
                    zstplj = "";
                }

                decimal Cost;
                try
                {
                    Cost =0;
                }
                catch
                {
                    Cost = 0;
                }

                decimal Price;
                try
                {
                    Price = decimal.Parse(dr["Price1"].ToString());
                }
                catch
                {
                    Price = 0;
                }

                decimal Price1;
                try
                {
                    // zj is read as a second price; see Price2 below.
                    Price1 = decimal.Parse(dr["zj"].ToString());
                }
                catch
                {
                    Price1 = 0;
                }

                decimal Price2;
                // A positive zj takes priority over Price1: zj 12.5 gives 12.5, while a blank zj
                // parses to 0 and the Price1 value is used.
                if (Price1 > 0) Price2 = Price1;
                else Price2 = Price;

                string Unit;
                try
                {
                    Unit = dr["Prd_CUnit"].ToString();
                }
                catch
                {
                    Unit = "";
                }
      
                DateTime newInDate;
                try
                {
                    // An empty or unparseable InDate falls back to the current time.
                    newInDate = DateTime.Parse(dr["InDate"].ToString());
                }
                catch
                {
                    newInDate = DateTime.Now;
                }


                #endregion
                #endregion



                // Inserts one website record per row. The arguments are positional and must follow
                // AddWithTime's parameter order; literal 0, false and "" fill the website fields
                // this export does not set.
                outProduct.AddWithTime(ClsId,
                    smallpicture,
                    picture,
                    video,
                    SetPic,
                    flag,
                    Prd_CName,
                    Prd_EName,
                    Prd_ItemNo,
                    PackingType,
                    Prd_cp_l,
                    Prd_cp_w,
                    Prd_cp_h,
                    Box_l,
                    Box_w,
                    Box_h,
                    Prd_l,
                    Prd_w,
                    Prd_h,
                    Prd_Ctn,
                    Prd_Unit,
                    InnerLoadge,
                    Prd_Inner,
                    Prd_GW,
                    Prd_NW,
                    0,
                    0,//fc_fcl,
                    Price2,
                    0,//fc_fcl40,
                    0,//fc_fcl40hq,
                    0,//Price_FOB1,
                    FC_unit,
                    8,
                    FC_CBM,
                    Prd_swanky,
                    false,//Recom,
                    false,//CanBuy,
                    false,//Far,
                    false,//Hot,
                    Prd_New,
                    dataId,
                    Prd_atation,
                    "",//sell,
                    Prd_GImpV,
                    "",//weji,
                    FC_GImpV,
                    "",//packFileName,
                    "",//nr,
                    "",//iszp,
                    "",//huize,
                    "",//fc_more,
                    PackingTypeE,
                    Prd_EUnit,
                    "",//Prd_inner_Unit,
                    FC_CBM,//Prd_inner_UnitE,
                    Prd_ItemNo3,
                    "",//statu,
                    zs,
                    zstplj,
                    Cost,
                    0,//Cost1,
                    0,//Cost2,
                    0,//EXW_hk,
                    Unit,
                    false,//HyAdopt,
                    "",//Prd_HotCode,
                    newInDate,
                    ClsNo
                    );
                // Reports the zero-based row, so the last row shows count-1 of count.
                UpdateMyBar(dtProduct.Rows.Count, row);
                ((Main)this.ParentForm).notifyIcon1.Visible = false;


            }

            #endregion

            // Reached only when every row is inserted. Clearing currentRow and bOutputtingData
            // makes the next run copy pictures again and start from the first row.
            currentRow = 0;
            writeImportLog(string.Format("{0}完成:导{1}条记录的数据到网站", DateTime.Now, dtProduct.Rows.Count));
            writeImportLog("搜索语句:" + sqlstr);
            bOutputtingData = false;
            
            // A run flagged pictures-only or data-only stops here, so only a full website export
            // uploads files.
            if (bOutputPicOnly) return;
            if (checkDataOnly.Checked) return;

            #region 上传文件,需要多线程处理
            // Runs on the same worker thread, so an upload failure propagates out of
            // productDelegateMethod to productCallBack.
            productFileUploadMethod();
            #endregion
  
        }

        /// <summary>
        /// 从"XXX,XXX,XXX.jpg,XXX,XXX.jpg"之类的串中返回"XXX,XXX,XXX.jpg"
        /// </summary>
        /// <param name="p"></param>
        /// <returns></returns>
        private string getFirstPicName(string p)
        {
            // Returns the first picture from a comma-separated list whose names may themselves
            // contain commas, by rejoining pieces until the text holds a known extension.
            // "a,b.jpg,c.jpg" gives "a,b.jpg". A value with no comma is returned trimmed, and one
            // with no extension anywhere comes back whole.
            if (p == null || p.Trim() == "") return "";
            p = p.Trim();
            string[] pArr = p.Split(',');
            if (pArr.Length <= 1)
            {
                return p;
            }
            string[] exis = new string[5]{".jpg",".jpeg",".gif",".png",".bmp"};

            string path="";
            for (int i = 0; i < pArr.Length; i++)
            {
                if (i > 0) path += ",";
                path += pArr[i];
                for (int j = 0; j < exis.Length; j++)
                {
                    // The match ignores case, so B.JPG counts, and IndexOf > 0 ignores an
                    // extension found at position 0.
                    if (path.IndexOf(exis[j], StringComparison.OrdinalIgnoreCase) > 0) return path;
                }
            }
            return path;
        }

        private void productFileUploadMethod()
        {
            // Connection settings come from the app config keys ftpIP, ftpUsr and ftpPwd; the port
            // and start path are fixed at 21 and /.
            NameValueCollection appSettings = ConfigurationManager.AppSettings;
            ftp = new FTPClient();
            ftp.RemoteHost = appSettings["ftpIP"];
            ftp.RemoteUser = appSettings["ftpUsr"];
            ftp.RemotePass = appSettings["ftpPwd"];
            ftp.RemotePort = 21;
            ftp.RemotePath = "/";
            setLblStatusText("(正在上传文件...)");
            // A resumed upload keeps the bar position; a fresh one counts files from 0.
            if (currentFtpIndex == 0) UpdateMyBar(ftpArr.Count, 0);
            // currentFtpIndex only advances after a successful Put, so after a failure the same
            // file is sent again on restart.
            while(currentFtpIndex<ftpArr.Count)
            {
                try
                {
                    string file = ftpArr[currentFtpIndex];
                    uploadFile(file);
                    currentFtpIndex++;

                    UpdateMyBar(ftpArr.Count, currentFtpIndex);
                }
                catch (Exception ex)
                {
                    MessageBox.Show(ex.Message);
                    // After a failure the export fails and is restarted (productCallBack). The
                    // restart skips the picture copy and the rows, which are done, and goes on
                    // uploading from this file.
                    bOutputtingData = true;
                    currentRow = dtProduct.Rows.Count;
                    throw;
                }
            }

            // Cleared only after every file is sent, so the next run uploads from the start of its
            // list.
            currentFtpIndex = 0;
            writeImportLog(string.Format("{0}完成:上传{1}个文件到网站", DateTime.Now, ftpArr.Count));
            writeImportLog("搜索语句:" + sqlstr);
        }

        /// <summary>
        /// Uploads one copied file to the matching FTP folder: the file's local folder, taken
        /// relative to localPicDir and with forward slashes, is appended to ftpRootDir. With
        /// localPicDir D:\out, the file D:\out\123\a.jpg goes to /mpcs/Files/ProductFile/123. Every
        /// file must lie under localPicDir.
        /// </summary>
        private void uploadFile(string fullFile)
        {
            //////远程目录相对于ftp根目录,本地目录与localPicDir对应
            string ftpDestDir = ftpRootDir + Path.GetDirectoryName(fullFile).Substring(localPicDir.Length).Replace("\\", "/");
            // Comparing with RemotePath skips the directory walk when the previous file, often the
            // paired full-size image or thumbnail, already left the client in this folder.
            if (ftp.RemotePath != ftpDestDir) MkFullDirAndEnter(ftpDestDir);
            ftp.Put(fullFile);
        }

        /// <summary>
        /// Enters ftpDirFullPath and creates any missing folders. It walks up from the full path
        /// until a prefix can be entered, then creates the deeper levels one by one. For
        /// /mpcs/Files/ProductFile/123 where only the first three levels exist, the upward walk
        /// stops at 3 parts and one MkDir creates the last level.
        /// </summary>
        public void MkFullDirAndEnter(string ftpDirFullPath)
        {
            string strZHAR = ftpDirFullPath;
            string[] ftpDirArr = strZHAR.Split(new char[] { '/' }, StringSplitOptions.RemoveEmptyEntries);
            
            int endIndex = ftpDirArr.Length;
            #region 先往上建立目录,找到取得的目录存在
            // A prefix counts as existing only if DirectoryExistThenEnter leaves RemotePath equal
            // to it, ignoring case; endIndex 0 tests the root /.
            while (endIndex >= 0)
            {
                string ftpDir = "/" + string.Join("/", ftpDirArr, 0, endIndex);
                ftp.DirectoryExistThenEnter(ftpDir);
                if (ftp.RemotePath.ToLower() == ftpDir.ToLower())
                {
                    break;
                }
                else endIndex--;

            }
            #endregion

            #region 再往下建立目录
            while (endIndex < ftpDirArr.Length)
            {
                // At endIndex 0 no folder is made; each later pass creates the prefix made of
                // parts 0 through endIndex, one level deeper than the last.
                if (endIndex > 0)
                {
                    string ftpDir = "/" + string.Join("/", ftpDirArr, 0, endIndex + 1);
                    ftp.MkDir(ftpDir);
                }
                endIndex++;
            }
            #endregion
            //进入相应目录
            ftp.ChDir(ftpDirFullPath);
        }



        /// <summary>
        /// 列出所有产品
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void button3_Click(object sender, EventArgs e)
        {
            #region 检查分类是否完整
            try
            {
                // Unlike the other buttons, this one has no checkForce bypass.
                if (!checkSort())
                {
                    MessageBox.Show("请检查分类,样品软件中的每一个分类必须在网站上有对应的分类");
                    return;
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
                return;
            }
            #endregion


            string strWhere = " 1=1 ";

            // Loads every row of the product table without the ProductSort join that button1_Click
            // uses, and leaves sqlstr as it was.
            string sql = "select * from product where " + strWhere;

            dtProduct = SqlHelper.FillTable(DataAccess.softConnstr, sql, CommandType.Text);
            ProductGrid.DataSource = dtProduct;
            productCount.Text = "选择产品数:" + dtProduct.Rows.Count.ToString();
        }

        /// <summary>
        /// 得到目录中的证书文件(pdf或图片)
        /// </summary>
        /// <param name="fullDir"></param>
        /// <returns></returns>
        private string getZsSourceFile(string fullDir)
        {
            // Picks one certificate file from a folder: certificate.pdf first, then the first
            // top-level PDF, then the first file whose lower-cased extension is in the image list.
            // Returns "" if the folder is missing or nothing matches.
            DirectoryInfo dirInfo = new DirectoryInfo(fullDir);
            if (!dirInfo.Exists) return "";
            string certificateFile = fullDir + "\\certificate.pdf";
            if (File.Exists(certificateFile)) return certificateFile;
            FileInfo[] files = dirInfo.GetFiles("*.pdf", SearchOption.TopDirectoryOnly);
            if (files.Length > 0) return files[0].FullName;

            //以图片方式显示
            files = dirInfo.GetFiles();
            string imgExts = "|.jpg|.jpeg|.gif|.bmp|.png|";
            foreach (FileInfo file in files)
            {
                // Surrounding the extension with | makes the lookup match whole entries only, so
                // .jp does not match .jpg.
                if (imgExts.IndexOf("|" + file.Extension.ToLower() + "|") > -1) return file.FullName;
            }
            return "";
        }


        /// <summary>
        /// While an export runs, a close request minimizes the form instead of closing it, so the
        /// worker keeps its form and controls.
        /// </summary>
        protected override void WndProc(ref Message m)
        {

            //导出过程中点击关闭时改为最小化窗口
                if (bOutPutProcessing)
                {
                    // Only this message and parameter pair is intercepted; every other message,
                    // and every message while idle, goes to the base handler.
                    if (m.Msg == 0x112 && (int)m.WParam == 0xF060)
                    {
                        WindowState = FormWindowState.Minimized;
                        return;
                    }
                }
            base.WndProc(ref m);
        }

        /// <summary>
        /// Starts the full export: the category check unless forced, an empty picture folder, then
        /// the worker with bOutputPicOnly false, so it copies pictures, inserts rows and uploads
        /// files, subject to checkDataOnly.
        /// </summary>
        private void toWebSiteBtn_Click(object sender, EventArgs e)
        {
            if (dtProduct == null || dtProduct.Rows.Count == 0)
            {
                MessageBox.Show("请先选择产品");
                return;
            }

            #region 检查分类是否完整
            try
            {
                if (!checkForce.Checked && !checkSort())
                {
                    MessageBox.Show("请检查分类,样品软件中的每一个分类必须在网站上有对应的分类");
                    return;
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
                return;
            }
            #endregion

            #region 检查图片目录
            if (txtFold.Text.Trim() == "")
            {
                MessageBox.Show("请选择空目录作为图片保存目录!");
                return;
            }

            DirectoryInfo dir = new DirectoryInfo(txtFold.Text);
            // Stored before the emptiness check. uploadFile cuts this prefix from each copied
            // file's folder to build its FTP path, so it must be the same folder that is passed to
            // the worker.
            localPicDir = txtFold.Text;
            if (dir.GetFiles().Length + dir.GetDirectories().Length > 0)
            {
                MessageBox.Show("请选择空目录作为图片保存目录!");
                return;
            }

            #endregion

            //异步输出产品
            productDelegate pds = new productDelegate(productDelegateMethod);
            pds.BeginInvoke(dir
                , false//只输出图片
                , new AsyncCallback(productCallBack), pds);

            toWebSiteBtn.Enabled = button1.Enabled = button2.Enabled = false;
        }

        /// <summary>
        /// 筛出没有记录的图片
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void getNORecordBtn_Click(object sender, EventArgs e)
        {
            // Runs on the UI thread. For each row whose pi_pa picture exists, it deletes files
            // with the same name from Photo and PhotoSmall under the picture folder. The buttons
            // are disabled during the loop and re-enabled at the end.
            toWebSiteBtn.Enabled = button2.Enabled = button1.Enabled = false;
            int iRow = 0;
            setLblStatusText("(正在筛选图片...)");
            UpdateMyBar(dtProduct.Rows.Count, 0);
            DirectoryInfo picDir = new DirectoryInfo(txtFold.Text);
            foreach (DataRow dr in dtProduct.Rows)
            {
                #region 取变量中的值
                ////分类编号
                string ClsNo;
                // cl_nu picks the subfolder; a blank value means Photo and PhotoSmall themselves.
                if (dr["cl_nu"] is DBNull || dr["cl_nu"].ToString().Trim() == "") ClsNo = "";
                else ClsNo = dr["cl_nu"].ToString().Trim();
                #region  picture
                string picture;
                if (dr["pi_pa"] is DBNull || dr["pi_pa"].ToString().Trim() == "")
                {
                }
                else
                {
                    picture = dr["pi_pa"].ToString();
                    if (File.Exists(picture))
                    {
                        string fullFileName = picture;
                        string destSmallDir = picDir.FullName + @"\PhotoSmall\" + ClsNo;
                        string destFullDir = picDir.FullName + @"\Photo\" + ClsNo;
                        if (ClsNo == "") //存放在光盘根目录
                        {
                            destFullDir= picDir.FullName + @"\Photo";
                            destSmallDir = picDir.FullName + @"\PhotoSmall";
                        }
                        // Only the full-size folder is created; the deletes below first check that
                        // the file exists, so a missing PhotoSmall folder just means nothing is
                        // deleted there.
                        if (!Directory.Exists(destFullDir)) Directory.CreateDirectory(destFullDir);

                        string fileName = Path.GetFileName(fullFileName);
                        string destSmallFile = destSmallDir + "\\" + fileName;
                        string destFullFile = destFullDir + "\\" + fileName;
                        if (File.Exists(destFullFile)) File.Delete(destFullFile);
                        if (File.Exists(destSmallFile)) File.Delete(destSmallFile);
                    }
                }
                #endregion
                #endregion
                UpdateMyBar(dtProduct.Rows.Count, iRow++);
            }


            setLblStatusText("(空闲中...)");
            toWebSiteBtn.Enabled = button2.Enabled =button1.Enabled = true;
        }

        /// <summary>
        /// Appends one line to err.txt next to the executable and creates the file if needed; the
        /// writer is closed after each line.
        /// </summary>
        private void writeErrLog(string info)
        {
            string logPath = Application.StartupPath+"\\err.txt";
            using (StreamWriter sw = new StreamWriter(logPath, true))
            {
                sw.WriteLine(info);
            }
        }
        /// <summary>
        /// Same as writeErrLog, for ImportLog.txt, which gets lines for each finished step and each
        /// failure.
        /// </summary>
        private void writeImportLog(string info)
        {
            string logPath = Application.StartupPath + "\\ImportLog.txt";
            using (StreamWriter sw = new StreamWriter(logPath, true))
            {
                sw.WriteLine(info);
            }
        }

        /// <summary>
        /// 检查分类
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void sortCheckBtn_Click(object sender, EventArgs e)
        {

            // Deleting err.txt first means the log that Notepad opens lists only this check's
            // findings.
            string logPath = Path.Combine(Application.StartupPath, "err.txt");
            if (File.Exists(logPath)) File.Delete(logPath);


            bool bErr = false;

            dtWebSort = SqlHelper.FillTable(DataAccess.websiteConnstr, "select * from productsort", CommandType.Text);

            DataTable dtLocalSort = SqlHelper.FillTable(DataAccess.softConnstr, "select * from ProductSort", CommandType.Text);

            foreach (DataRow dr in dtLocalSort.Rows)
            {
                // Same whole-entry dir match as checkSort, but every unmatched category is logged
                // instead of stopping at the first one.
                DataRow[] drs = dtWebSort.Select("','+dir+',' like '%," + dr["id"].ToString().Trim() + ",%' ");
                if (drs.Length == 0)
                {
                    writeErrLog(string.Format("样品软件中的分类{1}(编号{0})在网站上没有对应(即分类编号相同)的分类,请先在网站上建立对应分类", dr["id"].ToString().Trim(), dr["sortName"].ToString().Trim()));
                    bErr=true;
                }
            }

            if (bErr)
            {
                writeErrLog("");
                writeErrLog("");
                writeErrLog("如果不指定网站上对应的分类,则属于该分类的样品数据导到网站上时会丢失其分类。");
                // Opens the log only when something was written; a clean pass just shows a
                // message.
                System.Diagnostics.Process.Start("notepad.exe ", logPath);
            }
            else MessageBox.Show("成功通过审查");
 

        }

        /// <summary>
        /// Enables the file button along with the box. Turning Excel mode on clears the date,
        /// category and item-number boxes, whose change handlers then disable their groups too.
        /// </summary>
        private void chkExcel_CheckedChanged(object sender, EventArgs e)
        {
            excelBtn.Enabled = chkExcel.Checked;
            if (chkExcel.Checked)
            {
                chkTime.Checked = chkSort.Checked = TimeGroup.Enabled = SortGroup.Enabled = txtProductNumber.Enabled = chkProNumber.Checked = false;
            }
        }

        /// <summary>
        /// Stores the chosen .xls path; button1_Click reads it with getNumbersFromExcel when
        /// chkExcel is ticked.
        /// </summary>
        private void excelBtn_Click(object sender, EventArgs e)
        {
            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                txtExcel.Text = openFileDialog1.FileName;
            }
        }
    }

}
