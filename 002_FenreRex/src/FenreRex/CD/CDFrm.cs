/*
 * Builds a catalogue output folder from a list of product ids. The form collects background MP3s,
 * company-introduction JPGs, an icon, a loading picture, a background colour, a site address, a
 * title and an output folder. It also shows the products returned by BLL.PrintInfo.getCDTable in a
 * grid whose columns come from an INI file. Publishing has two stages: PublishBtn_Click, on the UI
 * thread, copies the cd folder and a template and writes musiclist.xml, imgallery.xml,
 * Settings.xml, title.txt and tree_source.xml; it then starts productDelegateMethod on a
 * thread-pool thread, which writes img.xml and copies pictures and thumbnails for the ticked
 * products. Progress and completion come back to the UI thread through UpdateMyBar and
 * productCallBack. The tables dtMusic, dtCoIntroduce and dtProductList link the editing grids to
 * the publish steps, so the Load handler must have built them before Publish is clicked.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using System.Xml;
using System.Management;
using System.Web;
using System.IO;
using System.Reflection;
using FenreRex.Config;


namespace FenreRex.CD
{
    /// <summary>
    /// Owns every table, dialog and control involved in publishing, and runs all the file and XML
    /// work itself. The only outside calls are BLL.Product.BindTree2 for the category tree,
    /// BLL.PrintInfo.getCDTable for the products, SetInfo.PictureDir for the source pictures,
    /// Function.LayerOut for the column INI and Ellanor.Functions.ImageAction for thumbnails.
    /// </summary>
    public class CDFrm : Form
    {
        //产品的IDS

        private string IDS = "";
        //创建DataTable实例

        private DataTable dtMusic = new DataTable();
        /// <summary>
        /// Holds one row per company-introduction picture, with the same int "no", string "title"
        /// and string "file" columns as dtMusic. The columns are added in initCoIntroduceModule.
        /// Rows are added by AddCoIntroBtn_Click and removed by the grid's delete button.
        /// PublishBtn_Click refuses to run while this table is empty.
        /// </summary>
        private DataTable dtCoIntroduce = new DataTable();

        //创建DataTable实例

        private DataTable dtLineTree = BLL.Product.BindTree2();

        /// <summary>
        /// Stays null until initGrdProductList runs from the Load handler or from
        /// initdtProductList. The worker thread reads it in productDelegateMethod, so it needs the
        /// ViewFlag, PictureName, PicturePath, Prd_CName, Prd_EName, Prd_Note, price1, Prd_ItemNo
        /// and TreeId columns that the export reads. Replacing it while a publish is running would
        /// change the rows the worker sees only if that happened before its Select call.
        /// </summary>
        private DataTable dtProductList;

        /// <summary>
        /// Only stores the id list here. The product grid is filled later in CDFrm_Load, after the
        /// music and introduction tables exist and the INI columns have been built.
        /// </summary>
        public CDFrm(string ids)
        {
            InitializeComponent();
            // Kept in the IDS field because the Load event fires after the constructor returns,
            // and CDFrm_Load passes this value to initGrdProductList.
            IDS = ids;
        }
        /// <summary>
        /// The order matters here. The two small tables get their schema before anything binds to
        /// them. Automatic column generation is switched off and GetColumns adds the INI-driven
        /// columns before the product table is bound, so binding only fills those columns and adds
        /// no column per table field.
        /// </summary>
        private void CDFrm_Load(object sender, EventArgs e)
        {
            initMusicModule();
            initCoIntroduceModule();
            // GetColumns sets this again. It is set here as well so that no automatic columns can
            // appear if GetColumns leaves early through its empty catch.
            grdProductList.AutoGenerateColumns = false;
            GetColumns();
            initGrdProductList(IDS);
        }
        /// <summary>
        /// Public entry point for reloading the grid with a different id list. Each call fetches a
        /// new table, so any checkboxes the user had cleared are reset to ticked.
        /// </summary>
        public void initdtProductList(string ids)
        {
           
            // Keeps the IDS field in step with what the grid shows, because CDFrm_Load reads the
            // same field.
            IDS = ids ;
            initGrdProductList(ids);
        }
        /// <summary>
        /// Replaces dtProductList with a fresh result from BLL.PrintInfo.getCDTable, ticks every
        /// row, and binds it. The table object is swapped, not refilled, so the grid always follows
        /// the latest call.
        /// </summary>
        private void initGrdProductList(string ids)
        {
           
                // The returned table must have a writable ViewFlag column. Otherwise the
                // assignment below throws, and the Load handler has no catch around it.
                dtProductList = BLL.PrintInfo.getCDTable(ids);
                foreach (DataRow dr in dtProductList.Rows)
                {
                    // Every product starts ticked. The checkbox column built in GetColumns is
                    // bound to ViewFlag, so clearing a box is how the user leaves a product out of
                    // the ViewFlag=1 filter that productDelegateMethod uses.
                    dr["ViewFlag"] = true;
                }
                grdProductList.DataSource = dtProductList;
            
        }
        #region 背影音乐

        /// <summary>
        /// Gives dtMusic the int "no", string "title" and string "file" columns that the grid's
        /// NoCol, titleCol and fileCol bind to through their DataPropertyName. The int type on "no"
        /// is what lets the publish step sort numerically.
        /// </summary>
        private void initMusicModule()
        {
            dtMusic.Columns.Add(new DataColumn("no", typeof(int)));
            dtMusic.Columns.Add(new DataColumn("title", typeof(string)));
            dtMusic.Columns.Add(new DataColumn("file", typeof(string)));

            // Bound only after the columns exist, so the grid's existing columns find matching
            // fields at binding time.
            grdMusic.DataSource = dtMusic;
        }
        
        /// <summary>
        /// Removes a music row when its delete button is clicked. Row.Delete only marks rows that
        /// were already accepted. AcceptChanges then removes them for good, so dtMusic.Rows.Count
        /// in PublishBtn_Click counts only the rows that remain.
        /// </summary>
        private void grdMusic_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            // Filters out clicks on text cells and on the header row, so only the delete button
            // deletes.
            if (IsANonHeaderButtonCell(e))
            {
                ((DataRowView)grdMusic.Rows[e.RowIndex].DataBoundItem).Row.Delete();
                // Without this, a row deleted after an earlier AcceptChanges would stay in Rows in
                // the Deleted state. Both the empty check and the DataView in the publish step
                // would then behave differently.
                dtMusic.AcceptChanges();
            }
        }

        /// <summary>
        /// Returns true only for a button-column cell below the header, where the header has row
        /// index -1. It always looks at grdMusic's columns. grdCoIntroduce_CellContentClick can
        /// reuse it because the layout method gives both grids the same four columns in the same
        /// order, with the button column last. Changing either grid's column order breaks that
        /// match.
        /// </summary>
        private bool IsANonHeaderButtonCell(DataGridViewCellEventArgs cellEvent)
        {
            if (grdMusic.Columns[cellEvent.ColumnIndex] is DataGridViewButtonColumn && cellEvent.RowIndex != -1)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// The "no" column is typed int, so text such as "a" cannot be stored and the grid raises
        /// DataError. Only errors in the NoCol column produce the message asking for a number.
        /// Because a handler is attached, the grid's default error dialog is not shown for any
        /// column.
        /// </summary>
        private void grdMusic_DataError(object sender, DataGridViewDataErrorEventArgs e)
        {
            if (grdMusic.Columns[e.ColumnIndex].Name == "NoCol") MessageBox.Show("请输入数字");
        }
        /// <summary>
        /// Adds one dtMusic row per chosen MP3. The dialog allows several files at once because the
        /// layout method sets Multiselect. Each row starts with sequence 1 and a placeholder title,
        /// which the user edits in the grid before publishing.
        /// </summary>
        private void button1_Click(object sender, EventArgs e)
        {
            // openFileDialog1 is shared by every picker on the form. Each handler therefore resets
            // the title, the filter and the file name, so it never inherits another picker's
            // settings.
            openFileDialog1.Title = "选择背景音乐对话框";
            openFileDialog1.Filter = "MP3音乐(*.mp3)|*.mp3";
            // Clears the previous selection so the dialog doesn't open with a file from an earlier
            // picker already filled in.
            openFileDialog1.FileName = "";

            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                // FileNames holds every selected path. Picking three files adds three rows in the
                // order the dialog returns them.
                foreach (string file in openFileDialog1.FileNames)
                {
                    DataRow drMusic = dtMusic.NewRow();
                    // Every new row gets sequence 1, and the publish step sorts by this value.
                    // Rows the user never renumbers therefore all tie at 1, and their relative
                    // order in musiclist.xml is whatever the DataView sort gives for equal keys.
                    drMusic[0] = 1;
                    drMusic[1] = "音乐名称";
                    drMusic[2] = file;
                    dtMusic.Rows.Add(drMusic);
                }

            }

        }

        private void grdMusic_CellContentDoubleClick(object sender, DataGridViewCellEventArgs e)
        {

        }
        #endregion

        #region 公司介绍
        /// <summary>
        /// Sets up dtCoIntroduce the same way initMusicModule sets up dtMusic. grdCoIntroduce's
        /// three data columns bind to "no", "title" and "file".
        /// </summary>
        private void initCoIntroduceModule()
        {
            dtCoIntroduce.Columns.Add(new DataColumn("no", typeof(int)));
            dtCoIntroduce.Columns.Add(new DataColumn("title", typeof(string)));
            dtCoIntroduce.Columns.Add(new DataColumn("file", typeof(string)));

            // Binding after the schema exists lets dataGridViewTextBoxColumn1 to 3 attach to their
            // fields.
            grdCoIntroduce.DataSource = dtCoIntroduce;
        }
        /// <summary>
        /// Puts one chosen JPG path into txtIntroduce. That text box is read-only, so a picker such
        /// as this is the only way to fill it. It sits in groupBox3, which the layout method hides.
        /// </summary>
        private void button2_Click(object sender, EventArgs e)
        {
            openFileDialog1.Title = "公司简介";
            openFileDialog1.Filter = "JPG图片(*.jpg)|*.jpg";
            openFileDialog1.FileName = "";

            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                txtIntroduce.Text = openFileDialog1.FileName;
            }
        }

        /// <summary>
        /// Same single-file JPG pick as button2_Click, but the path goes to txtProductShow, which
        /// is also in the hidden groupBox3.
        /// </summary>
        private void button3_Click(object sender, EventArgs e)
        {
            openFileDialog1.Title = "产品展厅";
            openFileDialog1.Filter = "JPG图片(*.jpg)|*.jpg";
            openFileDialog1.FileName = "";

            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                txtProductShow.Text = openFileDialog1.FileName;
            }
        }

        /// <summary>
        /// Same single-file JPG pick, storing the path in txtContact inside groupBox3.
        /// </summary>
        private void button4_Click(object sender, EventArgs e)
        {
            openFileDialog1.Title = "联系我们";
            openFileDialog1.Filter = "JPG图片(*.jpg)|*.jpg";
            openFileDialog1.FileName = "";

            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                txtContact.Text = openFileDialog1.FileName;
            }
        }
       
        /// <summary>
        /// Fills txtIco with one .ico path. During publishing, a non-empty txtIco is copied into
        /// the output folder as icons.ico.
        /// </summary>
        private void button5_Click(object sender, EventArgs e)
        {
            openFileDialog1.Title = "选择图标";
            openFileDialog1.Filter = "ICO图片(*.ico)|*.ico";
            openFileDialog1.FileName = "";

            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                txtIco.Text = openFileDialog1.FileName;
            }
        }

        /// <summary>
        /// Output folder picker. txtOutputPath is read-only, so this is the only way to set the
        /// path that PublishBtn_Click requires.
        /// </summary>
        private void button6_Click(object sender, EventArgs e)
        {
            if (folderBrowserDialog1.ShowDialog() == DialogResult.OK)
            {
                txtOutputPath.Text = folderBrowserDialog1.SelectedPath;
            }
        }

        #endregion

        #region 发布
        /// <summary>
        /// Has the same signature as productCallBack, so the callback can pass itself to
        /// Control.Invoke when it is called on a thread-pool thread.
        /// </summary>
        private delegate void productCallBackDelegate(IAsyncResult ar);

        /// <summary>
        /// The layout method leaves this button disabled and hidden. When it runs, it writes the
        /// URL-encoded title into txtIco and starts the runAsyn round trip.
        /// </summary>
        private void aaabtn_Click(object sender, EventArgs e)
        {
            txtIco.Text = HttpUtility.UrlEncode(txtTitle.Text);
            runAsyn();
        }

        /// <summary>
        /// Runs the first stage of publishing on the UI thread: required-field checks, then the
        /// copies and config files. It then hands the product export to a thread-pool thread and
        /// returns, so the form stays responsive while pictures are copied.
        /// </summary>
        private void PublishBtn_Click(object sender, EventArgs e)
        {
            // Music, introduction pictures, title and output path are checked in that order. Each
            // failure shows a message and returns before anything is written. The loading picture,
            // icon, colour and site address are optional.
            if (dtMusic.Rows.Count == 0)
            {
                MessageBox.Show("请选择背景音乐");
                return;
            }
            if (dtCoIntroduce.Rows.Count == 0)
            {
                MessageBox.Show("请选择公司介绍");
                return;
            }

            // The title is trimmed before the check, so a title of only spaces counts as missing.
            if (txtTitle.Text.Trim() == "")
            {
                MessageBox.Show("请填写标题");
                return;
            }
            if (txtOutputPath.Text.Trim() == "")
            {
                MessageBox.Show("请选择发布路径");
                return;
            }

            // This try only covers the synchronous steps. An error from the background export is
            // rethrown later by EndInvoke inside productCallBack. A failure here leaves whatever
            // was already copied in the output folder.
            try
            {
                // Trimmed here and used as the base for every output path below, joined with a
                // literal backslash.
                string strPath = txtOutputPath.Text.Trim();
                //创建光盘文件夹
                if (Directory.Exists(Application.StartupPath + "\\cd")) copyDir(Application.StartupPath + "\\cd", strPath);
                //创建展厅
                string templateFile = "template1.tpl";
                // File.Copy without the overwrite flag throws if the target exists. Every copy in
                // this method therefore deletes the old target first, so publishing again to the
                // same folder replaces the files.
                if (File.Exists(strPath + "\\FinalProductShow.swf")) File.Delete(strPath + "\\FinalProductShow.swf");
                // template1.tpl must be in the template folder under the application's start
                // folder. If it is missing, File.Copy throws, the catch below shows the message,
                // and no XML is written.
                File.Copy(Application.StartupPath + "\\template\\" + templateFile, strPath + "\\FinalProductShow.swf");
                // txtLoading starts with a size hint, not a path, so File.Exists is false and this
                // step is skipped until a real file has been picked. File.Delete does not throw
                // when the target file is absent.
                if (File.Exists(txtLoading.Text.Trim()))
                {
                    File.Delete(strPath + "\\LODING.jpg");
                    File.Copy(txtLoading.Text.Trim(), strPath + "\\LODING.jpg");
                }
                //创建配置文件文件夹
                string xmlPath = strPath + "\\XML";
                // CreateDirectory does nothing if the folder already exists, so repeat publishes
                // reuse it.
                Directory.CreateDirectory(xmlPath);
                //背影音乐
                XmlDocument doc = new XmlDocument();
                // transNode and attr are reused by every XML section below. Each section gives
                // them new nodes from the current document before use.
                XmlNode transNode;
                XmlNode attr;

                string musicPath = strPath + "\\music";
                // The MP3s are copied here, and the Music_url values written below point into this
                // folder.
                Directory.CreateDirectory(musicPath);
                // Sorting on the int "no" column puts the music in the user's numbering. For
                // example, rows numbered 3, 1 and 2 are written to musiclist.xml in the order 1,
                // 2, 3.
                DataView dv = new DataView(dtMusic);
                dv.Sort = "no asc";
                DataRowView[] rows = new DataRowView[dv.Count];
                // Copies the sorted view into an array, so the loop indexes a fixed snapshot in
                // sorted order.
                dv.CopyTo(rows, 0);
                // The same XmlDocument is used for every file. Each LoadXml call replaces its
                // whole content. Save uses the encoding named in the declaration, so this file and
                // Settings.xml and tree_source.xml come out as UTF-16, while imgallery.xml is
                // UTF-8.
                doc.LoadXml("<?xml version=\"1.0\" encoding=\"unicode\"?><list/>");
                for (int i = 0; i < rows.Length; i++)
                {
                    // Only the file name is kept. Two picked files with the same name in different
                    // folders copy to the same target: the second replaces the first, and both
                    // entries point at it.
                    string strMusicFileName = Path.GetFileName(rows[i]["file"].ToString());
                    if (File.Exists(musicPath + "\\" + strMusicFileName))
                    {
                        File.Delete(musicPath + "\\" + strMusicFileName);
                    }
                    // The source path comes from the row's file column, as it was when the dialog
                    // returned it.
                    File.Copy(rows[i]["file"].ToString(), musicPath + "\\" + strMusicFileName);
                    // Each row becomes one music element under the list root, with Music_name and
                    // Music_url attributes.
                    transNode = doc.DocumentElement.AppendChild(doc.CreateElement("music"));

                    attr = doc.CreateNode(XmlNodeType.Attribute, "Music_name", null);
                    attr.Value = rows[i]["title"].ToString();
                    transNode.Attributes.SetNamedItem(attr);

                    attr = doc.CreateNode(XmlNodeType.Attribute, "Music_url", null);
                    // The URL is relative to the output folder. For example, a picked file at
                    // C:\songs\intro.mp3 becomes music/intro.mp3.
                    attr.Value = "music/" + strMusicFileName;
                    transNode.Attributes.SetNamedItem(attr);
                }
                // Written before the next LoadXml reuses the document.
                doc.Save(xmlPath + "\\musiclist.xml");
                //公司介绍
                string picPath = strPath + "\\Images\\profile";
                // The introduction pictures are copied into Images\profile under the output
                // folder.
                Directory.CreateDirectory(picPath);
                DataView dv2 = new DataView(dtCoIntroduce);
                // Sorted the same way as the music, so the gallery follows the user's numbering.
                dv2.Sort = "no asc";
                // Declared UTF-8, so imgallery.xml is saved in UTF-8, unlike the other XML files
                // here.
                doc.LoadXml("<?xml version=\"1.0\" encoding=\"UTF-8\"?><gallery/>");
                // Indexes the DataView directly. Each dv2[i] is a row view in sorted order, so no
                // array copy is needed.
                for (int i = 0; i < dv2.Count; i++)
                {
                    // As with the music, only the file name is kept, so pictures with the same
                    // name overwrite each other.
                    string strPicFileName = Path.GetFileName(dv2[i]["file"].ToString());
                    if (File.Exists(picPath + "\\" + strPicFileName))
                    {
                        File.Delete(picPath + "\\" + strPicFileName);
                    }
                    File.Copy(dv2[i]["file"].ToString(), picPath + "\\" + strPicFileName);
                    // Each picture becomes a photo element with filename and phototitle child
                    // elements, not attributes.
                    transNode = doc.DocumentElement.AppendChild(doc.CreateElement("photo"));
                    XmlNode childNode = transNode.AppendChild(doc.CreateElement("filename"));
                    // Written relative to the XML folder. For example, pic1.jpg becomes
                    // ../Images/profile/pic1.jpg, which from the XML folder resolves to the copy
                    // made just above.
                    childNode.InnerText = "../Images/profile/" + strPicFileName;
                    childNode = transNode.AppendChild(doc.CreateElement("phototitle"));
                    childNode.InnerText = dv2[i]["title"].ToString();
                }
                // Written before the settings document replaces the content.
                doc.Save(xmlPath + "\\imgallery.xml");
                //设置config

                string settingPath = strPath + "\\Images\\Settings";
                Directory.CreateDirectory(settingPath);
                string strFileName;

                // The icon is copied only when txtIco has text. txtIco is read-only and is filled
                // by button5_Click, so without a pick this step is skipped.
                if (txtIco.Text.Trim() != "")
                {
                    strFileName = Path.GetFileName(txtIco.Text.Trim());
                    // Removes any earlier icons.ico so that File.Copy does not fail on an existing
                    // target.
                    File.Delete(strPath + "\\icons.ico");
                    File.Copy(txtIco.Text.Trim(), strPath + "\\icons.ico");

                }
                // Builds a settings root with one Settings child carrying the Ico, BgColor and
                // Site attributes. Ico is written as icons.ico whether or not an icon was picked
                // this time.
                doc.LoadXml("<?xml version=\"1.0\" encoding=\"unicode\"?><settings/>");
                XmlNode root = doc.DocumentElement;
                transNode = root.AppendChild(doc.CreateElement("Settings"));
                attr = doc.CreateNode(XmlNodeType.Attribute, "Ico", null);
                attr.Value = "icons.ico";
                transNode.Attributes.SetNamedItem(attr);
                attr = doc.CreateNode(XmlNodeType.Attribute, "BgColor", null);
                // txtColor holds the hex ARGB from selectColorBtn_Click, or its starting text of
                // eight f's. For example, picking pure red stores ffff0000, and this attribute
                // becomes 0xffff0000.
                attr.Value = "0x" + txtColor.Text.Trim();
                transNode.Attributes.SetNamedItem(attr);
                attr = doc.CreateNode(XmlNodeType.Attribute, "Site", null);
                // Written as typed after trimming. The text box starts with a scheme prefix, so an
                // untouched box writes just that prefix.
                attr.Value = txtSite.Text.Trim();
                transNode.Attributes.SetNamedItem(attr);

                doc.Save(xmlPath + "\\Settings.xml");

                //创建title

                Directory.CreateDirectory(strPath + "\\fscommand");
                // The writer uses Encoding.Unicode, so title.txt is UTF-16 with a byte-order mark,
                // and false means any earlier file is overwritten.
                StreamWriter writer = new StreamWriter(strPath + "\\fscommand\\title.txt", false, Encoding.Unicode);
                // HttpUtility.UrlEncode uses UTF-8 by default and turns spaces into plus signs.
                // For example, "My Catalog" is written as My+Catalog, and each non-ASCII character
                // becomes several %XX escapes.
                writer.Write(HttpUtility.UrlEncode(txtTitle.Text.Trim())); writer.Close(); writer = null;

                //创建左侧树形菜单
                doc.LoadXml("<?xml version=\"1.0\" encoding=\"unicode\"?><node label = \"分类目录Catalog\"/>");
                // Starts the recursion from parent id "0". Every category whose pid is "0" becomes
                // a direct child of the root node element, and its own children are added below
                // it.
                createLineTree("0", doc.DocumentElement, doc);
                doc.Save(xmlPath + "\\tree_source.xml");

                // Stored in a field because productCallBack only receives the IAsyncResult, yet it
                // needs the path to show PublishOKFrm.
                _PublishPath = strPath;
                // Delegate BeginInvoke queues productDelegateMethod on the thread pool. It is
                // supported on .NET Framework; on .NET Core and later it throws
                // PlatformNotSupportedException.
                productDelegate deleShow = new productDelegate(productDelegateMethod);
                // The delegate itself is passed as the async state, so productCallBack can cast it
                // back and call EndInvoke. This handler returns right after queuing.
                deleShow.BeginInvoke(strPath, xmlPath, new AsyncCallback(productCallBack), deleShow);
            }
            catch (Exception ex)
            {
                // Reports only failures from the synchronous stage. Any file copied before the
                // failing step stays in the output folder.
                MessageBox.Show("发布时发生错误,详细信息如下:\r\n" + ex.Message);
            }

        }
        /// <summary>
        /// Set just before the background export starts, and read when it completes. A second
        /// publish started in the meantime would replace it.
        /// </summary>
        private String _PublishPath;
        /// <summary>
        /// Runs on the thread-pool thread that finished productDelegateMethod. It re-invokes itself
        /// on the UI thread, which blocks the pool thread until the UI work ends, including the
        /// modal PublishOKFrm. After that it collects the result with EndInvoke.
        /// </summary>
        private void productCallBack(IAsyncResult ar)
        {

            // True when called from the pool thread. Control.Invoke then runs this same method
            // again on the UI thread, where the else branch does the work.
            if (this.InvokeRequired)
            {
                productCallBackDelegate method = productCallBack;
                object[] paras = new object[] { ar };
                // The IAsyncResult is passed through unchanged as the single element of the
                // argument array.
                this.Invoke(method, paras);
            }
            else
            {
                // This is the same delegate instance that PublishBtn_Click passed to BeginInvoke,
                // and EndInvoke must be called on it.
                productDelegate deleShow = (productDelegate)ar.AsyncState;
                try
                {
                    // Rethrows any exception that escaped productDelegateMethod, such as a failure
                    // saving img.xml. The success dialog is then skipped and the catch shows the
                    // message instead.
                    deleShow.EndInvoke(ar);
                    // Shown modally, so the progress reset below happens only after the user
                    // closes it.
                    PublishOKFrm frm = new PublishOKFrm(_PublishPath);
                    frm.ShowDialog();

                    // Resets the bar to 0 out of 100, so the text reads 0% after a finished
                    // publish.
                    this.UpdateMyBar(100, 0);
                }
                catch (Exception ex)
                {
                    MessageBox.Show("发布时发生错误,详细信息如下:\r\n" + ex.Message);
                }
            }
        }
        /// <summary>
        /// Matches productDelegateMethod, taking the output folder and the XML folder that
        /// PublishBtn_Click has already created.
        /// </summary>
        private delegate void productDelegate(String RootPath, String XmlFilePath);
        /// <summary>
        /// The second publish stage, on a thread-pool thread. For each ticked product it adds a pic
        /// element to img.xml, copies the first picture into images\Products and makes a thumbnail
        /// in images\thumbs, mirroring the product's PicturePath. After each product it reports
        /// progress through UpdateMyBar, which marshals the update to the UI thread.
        /// </summary>
        private void productDelegateMethod(String RootPath, String XmlFilePath)
        {
            #region 产品展厅xml
          
            XmlDocument doc = new XmlDocument();
            XmlNode transNode;
            XmlNode attr;
             DataRow[] rows;
            // Select returns an array snapshot of the rows whose ViewFlag matches 1, which are the
            // products still ticked in the grid. Rows the user cleared are skipped.
            rows = dtProductList.Select("ViewFlag=1");
            // Declared as UTF-16, so img.xml is saved in UTF-16 like musiclist.xml.
            doc.LoadXml("<?xml version=\"1.0\" encoding=\"unicode\"?><imgs/>");
            XmlNode root = doc.DocumentElement;
            // Sets the bar's maximum to the number of products to export, with nothing done yet.
            UpdateMyBar(rows.Length, 0);
            for (int i = 0; i < rows.Length; i++)
            {
                // One pic element per product, in the order Select returned the rows.
                transNode = root.AppendChild(doc.CreateElement("pic"));
                attr = doc.CreateNode(XmlNodeType.Attribute, "picFile", "");
                // PictureName can list several names separated by commas, but only the first is
                // used. For example, a.jpg,b.jpg uses a.jpg. An empty value splits to one empty
                // string, so picFile[0] is empty instead of missing.
                string[] picFile; picFile = rows[i]["PictureName"].ToString().Split(',');
                // Gives a forward-slash path relative to the products folder. For example, a
                // PicturePath of \shoes\red\ becomes /shoes/red/, is trimmed to shoes/red, and
                // gives shoes/red/a.jpg.
                attr.Value = rows[i]["PicturePath"].ToString().Replace("\\", "/").Trim().Trim('/') + "/" + picFile[0];
                transNode.Attributes.SetNamedItem(attr);

                attr = doc.CreateNode(XmlNodeType.Attribute, "productName", "");
                attr.Value = rows[i]["Prd_CName"].ToString();
                transNode.Attributes.SetNamedItem(attr);

                attr = doc.CreateNode(XmlNodeType.Attribute, "productNameEn", "");
                attr.Value = rows[i]["Prd_EName"].ToString();
                transNode.Attributes.SetNamedItem(attr);

                attr = doc.CreateNode(XmlNodeType.Attribute, "description", "");
                attr.Value = rows[i]["Prd_Note"].ToString();
                transNode.Attributes.SetNamedItem(attr);

                // Read from the worker thread. The price attribute is written only when the
                // checkbox is ticked. The column name is looked up as price1, and DataTable column
                // lookup falls back to a case-insensitive match, so a column named Price1 is also
                // found.
                if (chkShowPrice.Checked)
                {
                    attr = doc.CreateNode(XmlNodeType.Attribute, "priceAndOthers", "");
                    attr.Value = rows[i]["price1"].ToString();
                    transNode.Attributes.SetNamedItem(attr);
                }

                attr = doc.CreateNode(XmlNodeType.Attribute, "productNo", "");
                attr.Value = rows[i]["Prd_ItemNo"].ToString();
                transNode.Attributes.SetNamedItem(attr);

                attr = doc.CreateNode(XmlNodeType.Attribute, "sortId", "");
                // TreeId links the product to its category. createLineTree writes each category id
                // as SortId, so the two attributes can be matched.
                attr.Value = rows[i]["TreeId"].ToString();
                transNode.Attributes.SetNamedItem(attr);

                // Uses the raw PicturePath with backslashes. For example, shoes\red and a.jpg give
                // shoes\red\a.jpg, which serves as both the source path under SetInfo.PictureDir
                // and the target under the products and thumbs folders.
                string picAll = rows[i]["PicturePath"].ToString() + "\\" + picFile[0];
                // Errors for one product are caught here, so a missing picture does not stop the
                // export. The product's pic element has already been added, so img.xml still lists
                // it.
                try
                {
                    // Recreates the product's sub-folder under images\Products so that the copy
                    // target exists.
                    if (!Directory.Exists(RootPath + "\\images\\Products\\" + rows[i]["PicturePath"].ToString())) Directory.CreateDirectory(RootPath + "\\images\\Products\\" + rows[i]["PicturePath"].ToString());
                    if (File.Exists(RootPath + "\\images\\Products\\" + picAll)) File.Delete(RootPath + "\\images\\Products\\" + picAll);
                    // Source pictures are read from SetInfo.PictureDir at the same relative path.
                    File.Copy(SetInfo.PictureDir + "\\" + picAll, RootPath + "\\images\\Products\\" + picAll);

                    if (!Directory.Exists(RootPath + "\\images\\thumbs\\" + rows[i]["PicturePath"].ToString())) Directory.CreateDirectory(RootPath + "\\images\\thumbs\\" + rows[i]["PicturePath"].ToString());
                    // Removes the old thumbnail before a new one is written to the same path.
                    if (File.Exists(RootPath + "\\images\\thumbs\\" + picAll)) File.Delete(RootPath + "\\images\\thumbs\\" + picAll);

                    // The thumbnail is made from the original picture, not from the copy, with the
                    // arguments 100 and 75.
                    Ellanor.Functions.ImageAction.CreateThumbnailImage(SetInfo.PictureDir + "\\" + picAll, RootPath + "\\images\\thumbs\\" + picAll, 100, 75);
                }
                catch (Exception ex)
                {
                    // Appends the message to errlog.log in the application's start folder. The
                    // true argument keeps earlier entries, and the using block closes the file
                    // after each write.
                    using (StreamWriter writer = new StreamWriter(Application.StartupPath + "\\errlog.log", true))
                    {
                        writer.WriteLine(ex.Message);
                    }
                }
                // Reports after every product, including failed ones, so the bar always reaches
                // the total. For example, after the second of four products the bar shows 2 of 4
                // and the text 50%.
                UpdateMyBar(rows.Length, i + 1); 
            }
            // Saved only after every product has been processed. A failure here escapes to
            // EndInvoke in productCallBack.
            doc.Save(XmlFilePath + "\\img.xml");

            #endregion
        }

        /// <summary>
        /// Depth-first recursion over dtLineTree. It filters rows whose pid equals parentId,
        /// appends a node element for each one, then recurses with that row's id. The pid and id
        /// links must form a tree, because a cycle would make the recursion endless.
        /// </summary>
        private void createLineTree(String parentId, XmlNode parentNode, XmlDocument xmldoc)
        {
            DataView dvRootLineTree = new DataView();
            dvRootLineTree.Table = dtLineTree;
            // Single quotes in the id are doubled so the filter expression stays valid, and a null
            // parent id is treated as an empty string.
            dvRootLineTree.RowFilter = "pid='" + (parentId ?? "").Replace("'", "''") + "'";
            // Each call builds its own DataView over the shared table, so the views of outer calls
            // are unaffected by the nested ones.
            foreach (DataRowView dr in dvRootLineTree)
            {
                XmlNode childTreeNode = parentNode.AppendChild(xmldoc.CreateElement("node"));
                XmlNode attr = xmldoc.CreateNode(XmlNodeType.Attribute, "label", null);
                // The two names are joined with no separator. For example, sortName "A" and nameEn
                // "B" give the label AB.
                attr.Value = dr["sortName"].ToString() + dr["nameEn"].ToString();
                childTreeNode.Attributes.SetNamedItem(attr);

                attr = xmldoc.CreateNode(XmlNodeType.Attribute, "SortId", null);
                // The category id is written as SortId, which is the value productDelegateMethod
                // writes as sortId on each product.
                attr.Value = dr["id"].ToString();
                childTreeNode.Attributes.SetNamedItem(attr);

                // Recursing with this row's id nests its children inside this node, so the XML
                // depth matches the category depth.
                createLineTree(dr["id"].ToString(), childTreeNode, xmldoc);

            }
        }
        //复制文件夹
        private void copyDir(String sourceDir, String targetDir)
        {
            // Creates the target folder and any missing parents, and does nothing if it already
            // exists.
            Directory.CreateDirectory(targetDir);
            string[] files = Directory.GetFiles(sourceDir);
            foreach (string file in files)
            {
                // Existing files with the same name are deleted first, so the copy replaces them.
                // Files in the target that are not in the source are left in place.
                if (File.Exists(targetDir + "\\" + Path.GetFileName(file)))
                {
                    File.Delete(targetDir + "\\" + Path.GetFileName(file));
                }
                File.Copy(file, targetDir + "\\" + Path.GetFileName(file));
            }

            // Each sub-folder is copied recursively into a folder of the same name under the
            // target, so the whole tree under the cd folder is reproduced.
            string[] directories = Directory.GetDirectories(sourceDir);
            foreach (string directoryName in directories)
            {
                copyDir(directoryName, targetDir + "\\" + Path.GetFileName(directoryName));
            }

        }


        /// <summary>
        /// Returns the first open form whose Name equals FormName, or null when none matches. The
        /// comparison is ordinal and case-sensitive.
        /// </summary>
        Form GetWin(string FormName)
        {
            foreach (Form frm in Application.OpenForms)
            {
                if (frm.Name == FormName)
                {
                    return frm;
                }
            }
            return null;
        }
        #endregion

        #region 列名初始化
        /// <summary>
        /// 列名初始化
        /// </summary>
        private void GetColumns()
        {
            // The empty catch means any failure, such as a missing INI file or a Visible value
            // that Convert.ToInt32 cannot parse, stops the method silently. The grid then keeps
            // the columns added before that point.
            try
            {
                //>>>>>需要先定义Ini对象，传入文件路径
                Function.LayerOut io = new Function.LayerOut(Application.StartupPath + "\\FormLayout\\列名设置.ini");
                // Set again because GetColumns must leave auto-generation off before the product
                // table is bound.
                grdProductList.AutoGenerateColumns = false;
                // Clearing first means a second call rebuilds the columns from the INI file
                // instead of adding duplicates.
                grdProductList.Columns.Clear();

                // The only editable column. It is bound to ViewFlag, which initGrdProductList sets
                // to true on every row and productDelegateMethod filters on. Its header text comes
                // from the FCHECKED section of the INI file.
                DataGridViewCheckBoxColumn chk = new DataGridViewCheckBoxColumn();
                chk.HeaderText = io.IniReadValue("FCHECKED", "Title");
                chk.DataPropertyName = "ViewFlag";
                chk.Visible = true;
                chk.ReadOnly = false;
                chk.Frozen = true;
                chk.Width = 40;
                grdProductList.Columns.Add(chk);

                // The ID and item-number columns are always added, with fixed headers, and are
                // frozen so they stay visible while scrolling.
                DataGridViewTextBoxColumn dgcIDA = new DataGridViewTextBoxColumn();
                dgcIDA.HeaderText = "ID";
                dgcIDA.DataPropertyName = "Prd_ID";
                dgcIDA.Visible = true;
                dgcIDA.ReadOnly = true;
                dgcIDA.Frozen = true;
                grdProductList.Columns.Add(dgcIDA);
                DataGridViewTextBoxColumn dgcItemNoA = new DataGridViewTextBoxColumn();
                dgcItemNoA.HeaderText = "货号";
                dgcItemNoA.DataPropertyName = "Prd_ItemNo";
                dgcItemNoA.Visible = true;
                dgcItemNoA.ReadOnly = true;
                dgcItemNoA.Frozen = true;
                grdProductList.Columns.Add(dgcItemNoA);

                // Every INI-driven column follows this pattern. The Visible value is parsed as an
                // integer and converted to a boolean, so 0 hides the column and any other integer,
                // such as 1, adds it. The column is created only when the value is true, so the
                // Visible assignment inside always sets true.
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_ItemNo1", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcItemNo1 = new DataGridViewTextBoxColumn();
                    dgcItemNo1.HeaderText = io.IniReadValue("Prd_ItemNo1", "Title");
                    dgcItemNo1.DataPropertyName = "Prd_ItemNo1";
                    dgcItemNo1.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_ItemNo1", "Visible")));
                    dgcItemNo1.ReadOnly = true;
                    grdProductList.Columns.Add(dgcItemNo1);
                }

                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_ItemNo2", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcItemNo2 = new DataGridViewTextBoxColumn();
                    dgcItemNo2.HeaderText = io.IniReadValue("Prd_ItemNo2", "Title");
                    dgcItemNo2.DataPropertyName = "Prd_ItemNo2";
                    dgcItemNo2.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_ItemNo2", "Visible")));
                    dgcItemNo2.ReadOnly = true;
                    grdProductList.Columns.Add(dgcItemNo2);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_ItemNo3", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcItemNo3 = new DataGridViewTextBoxColumn();
                    dgcItemNo3.HeaderText = io.IniReadValue("Prd_ItemNo3", "Title");
                    dgcItemNo3.DataPropertyName = "Prd_ItemNo3";
                    dgcItemNo3.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_ItemNo3", "Visible")));
                    dgcItemNo3.ReadOnly = true;
                    grdProductList.Columns.Add(dgcItemNo3);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_CName", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrdCName = new DataGridViewTextBoxColumn();
                    dgcPrdCName.HeaderText = io.IniReadValue("Prd_CName", "Title");
                    dgcPrdCName.DataPropertyName = "Prd_CName";
                    dgcPrdCName.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_CName", "Visible")));
                    dgcPrdCName.ReadOnly = true;
                    grdProductList.Columns.Add(dgcPrdCName);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_EName", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrdEName = new DataGridViewTextBoxColumn();
                    dgcPrdEName.HeaderText = io.IniReadValue("Prd_EName", "Title");
                    dgcPrdEName.DataPropertyName = "Prd_EName";
                    dgcPrdEName.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_EName", "Visible")));

                    grdProductList.Columns.Add(dgcPrdEName);
                }

                // Each if block declares its own local in its own scope, so this block and the
                // next can both use the name dgcBGName.
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("BG_CName", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcBGName = new DataGridViewTextBoxColumn();
                    dgcBGName.HeaderText = io.IniReadValue("BG_CName", "Title");
                    dgcBGName.DataPropertyName = "BG_CName";
                    dgcBGName.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("BG_CName", "Visible")));
                    dgcBGName.ReadOnly = true;
                    grdProductList.Columns.Add(dgcBGName);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("BG_EName", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcBGName = new DataGridViewTextBoxColumn();
                    dgcBGName.HeaderText = io.IniReadValue("BG_EName", "Title");
                    dgcBGName.DataPropertyName = "BG_EName";
                    dgcBGName.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("BG_EName", "Visible")));
                    dgcBGName.ReadOnly = true;
                    grdProductList.Columns.Add(dgcBGName);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_BarCode", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrdBarCode = new DataGridViewTextBoxColumn();
                    dgcPrdBarCode.HeaderText = io.IniReadValue("Prd_BarCode", "Title");
                    dgcPrdBarCode.DataPropertyName = "Prd_BarCode";
                    dgcPrdBarCode.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_BarCode", "Visible")));
                    dgcPrdBarCode.ReadOnly = true;
                    grdProductList.Columns.Add(dgcPrdBarCode);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("HS", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcHS = new DataGridViewTextBoxColumn();
                    dgcHS.HeaderText = io.IniReadValue("HS", "Title");
                    dgcHS.DataPropertyName = "HS";
                    dgcHS.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("HS", "Visible")));
                    dgcHS.ReadOnly = true;

                    grdProductList.Columns.Add(dgcHS);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_GG", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_GG = new DataGridViewTextBoxColumn();
                    dgcPrd_GG.HeaderText = io.IniReadValue("Prd_GG", "Title");
                    dgcPrd_GG.DataPropertyName = "Prd_GG";
                    dgcPrd_GG.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_GG", "Visible")));
                    dgcPrd_GG.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_GG);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Size", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_Size = new DataGridViewTextBoxColumn();
                    dgcPrd_Size.HeaderText = io.IniReadValue("Prd_Size", "Title");
                    dgcPrd_Size.DataPropertyName = "Prd_Size";
                    dgcPrd_Size.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Size", "Visible")));
                    dgcPrd_Size.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_Size);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_cp_l", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_cp_l = new DataGridViewTextBoxColumn();
                    dgcPrd_cp_l.HeaderText = io.IniReadValue("Prd_cp_l", "Title");
                    dgcPrd_cp_l.DataPropertyName = "Prd_cp_l";
                    dgcPrd_cp_l.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_cp_l", "Visible")));
                    dgcPrd_cp_l.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_cp_l);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_cp_w", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_cp_w = new DataGridViewTextBoxColumn();
                    dgcPrd_cp_w.HeaderText = io.IniReadValue("Prd_cp_w", "Title");
                    dgcPrd_cp_w.DataPropertyName = "Prd_cp_w";
                    dgcPrd_cp_w.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_cp_w", "Visible")));
                    dgcPrd_cp_w.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_cp_w);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_cp_h", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_cp_h = new DataGridViewTextBoxColumn();
                    dgcPrd_cp_h.HeaderText = io.IniReadValue("Prd_cp_h", "Title");
                    dgcPrd_cp_h.DataPropertyName = "Prd_cp_h";
                    dgcPrd_cp_h.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_cp_h", "Visible")));
                    dgcPrd_cp_h.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_cp_h);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_cp_nw", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_cp_nw = new DataGridViewTextBoxColumn();
                    dgcPrd_cp_nw.HeaderText = io.IniReadValue("Prd_cp_nw", "Title");
                    dgcPrd_cp_nw.DataPropertyName = "Prd_cp_nw";
                    dgcPrd_cp_nw.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_cp_nw", "Visible")));
                    dgcPrd_cp_nw.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_cp_nw);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_cp_nwunit", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_cp_nwunit = new DataGridViewTextBoxColumn();
                    dgcPrd_cp_nwunit.HeaderText = io.IniReadValue("Prd_cp_nwunit", "Title");
                    dgcPrd_cp_nwunit.DataPropertyName = "Prd_cp_nwunit";
                    dgcPrd_cp_nwunit.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_cp_nwunit", "Visible")));
                    dgcPrd_cp_nwunit.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_cp_nwunit);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_cp_nwunitE", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_cp_nwunitE = new DataGridViewTextBoxColumn();
                    dgcPrd_cp_nwunitE.HeaderText = io.IniReadValue("Prd_cp_nwunitE", "Title");
                    dgcPrd_cp_nwunitE.DataPropertyName = "Prd_cp_nwunitE";
                    dgcPrd_cp_nwunitE.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_cp_nwunitE", "Visible")));
                    dgcPrd_cp_nwunitE.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_cp_nwunitE);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Capacity", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCapacity = new DataGridViewTextBoxColumn();
                    dgcCapacity.HeaderText = io.IniReadValue("Capacity", "Title");
                    dgcCapacity.DataPropertyName = "Capacity";
                    dgcCapacity.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Capacity", "Visible")));
                    dgcCapacity.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCapacity);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Capacity_Unit", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCapacity_Unit = new DataGridViewTextBoxColumn();
                    dgcCapacity_Unit.HeaderText = io.IniReadValue("Capacity_Unit", "Title");
                    dgcCapacity_Unit.DataPropertyName = "Capacity_Unit";
                    dgcCapacity_Unit.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Capacity_Unit", "Visible")));
                    dgcCapacity_Unit.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCapacity_Unit);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Capacity_UnitE", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCapacity_UnitE = new DataGridViewTextBoxColumn();
                    dgcCapacity_UnitE.HeaderText = io.IniReadValue("Capacity_UnitE", "Title");
                    dgcCapacity_UnitE.DataPropertyName = "Capacity_UnitE";
                    dgcCapacity_UnitE.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Capacity_UnitE", "Visible")));
                    dgcCapacity_UnitE.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCapacity_UnitE);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_CUnit", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_CUnit = new DataGridViewTextBoxColumn();
                    dgcPrd_CUnit.HeaderText = io.IniReadValue("Prd_CUnit", "Title");
                    dgcPrd_CUnit.DataPropertyName = "Prd_CUnit";
                    dgcPrd_CUnit.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_CUnit", "Visible")));
                    dgcPrd_CUnit.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_CUnit);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_EUnit", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_EUnit = new DataGridViewTextBoxColumn();
                    dgcPrd_EUnit.HeaderText = io.IniReadValue("Prd_EUnit", "Title");
                    dgcPrd_EUnit.DataPropertyName = "Prd_EUnit";
                    dgcPrd_EUnit.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_EUnit", "Visible")));
                    dgcPrd_EUnit.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_EUnit);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Type", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_Type = new DataGridViewTextBoxColumn();
                    dgcPrd_Type.HeaderText = io.IniReadValue("Prd_Type", "Title");
                    dgcPrd_Type.DataPropertyName = "Prd_Type";
                    dgcPrd_Type.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Type", "Visible")));
                    dgcPrd_Type.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_Type);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("SetSL", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcSetSL = new DataGridViewTextBoxColumn();
                    dgcSetSL.HeaderText = io.IniReadValue("SetSL", "Title");
                    dgcSetSL.DataPropertyName = "SetSL";
                    dgcSetSL.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("SetSL", "Visible")));
                    dgcSetSL.ReadOnly = true;

                    grdProductList.Columns.Add(dgcSetSL);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("PublicDate", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPublicDate = new DataGridViewTextBoxColumn();
                    dgcPublicDate.HeaderText = io.IniReadValue("PublicDate", "Title");
                    dgcPublicDate.DataPropertyName = "PublicDate";
                    dgcPublicDate.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("PublicDate", "Visible")));
                    dgcPublicDate.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPublicDate);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Place", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_Place = new DataGridViewTextBoxColumn();
                    dgcPrd_Place.HeaderText = io.IniReadValue("Prd_Place", "Title");
                    dgcPrd_Place.DataPropertyName = "Prd_Place";
                    dgcPrd_Place.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Place", "Visible")));
                    dgcPrd_Place.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_Place);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Note", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_Note = new DataGridViewTextBoxColumn();
                    dgcPrd_Note.HeaderText = io.IniReadValue("Prd_Note", "Title");
                    dgcPrd_Note.DataPropertyName = "Prd_Note";
                    dgcPrd_Note.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Note", "Visible")));
                    dgcPrd_Note.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_Note);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("DesignType", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcDesignType = new DataGridViewTextBoxColumn();
                    dgcDesignType.HeaderText = io.IniReadValue("DesignType", "Title");
                    dgcDesignType.DataPropertyName = "DesignType";
                    dgcDesignType.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("DesignType", "Visible")));
                    dgcDesignType.ReadOnly = true;

                    grdProductList.Columns.Add(dgcDesignType);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Design_Emp_Name", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcDesign_Emp_Name = new DataGridViewTextBoxColumn();
                    dgcDesign_Emp_Name.HeaderText = io.IniReadValue("Design_Emp_Name", "Title");
                    dgcDesign_Emp_Name.DataPropertyName = "Design_Emp_Name";
                    dgcDesign_Emp_Name.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Design_Emp_Name", "Visible")));
                    dgcDesign_Emp_Name.ReadOnly = true;

                    grdProductList.Columns.Add(dgcDesign_Emp_Name);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField1", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCField1 = new DataGridViewTextBoxColumn();
                    dgcCField1.HeaderText = io.IniReadValue("CField1", "Title");
                    dgcCField1.DataPropertyName = "CField1";
                    dgcCField1.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField1", "Visible")));
                    dgcCField1.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCField1);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField2", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCField2 = new DataGridViewTextBoxColumn();
                    dgcCField2.HeaderText = io.IniReadValue("CField2", "Title");
                    dgcCField2.DataPropertyName = "CField2";
                    dgcCField2.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField2", "Visible")));
                    dgcCField2.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCField2);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField3", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCField3 = new DataGridViewTextBoxColumn();
                    dgcCField3.HeaderText = io.IniReadValue("CField3", "Title");
                    dgcCField3.DataPropertyName = "CField3";
                    dgcCField3.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField3", "Visible")));
                    dgcCField3.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCField3);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField4", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCField4 = new DataGridViewTextBoxColumn();
                    dgcCField4.HeaderText = io.IniReadValue("CField4", "Title");
                    dgcCField4.DataPropertyName = "CField4";
                    dgcCField4.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField4", "Visible")));
                    dgcCField4.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCField4);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField5", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCField5 = new DataGridViewTextBoxColumn();
                    dgcCField5.HeaderText = io.IniReadValue("CField5", "Title");
                    dgcCField5.DataPropertyName = "CField5";
                    dgcCField5.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField5", "Visible")));
                    dgcCField5.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCField5);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField6", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCField6 = new DataGridViewTextBoxColumn();
                    dgcCField6.HeaderText = io.IniReadValue("CField6", "Title");
                    dgcCField6.DataPropertyName = "CField6";
                    dgcCField6.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField6", "Visible")));
                    dgcCField6.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCField6);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField7", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCField7 = new DataGridViewTextBoxColumn();
                    dgcCField7.HeaderText = io.IniReadValue("CField7", "Title");
                    dgcCField7.DataPropertyName = "CField7";
                    dgcCField7.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField7", "Visible")));
                    dgcCField7.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCField7);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField8", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCField8 = new DataGridViewTextBoxColumn();
                    dgcCField8.HeaderText = io.IniReadValue("CField8", "Title");
                    dgcCField8.DataPropertyName = "CField8";
                    dgcCField8.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("CField8", "Visible")));
                    dgcCField8.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCField8);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField1", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcEField1 = new DataGridViewTextBoxColumn();
                    dgcEField1.HeaderText = io.IniReadValue("EField1", "Title");
                    dgcEField1.DataPropertyName = "EField1";
                    dgcEField1.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField1", "Visible")));
                    dgcEField1.ReadOnly = true;

                    grdProductList.Columns.Add(dgcEField1);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField2", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcEField2 = new DataGridViewTextBoxColumn();
                    dgcEField2.HeaderText = io.IniReadValue("EField2", "Title");
                    dgcEField2.DataPropertyName = "EField2";
                    dgcEField2.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField2", "Visible")));
                    dgcEField2.ReadOnly = true;
                    dgcEField2.ReadOnly = true;

                    grdProductList.Columns.Add(dgcEField2);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField3", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcEField3 = new DataGridViewTextBoxColumn();
                    dgcEField3.HeaderText = io.IniReadValue("EField3", "Title");
                    dgcEField3.DataPropertyName = "EField3";
                    dgcEField3.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField3", "Visible")));
                    dgcEField3.ReadOnly = true;

                    grdProductList.Columns.Add(dgcEField3);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField4", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcEField4 = new DataGridViewTextBoxColumn();
                    dgcEField4.HeaderText = io.IniReadValue("EField4", "Title");
                    dgcEField4.DataPropertyName = "EField4";
                    dgcEField4.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField4", "Visible")));
                    dgcEField4.ReadOnly = true;

                    grdProductList.Columns.Add(dgcEField4);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField5", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcEField5 = new DataGridViewTextBoxColumn();
                    dgcEField5.HeaderText = io.IniReadValue("EField5", "Title");
                    dgcEField5.DataPropertyName = "EField5";
                    dgcEField5.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField5", "Visible")));
                    dgcEField5.ReadOnly = true;

                    grdProductList.Columns.Add(dgcEField5);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField6", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcEField6 = new DataGridViewTextBoxColumn();
                    dgcEField6.HeaderText = io.IniReadValue("EField6", "Title");
                    dgcEField6.DataPropertyName = "EField6";
                    dgcEField6.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField6", "Visible")));
                    dgcEField6.ReadOnly = true;

                    grdProductList.Columns.Add(dgcEField6);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField7", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcEField7 = new DataGridViewTextBoxColumn();
                    dgcEField7.HeaderText = io.IniReadValue("EField7", "Title");
                    dgcEField7.DataPropertyName = "EField7";
                    dgcEField7.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField7", "Visible")));
                    dgcEField7.ReadOnly = true;

                    grdProductList.Columns.Add(dgcEField7);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField8", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcEField8 = new DataGridViewTextBoxColumn();
                    dgcEField8.HeaderText = io.IniReadValue("EField8", "Title");
                    dgcEField8.DataPropertyName = "EField8";
                    dgcEField8.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("EField8", "Visible")));
                    dgcEField8.ReadOnly = true;

                    grdProductList.Columns.Add(dgcEField8);
                }
                // Shows TreeId, the same value written as sortId in img.xml.
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("TreeId", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcTreeId = new DataGridViewTextBoxColumn();
                    dgcTreeId.HeaderText = io.IniReadValue("TreeId", "Title");
                    dgcTreeId.DataPropertyName = "TreeId";
                    dgcTreeId.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("TreeId", "Visible")));
                    dgcTreeId.ReadOnly = true;

                    grdProductList.Columns.Add(dgcTreeId);
                }

                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("PackingType", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPackingType = new DataGridViewTextBoxColumn();
                    dgcPackingType.HeaderText = io.IniReadValue("PackingType", "Title");
                    dgcPackingType.DataPropertyName = "PackingType";
                    dgcPackingType.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("PackingType", "Visible")));
                    dgcPackingType.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPackingType);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("PackingTypeE", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPackingTypeE = new DataGridViewTextBoxColumn();
                    dgcPackingTypeE.HeaderText = io.IniReadValue("PackingTypeE", "Title");
                    dgcPackingTypeE.DataPropertyName = "PackingTypeE";
                    dgcPackingTypeE.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("PackingTypeE", "Visible")));
                    dgcPackingTypeE.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPackingTypeE);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Inner", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_Inner = new DataGridViewTextBoxColumn();
                    dgcPrd_Inner.HeaderText = io.IniReadValue("Prd_Inner", "Title");
                    dgcPrd_Inner.DataPropertyName = "Prd_Inner";
                    dgcPrd_Inner.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Inner", "Visible")));
                    dgcPrd_Inner.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_Inner);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_InnerUnit", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_InnerUnit = new DataGridViewTextBoxColumn();
                    dgcPrd_InnerUnit.HeaderText = io.IniReadValue("Prd_InnerUnit", "Title");
                    dgcPrd_InnerUnit.DataPropertyName = "Prd_InnerUnit";
                    dgcPrd_InnerUnit.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_InnerUnit", "Visible")));
                    dgcPrd_InnerUnit.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_InnerUnit);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_InnerUnitE", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_InnerUnitE = new DataGridViewTextBoxColumn();
                    dgcPrd_InnerUnitE.HeaderText = io.IniReadValue("Prd_InnerUnitE", "Title");
                    dgcPrd_InnerUnitE.DataPropertyName = "Prd_InnerUnitE";
                    dgcPrd_InnerUnitE.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_InnerUnitE", "Visible")));
                    dgcPrd_InnerUnitE.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_InnerUnitE);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("IPackingType", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcIPackingType = new DataGridViewTextBoxColumn();
                    dgcIPackingType.HeaderText = io.IniReadValue("IPackingType", "Title");
                    dgcIPackingType.DataPropertyName = "IPackingType";
                    dgcIPackingType.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("IPackingType", "Visible")));
                    dgcIPackingType.ReadOnly = true;

                    grdProductList.Columns.Add(dgcIPackingType);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("IPackingTypeE", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcIPackingTypeE = new DataGridViewTextBoxColumn();
                    dgcIPackingTypeE.HeaderText = io.IniReadValue("IPackingTypeE", "Title");
                    dgcIPackingTypeE.DataPropertyName = "IPackingTypeE";
                    dgcIPackingTypeE.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("IPackingTypeE", "Visible")));
                    dgcIPackingTypeE.ReadOnly = true;

                    grdProductList.Columns.Add(dgcIPackingTypeE);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Middle", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_Middle = new DataGridViewTextBoxColumn();
                    dgcPrd_Middle.HeaderText = io.IniReadValue("Prd_Middle", "Title");
                    dgcPrd_Middle.DataPropertyName = "Prd_Middle";
                    dgcPrd_Middle.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Middle", "Visible")));
                    dgcPrd_Middle.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_Middle);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_MiddleUnit", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_MiddleUnit = new DataGridViewTextBoxColumn();
                    dgcPrd_MiddleUnit.HeaderText = io.IniReadValue("Prd_MiddleUnit", "Title");
                    dgcPrd_MiddleUnit.DataPropertyName = "Prd_MiddleUnit";
                    dgcPrd_MiddleUnit.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_MiddleUnit", "Visible")));
                    dgcPrd_MiddleUnit.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_MiddleUnit);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_MiddleUnitE", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_MiddleUnitE = new DataGridViewTextBoxColumn();
                    dgcPrd_MiddleUnitE.HeaderText = io.IniReadValue("Prd_MiddleUnitE", "Title");
                    dgcPrd_MiddleUnitE.DataPropertyName = "Prd_MiddleUnitE";
                    dgcPrd_MiddleUnitE.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_MiddleUnitE", "Visible")));
                    dgcPrd_MiddleUnitE.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_MiddleUnitE);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("MPackingType", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcMPackingType = new DataGridViewTextBoxColumn();
                    dgcMPackingType.HeaderText = io.IniReadValue("MPackingType", "Title");
                    dgcMPackingType.DataPropertyName = "MPackingType";
                    dgcMPackingType.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("MPackingType", "Visible")));
                    dgcMPackingType.ReadOnly = true;

                    grdProductList.Columns.Add(dgcMPackingType);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("MPackingTypeE", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcMPackingTypeE = new DataGridViewTextBoxColumn();
                    dgcMPackingTypeE.HeaderText = io.IniReadValue("MPackingTypeE", "Title");
                    dgcMPackingTypeE.DataPropertyName = "MPackingTypeE";
                    dgcMPackingTypeE.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("MPackingTypeE", "Visible")));
                    dgcMPackingTypeE.ReadOnly = true;

                    grdProductList.Columns.Add(dgcMPackingTypeE);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Ctn", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_Ctn = new DataGridViewTextBoxColumn();
                    dgcPrd_Ctn.HeaderText = io.IniReadValue("Prd_Ctn", "Title");
                    dgcPrd_Ctn.DataPropertyName = "Prd_Ctn";
                    dgcPrd_Ctn.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Ctn", "Visible")));
                    dgcPrd_Ctn.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_Ctn);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Box_l", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcBox_l = new DataGridViewTextBoxColumn();
                    dgcBox_l.HeaderText = io.IniReadValue("Box_l", "Title");
                    dgcBox_l.DataPropertyName = "Box_l";
                    dgcBox_l.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Box_l", "Visible")));
                    dgcBox_l.ReadOnly = true;

                    grdProductList.Columns.Add(dgcBox_l);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Box_w", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcBox_w = new DataGridViewTextBoxColumn();
                    dgcBox_w.HeaderText = io.IniReadValue("Box_w", "Title");
                    dgcBox_w.DataPropertyName = "Box_w";
                    dgcBox_w.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Box_w", "Visible")));
                    dgcBox_w.ReadOnly = true;

                    grdProductList.Columns.Add(dgcBox_w);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Box_h", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcBox_h = new DataGridViewTextBoxColumn();
                    dgcBox_h.HeaderText = io.IniReadValue("Box_h", "Title");
                    dgcBox_h.DataPropertyName = "Box_h";
                    dgcBox_h.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Box_h", "Visible")));
                    dgcBox_h.ReadOnly = true;

                    grdProductList.Columns.Add(dgcBox_h);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("MBox_l", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcMBox_l = new DataGridViewTextBoxColumn();
                    dgcMBox_l.HeaderText = io.IniReadValue("MBox_l", "Title");
                    dgcMBox_l.DataPropertyName = "MBox_l";
                    dgcMBox_l.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("MBox_l", "Visible")));
                    dgcMBox_l.ReadOnly = true;

                    grdProductList.Columns.Add(dgcMBox_l);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("MBox_w", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcMBox_w = new DataGridViewTextBoxColumn();
                    dgcMBox_w.HeaderText = io.IniReadValue("MBox_w", "Title");
                    dgcMBox_w.DataPropertyName = "MBox_w";
                    dgcMBox_w.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("MBox_w", "Visible")));
                    dgcMBox_w.ReadOnly = true;

                    grdProductList.Columns.Add(dgcMBox_w);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("MBox_h", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcMBox_h = new DataGridViewTextBoxColumn();
                    dgcMBox_h.HeaderText = io.IniReadValue("MBox_h", "Title");
                    dgcMBox_h.DataPropertyName = "MBox_h";
                    dgcMBox_h.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("MBox_h", "Visible")));
                    dgcMBox_h.ReadOnly = true;

                    grdProductList.Columns.Add(dgcMBox_h);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_l", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_l = new DataGridViewTextBoxColumn();
                    dgcPrd_l.HeaderText = io.IniReadValue("Prd_l", "Title");
                    dgcPrd_l.DataPropertyName = "Prd_l";
                    dgcPrd_l.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_l", "Visible")));
                    dgcPrd_l.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_l);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_w", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_w = new DataGridViewTextBoxColumn();
                    dgcPrd_w.HeaderText = io.IniReadValue("Prd_w", "Title");
                    dgcPrd_w.DataPropertyName = "Prd_w";
                    dgcPrd_w.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_w", "Visible")));
                    dgcPrd_w.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_w);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_h", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_h = new DataGridViewTextBoxColumn();
                    dgcPrd_h.HeaderText = io.IniReadValue("Prd_h", "Title");
                    dgcPrd_h.DataPropertyName = "Prd_h";
                    dgcPrd_h.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_h", "Visible")));
                    dgcPrd_h.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_h);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Vol", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_Vol = new DataGridViewTextBoxColumn();
                    dgcPrd_Vol.HeaderText = io.IniReadValue("Prd_Vol", "Title");
                    dgcPrd_Vol.DataPropertyName = "Prd_Vol";
                    dgcPrd_Vol.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_Vol", "Visible")));
                    dgcPrd_Vol.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_Vol);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_GW", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_GW = new DataGridViewTextBoxColumn();
                    dgcPrd_GW.HeaderText = io.IniReadValue("Prd_GW", "Title");
                    dgcPrd_GW.DataPropertyName = "Prd_GW";
                    dgcPrd_GW.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_GW", "Visible")));
                    dgcPrd_GW.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_GW);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_NW", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrd_NW = new DataGridViewTextBoxColumn();
                    dgcPrd_NW.HeaderText = io.IniReadValue("Prd_NW", "Title");
                    dgcPrd_NW.DataPropertyName = "Prd_NW";
                    dgcPrd_NW.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Prd_NW", "Visible")));
                    dgcPrd_NW.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrd_NW);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCost = new DataGridViewTextBoxColumn();
                    dgcCost.HeaderText = io.IniReadValue("Cost", "Title");
                    dgcCost.DataPropertyName = "Cost";
                    dgcCost.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost", "Visible")));
                    dgcCost.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCost);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost_Memos", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCost_Memos = new DataGridViewTextBoxColumn();
                    dgcCost_Memos.HeaderText = io.IniReadValue("Cost_Memos", "Title");
                    dgcCost_Memos.DataPropertyName = "Cost_Memos";
                    dgcCost_Memos.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost_Memos", "Visible")));
                    dgcCost_Memos.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCost_Memos);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost1", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCost1 = new DataGridViewTextBoxColumn();
                    dgcCost1.HeaderText = io.IniReadValue("Cost1", "Title");
                    dgcCost1.DataPropertyName = "Cost1";
                    dgcCost1.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost1", "Visible")));
                    dgcCost1.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCost1);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost2", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCost2 = new DataGridViewTextBoxColumn();
                    dgcCost2.HeaderText = io.IniReadValue("Cost2", "Title");
                    dgcCost2.DataPropertyName = "Cost2";
                    dgcCost2.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost2", "Visible")));
                    dgcCost2.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCost2);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost3", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCost3 = new DataGridViewTextBoxColumn();
                    dgcCost3.HeaderText = io.IniReadValue("Cost3", "Title");
                    dgcCost3.DataPropertyName = "Cost3";
                    dgcCost3.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost3", "Visible")));
                    dgcCost3.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCost3);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost4", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCost4 = new DataGridViewTextBoxColumn();
                    dgcCost4.HeaderText = io.IniReadValue("Cost4", "Title");
                    dgcCost4.DataPropertyName = "Cost4";
                    dgcCost4.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost4", "Visible")));
                    dgcCost4.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCost4);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost5", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCost5 = new DataGridViewTextBoxColumn();
                    dgcCost5.HeaderText = io.IniReadValue("Cost5", "Title");
                    dgcCost5.DataPropertyName = "Cost5";
                    dgcCost5.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost5", "Visible")));
                    dgcCost5.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCost5);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost6", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCost6 = new DataGridViewTextBoxColumn();
                    dgcCost6.HeaderText = io.IniReadValue("Cost6", "Title");
                    dgcCost6.DataPropertyName = "Cost6";
                    dgcCost6.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost6", "Visible")));
                    dgcCost6.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCost6);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost7", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCost7 = new DataGridViewTextBoxColumn();
                    dgcCost7.HeaderText = io.IniReadValue("Cost7", "Title");
                    dgcCost7.DataPropertyName = "Cost7";
                    dgcCost7.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost7", "Visible")));
                    dgcCost7.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCost7);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost8", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcCost8 = new DataGridViewTextBoxColumn();
                    dgcCost8.HeaderText = io.IniReadValue("Cost8", "Title");
                    dgcCost8.DataPropertyName = "Cost8";
                    dgcCost8.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Cost8", "Visible")));
                    dgcCost8.ReadOnly = true;

                    grdProductList.Columns.Add(dgcCost8);
                }
                // The grid binds Price1 here, while productDelegateMethod reads price1. Both
                // resolve to the same column because DataTable column lookup falls back to a
                // case-insensitive match.
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price1", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrice1 = new DataGridViewTextBoxColumn();
                    dgcPrice1.HeaderText = io.IniReadValue("Price1", "Title");
                    dgcPrice1.DataPropertyName = "Price1";
                    dgcPrice1.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price1", "Visible")));
                    dgcPrice1.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrice1);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price2", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrice2 = new DataGridViewTextBoxColumn();
                    dgcPrice2.HeaderText = io.IniReadValue("Price2", "Title");
                    dgcPrice2.DataPropertyName = "Price2";
                    dgcPrice2.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price2", "Visible")));
                    dgcPrice2.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrice2);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price3", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrice3 = new DataGridViewTextBoxColumn();
                    dgcPrice3.HeaderText = io.IniReadValue("Price3", "Title");
                    dgcPrice3.DataPropertyName = "Price3";
                    dgcPrice3.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price3", "Visible")));
                    dgcPrice3.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrice3);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price4", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrice4 = new DataGridViewTextBoxColumn();
                    dgcPrice4.HeaderText = io.IniReadValue("Price4", "Title");
                    dgcPrice4.DataPropertyName = "Price4";
                    dgcPrice4.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price4", "Visible")));
                    dgcPrice4.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrice4);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price5", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrice5 = new DataGridViewTextBoxColumn();
                    dgcPrice5.HeaderText = io.IniReadValue("Price5", "Title");
                    dgcPrice5.DataPropertyName = "Price5";
                    dgcPrice5.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price5", "Visible")));
                    dgcPrice5.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrice5);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price6", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrice6 = new DataGridViewTextBoxColumn();
                    dgcPrice6.HeaderText = io.IniReadValue("Price6", "Title");
                    dgcPrice6.DataPropertyName = "Price6";
                    dgcPrice6.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price6", "Visible")));
                    dgcPrice6.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrice6);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price7", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrice7 = new DataGridViewTextBoxColumn();
                    dgcPrice7.HeaderText = io.IniReadValue("Price7", "Title");
                    dgcPrice7.DataPropertyName = "Price7";
                    dgcPrice7.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price7", "Visible")));
                    dgcPrice7.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrice7);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price8", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrice8 = new DataGridViewTextBoxColumn();
                    dgcPrice8.HeaderText = io.IniReadValue("Price8", "Title");
                    dgcPrice8.DataPropertyName = "Price8";
                    dgcPrice8.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price8", "Visible")));
                    dgcPrice8.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrice8);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price9", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrice9 = new DataGridViewTextBoxColumn();
                    dgcPrice9.HeaderText = io.IniReadValue("Price9", "Title");
                    dgcPrice9.DataPropertyName = "Price9";
                    dgcPrice9.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price9", "Visible")));
                    dgcPrice9.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrice9);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price10", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrice10 = new DataGridViewTextBoxColumn();
                    dgcPrice10.HeaderText = io.IniReadValue("Price10", "Title");
                    dgcPrice10.DataPropertyName = "Price10";
                    dgcPrice10.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price10", "Visible")));
                    dgcPrice10.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrice10);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price11", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrice11 = new DataGridViewTextBoxColumn();
                    dgcPrice11.HeaderText = io.IniReadValue("Price11", "Title");
                    dgcPrice11.DataPropertyName = "Price11";
                    dgcPrice11.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price11", "Visible")));
                    dgcPrice11.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrice11);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price12", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrice12 = new DataGridViewTextBoxColumn();
                    dgcPrice12.HeaderText = io.IniReadValue("Price12", "Title");
                    dgcPrice12.DataPropertyName = "Price12";
                    dgcPrice12.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("Price12", "Visible")));
                    dgcPrice12.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrice12);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("In_Emp_Name", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcIn_Emp_Name = new DataGridViewTextBoxColumn();
                    dgcIn_Emp_Name.HeaderText = io.IniReadValue("In_Emp_Name", "Title");
                    dgcIn_Emp_Name.DataPropertyName = "In_Emp_Name";
                    dgcIn_Emp_Name.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("In_Emp_Name", "Visible")));
                    dgcIn_Emp_Name.ReadOnly = true;

                    grdProductList.Columns.Add(dgcIn_Emp_Name);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("InDate", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcInDate = new DataGridViewTextBoxColumn();
                    dgcInDate.HeaderText = io.IniReadValue("InDate", "Title");
                    dgcInDate.DataPropertyName = "InDate";
                    dgcInDate.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("InDate", "Visible")));
                    dgcInDate.ReadOnly = true;

                    grdProductList.Columns.Add(dgcInDate);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("SH_Emp_Name", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcSH_Emp_Name = new DataGridViewTextBoxColumn();
                    dgcSH_Emp_Name.HeaderText = io.IniReadValue("SH_Emp_Name", "Title");
                    dgcSH_Emp_Name.DataPropertyName = "SH_Emp_Name";
                    dgcSH_Emp_Name.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("SH_Emp_Name", "Visible")));
                    dgcSH_Emp_Name.ReadOnly = true;

                    grdProductList.Columns.Add(dgcSH_Emp_Name);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("SHDate", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcSHDate = new DataGridViewTextBoxColumn();
                    dgcSHDate.HeaderText = io.IniReadValue("SHDate", "Title");
                    dgcSHDate.DataPropertyName = "SHDate";
                    dgcSHDate.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("SHDate", "Visible")));
                    dgcSHDate.ReadOnly = true;

                    grdProductList.Columns.Add(dgcSHDate);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("PrintFlag", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcPrintFlag = new DataGridViewTextBoxColumn();
                    dgcPrintFlag.HeaderText = io.IniReadValue("PrintFlag", "Title");
                    dgcPrintFlag.DataPropertyName = "PrintFlag";
                    dgcPrintFlag.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("PrintFlag", "Visible")));
                    dgcPrintFlag.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPrintFlag);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("barcode", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcbarcode = new DataGridViewTextBoxColumn();
                    dgcbarcode.HeaderText = io.IniReadValue("barcode", "Title");
                    dgcbarcode.DataPropertyName = "barcode";
                    dgcbarcode.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("barcode", "Visible")));
                    dgcbarcode.ReadOnly = true;

                    grdProductList.Columns.Add(dgcbarcode);
                }
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("ProviderId", "Visible"))))
                {
                    DataGridViewTextBoxColumn dgcProviderId = new DataGridViewTextBoxColumn();
                    dgcProviderId.HeaderText = io.IniReadValue("ProviderId", "Title");
                    dgcProviderId.DataPropertyName = "ProviderId";
                    dgcProviderId.Visible = Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("ProviderId", "Visible")));
                    dgcProviderId.ReadOnly = true;

                    grdProductList.Columns.Add(dgcProviderId);
                }
                // This column uses a fixed empty header and does not take its title from the INI
                // file as the others do.
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("PicturePath", "Visible"))))
                {
                    DataGridViewTextBoxColumn PicturePath = new DataGridViewTextBoxColumn();
                    PicturePath.HeaderText = "";
                    PicturePath.DataPropertyName = "PicturePath";
                    PicturePath.Visible = true;
                    PicturePath.ReadOnly = true;
                    PicturePath.Width = 0;
                    grdProductList.Columns.Add(PicturePath);
                }
                //增加PictureName字段
                if (Convert.ToBoolean(Convert.ToInt32(io.IniReadValue("PictureName", "Visible"))))
                {
                    // The only INI-driven column that also gets a Name, so it can be looked up as
                    // Columns["PictureName"].
                    DataGridViewTextBoxColumn dgcPictureName = new DataGridViewTextBoxColumn();
                    dgcPictureName.HeaderText = io.IniReadValue("PictureName", "Title");
                    dgcPictureName.DataPropertyName = "PictureName";

                    dgcPictureName.Name = "PictureName";
                    dgcPictureName.Visible = true;
                    dgcPictureName.ReadOnly = true;

                    grdProductList.Columns.Add(dgcPictureName);
                }




            }
            catch { }
        }
        #endregion

        #region 异步等待演示
        /// <summary>
        /// Opens a resource embedded in this assembly by its full manifest name.
        /// GetManifestResourceStream returns null when no resource has that name.
        /// </summary>
        public static Stream GetEmbeddedResource(string strname)
        {
            return Assembly.GetExecutingAssembly().GetManifestResourceStream(strname);
        }

        /// <summary>
        /// Copies an embedded resource to a fixed absolute file path, in 1024-byte chunks.
        /// FileMode.Create makes a new file or truncates an existing one. A missing resource only
        /// shows a message box.
        /// </summary>
        public static void outputFile(string nameStr)
        {
            Stream file = GetEmbeddedResource(nameStr);
            if (file == null)
            {
                MessageBox.Show("null");
            }
            else
            {
                FileStream fw = new FileStream(@"F:\swf.exe", FileMode.Create, FileAccess.Write);
                //新建一个长度为1024的Byte列表   
                byte[] bt = new byte[1024];
                // Read returns the number of bytes it filled, and 0 at the end of the stream.
                // Writing only that count handles the last partial chunk. For example, 2500 bytes
                // are written as 1024, 1024 and 452.
                int readByts = 0;
                //当文件读取完之后，read返回一个0   
                while ((readByts = file.Read(bt, 0, bt.Length)) > 0)
                {
                    //把1024的byte写到文件中去   
                    fw.Write(bt, 0, readByts);
                }
                //把流中的文件刷新到文件中去，写完文件需要刷新一下文件。   
                fw.Flush();
                //关闭文件流。   
                fw.Close();
                // Both streams are closed only on the success path, so an exception while reading
                // or writing leaves them open.
                file.Close();
            }
        }
        /// <summary>
        /// Has the same signature as UpdateMyBar, so the method can pass itself to Control.Invoke.
        /// </summary>
        public delegate void UpdateBar(int iTotleSize, int iReadSize);
        /// <summary>
        /// 更新BAR
        /// </summary>
        /// <param name="totalSize"></param>
        /// <param name="readSize"></param>
        private void UpdateMyBar(int totalSize, int readSize)
        {
            // Called from the export worker as well as from the UI thread. Off the UI thread it
            // re-invokes itself synchronously through the progress bar, so the worker waits until
            // the bar has been updated.
            if (progressBar1.InvokeRequired)
            {
                UpdateBar setBar = new UpdateBar(UpdateMyBar);
                progressBar1.Invoke(setBar, new object[] { totalSize, readSize });
            }
            else
            {
                // Maximum is set before Value so that a value up to the new total is accepted.
                // Setting Value above the current Maximum would throw.
                progressBar1.Maximum = totalSize; progressBar1.Value = readSize;
                // Rounds the percentage up. For example, 1 of 3 done gives 33.33, which rounds to
                // 34 and shows 34%. Any partial progress shows at least 1%.
                progressBarText.Text = ((int)Math.Ceiling((double)readSize / (double)totalSize * 100)).ToString("D") + "%";
            }
        }


        //正常的取得结果的方式
        #region 正常的取得结果的方式
        private string showMessage(string text)
        {
            // When started from runAsyn, this message box is shown from a thread-pool thread. Then
            // the upper-case form of the text is returned.
            MessageBox.Show(text);
            return text.ToUpper();
        }

        //异步方法执行完后的回调方法        
        private void callback(IAsyncResult ar)
        {
            //通过AsyncState来访问对应的委托对象        
            deleShow ds = (deleShow)ar.AsyncState;
            //此句可以取得调用异步方法的线程的自己的数据        
            string resultStr = ds.EndInvoke(ar);
            // Shows the upper-case string produced by showMessage, so the sample text from runAsyn
            // comes back in capitals.
            MessageBox.Show(resultStr);
        }

        /// <summary>
        /// Starts showMessage on the thread pool with a fixed sample string. The callback receives
        /// the delegate as the async state so it can call EndInvoke. Only aaabtn_Click calls it.
        /// </summary>
        private void runAsyn()
        {
            // Bound to this instance's showMessage, and passed as the state argument below so that
            // callback can retrieve it.
            deleShow ds = new deleShow(showMessage);
            //调用方法有返回值    
            ds.BeginInvoke("this is lowcase", new AsyncCallback(callback), ds);
        }

        #endregion

        #region 异步回调



        //定义的委托,有输出参数

        #region 定义的委托,有输出参数
        private delegate string DelegateName(Int32 Num, out int Num2);

        /// <summary>
        /// Matches showMessage, taking a string and returning a string. It is the delegate type
        /// used by runAsyn and callback.
        /// </summary>
        private delegate string deleShow(string text);

        #endregion

        //执行的方法

        #region 执行的方法
        private string MethodName(Int32 Num, out int Num2)
        {
            // Copies the input into the out parameter and returns a fixed string. For example, an
            // input of 1 yields 1 through the out parameter.
            Num2 = Num;
            return "HelloWorld";
        }
        #endregion

        //回调方法

        #region 回调方法
        private void CallBackMethod(IAsyncResult ar)
        {
            // The delegate comes from AsyncState. Out values of an asynchronous delegate call are
            // delivered only through EndInvoke, not through the variable passed to BeginInvoke.
            DelegateName TestDelegate = (DelegateName)ar.AsyncState;
            int Num;
            // For Run's input of 1, this gives Num = 1 and ReturnStr = HelloWorld, which the
            // message box then shows.
            string ReturnStr = TestDelegate.EndInvoke(out Num, ar);
            MessageBox.Show("异步完成喽！i的值是" + Num.ToString() + ",r的值是" + ReturnStr);
        }
        #endregion

        //启动异步调用

        #region 启动异步调用
        private void Run()
        {
            // Starts MethodName asynchronously with 1 and returns right away. The Num passed to
            // BeginInvoke is not filled in, and the result reaches CallBackMethod through
            // EndInvoke.
            DelegateName deleMethod = new DelegateName(MethodName);
            int Num;
            //创建回调方法      
            AsyncCallback cb = new AsyncCallback(CallBackMethod);
            //调用BeginInvoke方法,执行异步调用      
            IAsyncResult ar = deleMethod.BeginInvoke(1, out Num, cb, deleMethod);
            //不会等待异步调用结束才往下执行               
        }
        #endregion

        #endregion 
        #endregion

        /// <summary>
        /// Stores the chosen colour as lower-case hex ARGB and shows it on the colour label,
        /// because txtColor itself is hidden. ToArgb is negative for opaque colours, and hex
        /// formatting of a negative int gives its 32-bit two's-complement digits, so opaque white
        /// gives ffffffff.
        /// </summary>
        private void selectColorBtn_Click(object sender, EventArgs e)
        {
            if (colorDialog1.ShowDialog() == DialogResult.OK)
            {
                txtColor.Text = colorDialog1.Color.ToArgb().ToString("x");
                txtColor.BackColor = colorDialog1.Color ;

                lblBgColor.BackColor = colorDialog1.Color;  

            }
        }
       
        /// <summary>
        /// Adds one dtCoIntroduce row per chosen JPG, using the shared multi-select dialog. Each
        /// row starts with sequence 1 and a placeholder title, to be renumbered and renamed in the
        /// grid before publishing.
        /// </summary>
        private void AddCoIntroBtn_Click(object sender, EventArgs e)
        {
            openFileDialog1.Title = "选择公司介绍对话框";
            openFileDialog1.Filter = "公司介绍图片(*.jpg)|*.jpg";
            openFileDialog1.FileName = "";

            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                foreach (string file in openFileDialog1.FileNames)
                {
                    DataRow drCoIntroduce = dtCoIntroduce.NewRow();
                    drCoIntroduce[0] = 1;
                    drCoIntroduce[1] = "图片标题";
                    drCoIntroduce[2] = file;
                    dtCoIntroduce.Rows.Add(drCoIntroduce);
                }

            }
        }

        /// <summary>
        /// Deletes an introduction row when its button is clicked. It relies on
        /// IsANonHeaderButtonCell, which tests grdMusic's columns, matching this grid's layout.
        /// AcceptChanges makes the delete final so the Rows.Count check in publishing counts only
        /// the remaining rows.
        /// </summary>
        private void grdCoIntroduce_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            if (IsANonHeaderButtonCell(e))
            {
                ((DataRowView)grdCoIntroduce.Rows[e.RowIndex].DataBoundItem).Row.Delete();
                dtCoIntroduce.AcceptChanges();
            }
        }

        /// <summary>
        /// Fills txtLoading with one JPG path. PublishBtn_Click copies it as LODING.jpg only when
        /// the path names an existing file.
        /// </summary>
        private void button7_Click(object sender, EventArgs e)
        {
            openFileDialog1.Title = "选择Loading图片";
            openFileDialog1.Filter = "JPG图片(*.jpg)|*.jpg";
            openFileDialog1.FileName = "";

            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                txtLoading.Text = openFileDialog1.FileName;
            }
        }

        #region Windows 窗体设计器生成的代码

        /// <summary>
        /// Container for components that need disposing with the form. Dispose releases it only
        /// when it is not null.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Disposes the component container on explicit disposal only, then lets the base Form
        /// release its controls.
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
        /// Creates and lays out every control and wires the event handlers named in this class. It
        /// makes openFileDialog1 multi-select, gives txtColor eight f's and hides it, hides the
        /// aaabtn button and groupBox3, and turns off user row adding on all three grids. The
        /// constructor must call it before any other member touches these controls.
        /// </summary>
        private void InitializeComponent()
        {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.chkShowPrice = new System.Windows.Forms.CheckBox();
            this.aaabtn = new System.Windows.Forms.Button();
            this.grdCoIntroduce = new System.Windows.Forms.DataGridView();
            this.dataGridViewTextBoxColumn1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn3 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewButtonColumn1 = new System.Windows.Forms.DataGridViewButtonColumn();
            this.label10 = new System.Windows.Forms.Label();
            this.AddCoIntroBtn = new System.Windows.Forms.Button();
            this.lblBgColor = new System.Windows.Forms.Label();
            this.selectColorBtn = new System.Windows.Forms.Button();
            this.txtColor = new System.Windows.Forms.TextBox();
            this.label9 = new System.Windows.Forms.Label();
            this.grdMusic = new System.Windows.Forms.DataGridView();
            this.NoCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.titleCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.fileCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DelCol = new System.Windows.Forms.DataGridViewButtonColumn();
            this.label1 = new System.Windows.Forms.Label();
            this.button6 = new System.Windows.Forms.Button();
            this.button1 = new System.Windows.Forms.Button();
            this.button5 = new System.Windows.Forms.Button();
            this.label7 = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.txtIco = new System.Windows.Forms.TextBox();
            this.label5 = new System.Windows.Forms.Label();
            this.txtOutputPath = new System.Windows.Forms.TextBox();
            this.txtTitle = new System.Windows.Forms.TextBox();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.button2 = new System.Windows.Forms.Button();
            this.button4 = new System.Windows.Forms.Button();
            this.label2 = new System.Windows.Forms.Label();
            this.txtContact = new System.Windows.Forms.TextBox();
            this.txtIntroduce = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.button3 = new System.Windows.Forms.Button();
            this.txtProductShow = new System.Windows.Forms.TextBox();
            this.PublishBtn = new System.Windows.Forms.Button();
            this.progressBar1 = new System.Windows.Forms.ProgressBar();
            this.label8 = new System.Windows.Forms.Label();
            this.progressBarText = new System.Windows.Forms.Label();
            this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            this.folderBrowserDialog1 = new System.Windows.Forms.FolderBrowserDialog();
            this.grdProductList = new System.Windows.Forms.DataGridView();
            this.colorDialog1 = new System.Windows.Forms.ColorDialog();
            this.button7 = new System.Windows.Forms.Button();
            this.label11 = new System.Windows.Forms.Label();
            this.txtLoading = new System.Windows.Forms.TextBox();
            this.label12 = new System.Windows.Forms.Label();
            this.txtSite = new System.Windows.Forms.TextBox();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grdCoIntroduce)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdMusic)).BeginInit();
            this.groupBox3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grdProductList)).BeginInit();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.label12);
            this.groupBox1.Controls.Add(this.txtSite);
            this.groupBox1.Controls.Add(this.button7);
            this.groupBox1.Controls.Add(this.label11);
            this.groupBox1.Controls.Add(this.txtLoading);
            this.groupBox1.Controls.Add(this.chkShowPrice);
            this.groupBox1.Controls.Add(this.aaabtn);
            this.groupBox1.Controls.Add(this.grdCoIntroduce);
            this.groupBox1.Controls.Add(this.label10);
            this.groupBox1.Controls.Add(this.AddCoIntroBtn);
            this.groupBox1.Controls.Add(this.lblBgColor);
            this.groupBox1.Controls.Add(this.selectColorBtn);
            this.groupBox1.Controls.Add(this.txtColor);
            this.groupBox1.Controls.Add(this.label9);
            this.groupBox1.Controls.Add(this.grdMusic);
            this.groupBox1.Controls.Add(this.label1);
            this.groupBox1.Controls.Add(this.button6);
            this.groupBox1.Controls.Add(this.button1);
            this.groupBox1.Controls.Add(this.button5);
            this.groupBox1.Controls.Add(this.label7);
            this.groupBox1.Controls.Add(this.label6);
            this.groupBox1.Controls.Add(this.txtIco);
            this.groupBox1.Controls.Add(this.label5);
            this.groupBox1.Controls.Add(this.txtOutputPath);
            this.groupBox1.Controls.Add(this.txtTitle);
            this.groupBox1.Location = new System.Drawing.Point(25, 13);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(863, 281);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "发布设置";
            // 
            // chkShowPrice
            // 
            this.chkShowPrice.AutoSize = true;
            this.chkShowPrice.Location = new System.Drawing.Point(363, 222);
            this.chkShowPrice.Name = "chkShowPrice";
            this.chkShowPrice.Size = new System.Drawing.Size(120, 16);
            this.chkShowPrice.TabIndex = 29;
            this.chkShowPrice.Text = "在光盘中显示价格";
            this.chkShowPrice.UseVisualStyleBackColor = true;
            // 
            // aaabtn
            // 
            this.aaabtn.Enabled = false;
            this.aaabtn.Location = new System.Drawing.Point(372, 252);
            this.aaabtn.Name = "aaabtn";
            this.aaabtn.Size = new System.Drawing.Size(136, 23);
            this.aaabtn.TabIndex = 22;
            this.aaabtn.Text = "测试用";
            this.aaabtn.UseVisualStyleBackColor = true;
            this.aaabtn.Visible = false;
            this.aaabtn.Click += new System.EventHandler(this.aaabtn_Click);
            // 
            // grdCoIntroduce
            // 
            this.grdCoIntroduce.AllowUserToAddRows = false;
            this.grdCoIntroduce.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.grdCoIntroduce.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.dataGridViewTextBoxColumn1,
            this.dataGridViewTextBoxColumn2,
            this.dataGridViewTextBoxColumn3,
            this.dataGridViewButtonColumn1});
            this.grdCoIntroduce.Location = new System.Drawing.Point(444, 45);
            this.grdCoIntroduce.Name = "grdCoIntroduce";
            this.grdCoIntroduce.RowHeadersVisible = false;
            this.grdCoIntroduce.RowTemplate.Height = 23;
            this.grdCoIntroduce.Size = new System.Drawing.Size(393, 106);
            this.grdCoIntroduce.TabIndex = 28;
            this.grdCoIntroduce.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.grdCoIntroduce_CellContentClick);
            // 
            // dataGridViewTextBoxColumn1
            // 
            this.dataGridViewTextBoxColumn1.DataPropertyName = "no";
            this.dataGridViewTextBoxColumn1.FillWeight = 60F;
            this.dataGridViewTextBoxColumn1.HeaderText = "序号";
            this.dataGridViewTextBoxColumn1.Name = "dataGridViewTextBoxColumn1";
            this.dataGridViewTextBoxColumn1.Width = 60;
            // 
            // dataGridViewTextBoxColumn2
            // 
            this.dataGridViewTextBoxColumn2.DataPropertyName = "title";
            this.dataGridViewTextBoxColumn2.HeaderText = "标题";
            this.dataGridViewTextBoxColumn2.Name = "dataGridViewTextBoxColumn2";
            // 
            // dataGridViewTextBoxColumn3
            // 
            this.dataGridViewTextBoxColumn3.DataPropertyName = "file";
            this.dataGridViewTextBoxColumn3.FillWeight = 180F;
            this.dataGridViewTextBoxColumn3.HeaderText = "文件";
            this.dataGridViewTextBoxColumn3.Name = "dataGridViewTextBoxColumn3";
            this.dataGridViewTextBoxColumn3.ReadOnly = true;
            this.dataGridViewTextBoxColumn3.Width = 180;
            // 
            // dataGridViewButtonColumn1
            // 
            this.dataGridViewButtonColumn1.FillWeight = 50F;
            this.dataGridViewButtonColumn1.HeaderText = "";
            this.dataGridViewButtonColumn1.Name = "dataGridViewButtonColumn1";
            this.dataGridViewButtonColumn1.Text = "删除";
            this.dataGridViewButtonColumn1.UseColumnTextForButtonValue = true;
            this.dataGridViewButtonColumn1.Width = 50;
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Location = new System.Drawing.Point(444, 21);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(239, 12);
            this.label10.TabIndex = 26;
            this.label10.Text = "公司介绍(JPG图片,图片大小：宽830,高540)";
            // 
            // AddCoIntroBtn
            // 
            this.AddCoIntroBtn.Location = new System.Drawing.Point(739, 16);
            this.AddCoIntroBtn.Name = "AddCoIntroBtn";
            this.AddCoIntroBtn.Size = new System.Drawing.Size(98, 23);
            this.AddCoIntroBtn.TabIndex = 27;
            this.AddCoIntroBtn.Text = "增加公司介绍";
            this.AddCoIntroBtn.UseVisualStyleBackColor = true;
            this.AddCoIntroBtn.Click += new System.EventHandler(this.AddCoIntroBtn_Click);
            // 
            // lblBgColor
            // 
            this.lblBgColor.BackColor = System.Drawing.Color.White;
            this.lblBgColor.Location = new System.Drawing.Point(117, 217);
            this.lblBgColor.Name = "lblBgColor";
            this.lblBgColor.Size = new System.Drawing.Size(54, 23);
            this.lblBgColor.TabIndex = 25;
            // 
            // selectColorBtn
            // 
            this.selectColorBtn.Location = new System.Drawing.Point(177, 219);
            this.selectColorBtn.Name = "selectColorBtn";
            this.selectColorBtn.Size = new System.Drawing.Size(44, 23);
            this.selectColorBtn.TabIndex = 24;
            this.selectColorBtn.Text = "选择";
            this.selectColorBtn.UseVisualStyleBackColor = true;
            this.selectColorBtn.Click += new System.EventHandler(this.selectColorBtn_Click);
            // 
            // txtColor
            // 
            this.txtColor.BackColor = System.Drawing.Color.White;
            this.txtColor.Location = new System.Drawing.Point(227, 219);
            this.txtColor.Name = "txtColor";
            this.txtColor.ReadOnly = true;
            this.txtColor.Size = new System.Drawing.Size(57, 21);
            this.txtColor.TabIndex = 23;
            this.txtColor.Text = "ffffffff";
            this.txtColor.Visible = false;
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(22, 222);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(89, 12);
            this.label9.TabIndex = 22;
            this.label9.Text = "光盘程序背景色";
            // 
            // grdMusic
            // 
            this.grdMusic.AllowUserToAddRows = false;
            this.grdMusic.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.grdMusic.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.NoCol,
            this.titleCol,
            this.fileCol,
            this.DelCol});
            this.grdMusic.Location = new System.Drawing.Point(24, 45);
            this.grdMusic.Name = "grdMusic";
            this.grdMusic.RowHeadersVisible = false;
            this.grdMusic.RowTemplate.Height = 23;
            this.grdMusic.Size = new System.Drawing.Size(393, 106);
            this.grdMusic.TabIndex = 3;
            this.grdMusic.CellContentDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.grdMusic_CellContentDoubleClick);
            this.grdMusic.DataError += new System.Windows.Forms.DataGridViewDataErrorEventHandler(this.grdMusic_DataError);
            this.grdMusic.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.grdMusic_CellContentClick);
            // 
            // NoCol
            // 
            this.NoCol.DataPropertyName = "no";
            this.NoCol.FillWeight = 60F;
            this.NoCol.HeaderText = "序号";
            this.NoCol.Name = "NoCol";
            this.NoCol.Width = 60;
            // 
            // titleCol
            // 
            this.titleCol.DataPropertyName = "title";
            this.titleCol.HeaderText = "标题";
            this.titleCol.Name = "titleCol";
            // 
            // fileCol
            // 
            this.fileCol.DataPropertyName = "file";
            this.fileCol.FillWeight = 180F;
            this.fileCol.HeaderText = "文件";
            this.fileCol.Name = "fileCol";
            this.fileCol.ReadOnly = true;
            this.fileCol.Width = 180;
            // 
            // DelCol
            // 
            this.DelCol.FillWeight = 50F;
            this.DelCol.HeaderText = "";
            this.DelCol.Name = "DelCol";
            this.DelCol.Text = "删除";
            this.DelCol.UseColumnTextForButtonValue = true;
            this.DelCol.Width = 50;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(24, 21);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(83, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "背景音乐(MP3)";
            // 
            // button6
            // 
            this.button6.Location = new System.Drawing.Point(315, 252);
            this.button6.Name = "button6";
            this.button6.Size = new System.Drawing.Size(44, 23);
            this.button6.TabIndex = 21;
            this.button6.Text = "浏览";
            this.button6.UseVisualStyleBackColor = true;
            this.button6.Click += new System.EventHandler(this.button6_Click);
            // 
            // button1
            // 
            this.button1.Location = new System.Drawing.Point(319, 16);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(98, 23);
            this.button1.TabIndex = 2;
            this.button1.Text = "增加背景音乐";
            this.button1.UseVisualStyleBackColor = true;
            this.button1.Click += new System.EventHandler(this.button1_Click);
            // 
            // button5
            // 
            this.button5.Location = new System.Drawing.Point(530, 182);
            this.button5.Name = "button5";
            this.button5.Size = new System.Drawing.Size(44, 23);
            this.button5.TabIndex = 18;
            this.button5.Text = "浏览";
            this.button5.UseVisualStyleBackColor = true;
            this.button5.Click += new System.EventHandler(this.button5_Click);
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(22, 257);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(53, 12);
            this.label7.TabIndex = 19;
            this.label7.Text = "发布路径";
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(328, 185);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(29, 12);
            this.label6.TabIndex = 16;
            this.label6.Text = "图标";
            // 
            // txtIco
            // 
            this.txtIco.BackColor = System.Drawing.Color.White;
            this.txtIco.Location = new System.Drawing.Point(363, 182);
            this.txtIco.Name = "txtIco";
            this.txtIco.ReadOnly = true;
            this.txtIco.Size = new System.Drawing.Size(161, 21);
            this.txtIco.TabIndex = 17;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(22, 185);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(29, 12);
            this.label5.TabIndex = 14;
            this.label5.Text = "标题";
            // 
            // txtOutputPath
            // 
            this.txtOutputPath.BackColor = System.Drawing.Color.White;
            this.txtOutputPath.Location = new System.Drawing.Point(81, 254);
            this.txtOutputPath.Name = "txtOutputPath";
            this.txtOutputPath.ReadOnly = true;
            this.txtOutputPath.Size = new System.Drawing.Size(228, 21);
            this.txtOutputPath.TabIndex = 20;
            // 
            // txtTitle
            // 
            this.txtTitle.Location = new System.Drawing.Point(81, 182);
            this.txtTitle.Name = "txtTitle";
            this.txtTitle.Size = new System.Drawing.Size(228, 21);
            this.txtTitle.TabIndex = 15;
            this.txtTitle.Text = "示例产品目录";
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.button2);
            this.groupBox3.Controls.Add(this.button4);
            this.groupBox3.Controls.Add(this.label2);
            this.groupBox3.Controls.Add(this.txtContact);
            this.groupBox3.Controls.Add(this.txtIntroduce);
            this.groupBox3.Controls.Add(this.label4);
            this.groupBox3.Controls.Add(this.label3);
            this.groupBox3.Controls.Add(this.button3);
            this.groupBox3.Controls.Add(this.txtProductShow);
            this.groupBox3.Location = new System.Drawing.Point(894, 195);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(242, 131);
            this.groupBox3.TabIndex = 13;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "公司资料";
            this.groupBox3.Visible = false;
            // 
            // button2
            // 
            this.button2.Location = new System.Drawing.Point(179, 20);
            this.button2.Name = "button2";
            this.button2.Size = new System.Drawing.Size(44, 23);
            this.button2.TabIndex = 6;
            this.button2.Text = "浏览";
            this.button2.UseVisualStyleBackColor = true;
            this.button2.Click += new System.EventHandler(this.button2_Click);
            // 
            // button4
            // 
            this.button4.Location = new System.Drawing.Point(179, 74);
            this.button4.Name = "button4";
            this.button4.Size = new System.Drawing.Size(44, 23);
            this.button4.TabIndex = 12;
            this.button4.Text = "浏览";
            this.button4.UseVisualStyleBackColor = true;
            this.button4.Click += new System.EventHandler(this.button4_Click);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(14, 25);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(53, 12);
            this.label2.TabIndex = 4;
            this.label2.Text = "公司简介";
            // 
            // txtContact
            // 
            this.txtContact.BackColor = System.Drawing.Color.White;
            this.txtContact.Location = new System.Drawing.Point(73, 76);
            this.txtContact.Name = "txtContact";
            this.txtContact.ReadOnly = true;
            this.txtContact.Size = new System.Drawing.Size(100, 21);
            this.txtContact.TabIndex = 11;
            // 
            // txtIntroduce
            // 
            this.txtIntroduce.BackColor = System.Drawing.Color.White;
            this.txtIntroduce.Location = new System.Drawing.Point(73, 22);
            this.txtIntroduce.Name = "txtIntroduce";
            this.txtIntroduce.ReadOnly = true;
            this.txtIntroduce.Size = new System.Drawing.Size(100, 21);
            this.txtIntroduce.TabIndex = 5;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(14, 79);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(53, 12);
            this.label4.TabIndex = 10;
            this.label4.Text = "联系我们";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(14, 52);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(53, 12);
            this.label3.TabIndex = 7;
            this.label3.Text = "产品展厅";
            // 
            // button3
            // 
            this.button3.Location = new System.Drawing.Point(179, 47);
            this.button3.Name = "button3";
            this.button3.Size = new System.Drawing.Size(44, 23);
            this.button3.TabIndex = 9;
            this.button3.Text = "浏览";
            this.button3.UseVisualStyleBackColor = true;
            this.button3.Click += new System.EventHandler(this.button3_Click);
            // 
            // txtProductShow
            // 
            this.txtProductShow.BackColor = System.Drawing.Color.White;
            this.txtProductShow.Location = new System.Drawing.Point(73, 49);
            this.txtProductShow.Name = "txtProductShow";
            this.txtProductShow.ReadOnly = true;
            this.txtProductShow.Size = new System.Drawing.Size(100, 21);
            this.txtProductShow.TabIndex = 8;
            // 
            // PublishBtn
            // 
            this.PublishBtn.Location = new System.Drawing.Point(80, 300);
            this.PublishBtn.Name = "PublishBtn";
            this.PublishBtn.Size = new System.Drawing.Size(70, 23);
            this.PublishBtn.TabIndex = 22;
            this.PublishBtn.Text = "发布";
            this.PublishBtn.UseVisualStyleBackColor = true;
            this.PublishBtn.Click += new System.EventHandler(this.PublishBtn_Click);
            // 
            // progressBar1
            // 
            this.progressBar1.Location = new System.Drawing.Point(156, 300);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new System.Drawing.Size(438, 23);
            this.progressBar1.TabIndex = 23;
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(600, 305);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(29, 12);
            this.label8.TabIndex = 24;
            this.label8.Text = "进度";
            // 
            // progressBarText
            // 
            this.progressBarText.AutoSize = true;
            this.progressBarText.Location = new System.Drawing.Point(627, 305);
            this.progressBarText.Name = "progressBarText";
            this.progressBarText.Size = new System.Drawing.Size(29, 12);
            this.progressBarText.TabIndex = 25;
            this.progressBarText.Text = "进度";
            // 
            // openFileDialog1
            // 
            this.openFileDialog1.Multiselect = true;
            // 
            // grdProductList
            // 
            this.grdProductList.AllowUserToAddRows = false;
            this.grdProductList.AllowUserToDeleteRows = false;
            this.grdProductList.AllowUserToOrderColumns = true;
            this.grdProductList.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grdProductList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.grdProductList.Location = new System.Drawing.Point(12, 329);
            this.grdProductList.Name = "grdProductList";
            this.grdProductList.RowTemplate.Height = 23;
            this.grdProductList.Size = new System.Drawing.Size(891, 243);
            this.grdProductList.TabIndex = 26;
            // 
            // button7
            // 
            this.button7.Location = new System.Drawing.Point(794, 182);
            this.button7.Name = "button7";
            this.button7.Size = new System.Drawing.Size(44, 23);
            this.button7.TabIndex = 32;
            this.button7.Text = "浏览";
            this.button7.UseVisualStyleBackColor = true;
            this.button7.Click += new System.EventHandler(this.button7_Click);
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Location = new System.Drawing.Point(580, 181);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(47, 24);
            this.label11.TabIndex = 30;
            this.label11.Text = "Loading\r\n图片";
            // 
            // txtLoading
            // 
            this.txtLoading.BackColor = System.Drawing.Color.White;
            this.txtLoading.Location = new System.Drawing.Point(627, 182);
            this.txtLoading.Name = "txtLoading";
            this.txtLoading.ReadOnly = true;
            this.txtLoading.Size = new System.Drawing.Size(161, 21);
            this.txtLoading.TabIndex = 31;
            this.txtLoading.Text = "1024px X 768px";
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.Location = new System.Drawing.Point(574, 222);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(53, 12);
            this.label12.TabIndex = 33;
            this.label12.Text = "公司网址";
            // 
            // txtSite
            // 
            this.txtSite.BackColor = System.Drawing.Color.White;
            this.txtSite.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.txtSite.Location = new System.Drawing.Point(627, 217);
            this.txtSite.Name = "txtSite";
            this.txtSite.Size = new System.Drawing.Size(211, 21);
            this.txtSite.TabIndex = 34;
            this.txtSite.Text = "http://";
            // 
            // CDFrm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(915, 584);
            this.Controls.Add(this.grdProductList);
            this.Controls.Add(this.progressBarText);
            this.Controls.Add(this.label8);
            this.Controls.Add(this.progressBar1);
            this.Controls.Add(this.PublishBtn);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.groupBox3);
            this.Name = "CDFrm";
            this.Text = "发布到光盘";
            this.Load += new System.EventHandler(this.CDFrm_Load);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grdCoIntroduce)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdMusic)).EndInit();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grdProductList)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Button button4;
        private System.Windows.Forms.TextBox txtContact;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Button button3;
        private System.Windows.Forms.TextBox txtProductShow;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Button button2;
        private System.Windows.Forms.TextBox txtIntroduce;
        private System.Windows.Forms.Label label2;
        /// <summary>
        /// Edits dtMusic. Its NoCol column is the one named in the DataError handler, and its
        /// DelCol button column triggers row deletion.
        /// </summary>
        private System.Windows.Forms.DataGridView grdMusic;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Button button6;
        private System.Windows.Forms.Label label7;
        /// <summary>
        /// Read-only, so button6_Click is the only way to set the output folder that publishing
        /// requires.
        /// </summary>
        private System.Windows.Forms.TextBox txtOutputPath;
        private System.Windows.Forms.Button button5;
        private System.Windows.Forms.Label label6;
        /// <summary>
        /// Holds the icon path copied to icons.ico. aaabtn_Click also writes the encoded title into
        /// it.
        /// </summary>
        private System.Windows.Forms.TextBox txtIco;
        private System.Windows.Forms.Label label5;
        /// <summary>
        /// Its trimmed text is checked before publishing and written URL-encoded to title.txt.
        /// </summary>
        private System.Windows.Forms.TextBox txtTitle;
        private System.Windows.Forms.Button PublishBtn;
        /// <summary>
        /// Its Maximum and Value are set only through UpdateMyBar, which keeps the updates on the
        /// UI thread.
        /// </summary>
        private System.Windows.Forms.ProgressBar progressBar1;
        private System.Windows.Forms.Label label8;
        /// <summary>
        /// Shows the rounded-up percentage that UpdateMyBar computes next to the bar.
        /// </summary>
        private System.Windows.Forms.Label progressBarText;
        /// <summary>
        /// Shared by all picture and music pickers. Multiselect is on, so the single-file handlers
        /// read FileName, which is the first selected file.
        /// </summary>
        private System.Windows.Forms.OpenFileDialog openFileDialog1;
        private System.Windows.Forms.FolderBrowserDialog folderBrowserDialog1;
        private System.Windows.Forms.Button aaabtn;
        /// <summary>
        /// Filled from dtProductList with only the columns GetColumns builds. Its ViewFlag
        /// checkboxes decide which products are exported.
        /// </summary>
        private System.Windows.Forms.DataGridView grdProductList;
        /// <summary>
        /// Hidden and read-only. It stores the hex ARGB text that becomes the BgColor attribute in
        /// Settings.xml.
        /// </summary>
        private System.Windows.Forms.TextBox txtColor;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Button selectColorBtn;
        private System.Windows.Forms.ColorDialog colorDialog1;
        private System.Windows.Forms.Label lblBgColor;
        /// <summary>
        /// Edits dtCoIntroduce, with the same four-column layout as grdMusic so that the shared
        /// button-cell check works for both grids.
        /// </summary>
        private System.Windows.Forms.DataGridView grdCoIntroduce;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Button AddCoIntroBtn;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn1;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn2;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn3;
        private System.Windows.Forms.DataGridViewButtonColumn dataGridViewButtonColumn1;
        /// <summary>
        /// Its Name, NoCol, is what grdMusic_DataError compares against to decide whether to ask
        /// for a number.
        /// </summary>
        private System.Windows.Forms.DataGridViewTextBoxColumn NoCol;
        private System.Windows.Forms.DataGridViewTextBoxColumn titleCol;
        private System.Windows.Forms.DataGridViewTextBoxColumn fileCol;
        /// <summary>
        /// Button column that shows its Text on every row, so each music row has a delete button.
        /// </summary>
        private System.Windows.Forms.DataGridViewButtonColumn DelCol;
        /// <summary>
        /// Read by the worker thread to decide whether each pic element gets a priceAndOthers
        /// attribute.
        /// </summary>
        private System.Windows.Forms.CheckBox chkShowPrice;
        private System.Windows.Forms.Button button7;
        private System.Windows.Forms.Label label11;
        /// <summary>
        /// Starts with a size hint, not a path, and File.Exists decides whether a loading picture
        /// is copied.
        /// </summary>
        private System.Windows.Forms.TextBox txtLoading;
        private System.Windows.Forms.Label label12;
        /// <summary>
        /// Trimmed and written as the Site attribute of Settings.xml.
        /// </summary>
        private System.Windows.Forms.TextBox txtSite;

        #endregion
    }
}
