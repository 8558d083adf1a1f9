namespace FenreRex
{
    partial class ViewProduct
    {
        /// <summary>
        /// 必需的设计器变量。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 清理所有正在使用的资源。
        /// </summary>
        /// <param name="disposing">如果应释放托管资源，为 true，否则为 false。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows 窗体设计器生成的代码

        /// <summary>
        /// 设计器支持所需的方法 - 不要
        /// 使用代码编辑器修改此方法的内容。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ViewProduct));
            this.plZP = new System.Windows.Forms.Panel();
            this.photosPane = new FotoVision.PhotosPane();
            this.listView1 = new System.Windows.Forms.ListView();
            this.imageList2 = new System.Windows.Forms.ImageList(this.components);
            this.dataGridView1 = new System.Windows.Forms.DataGridView();
            this.DGVcontextMenuStrip = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmViewProduct = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmModifyProduct = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmDeleteProduct = new System.Windows.Forms.ToolStripMenuItem();
            this.contextMenu1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.menuImport = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuExport = new System.Windows.Forms.ToolStripMenuItem();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.tsbPictrueMode = new System.Windows.Forms.ToolStripButton();
            this.tsbRecordMode = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.tsbImport = new System.Windows.Forms.ToolStripButton();
            this.tsmPrint = new System.Windows.Forms.ToolStripButton();
            this.tsbExcel = new System.Windows.Forms.ToolStripButton();
            this.tsbCD = new System.Windows.Forms.ToolStripButton();
            this.tsbSite = new System.Windows.Forms.ToolStripButton();
            this.tsbDelete = new System.Windows.Forms.ToolStripButton();
            this.tsbRptPrive = new System.Windows.Forms.ToolStripButton();
            this.tsbRptProduct = new System.Windows.Forms.ToolStripButton();
            this.advancedPanelBtn = new System.Windows.Forms.ToolStripButton();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.chbSelectAll = new System.Windows.Forms.CheckBox();
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.btnLast = new System.Windows.Forms.Button();
            this.btnFrist = new System.Windows.Forms.Button();
            this.btnNext = new System.Windows.Forms.Button();
            this.btnPre = new System.Windows.Forms.Button();
            this.progressBar1 = new System.Windows.Forms.ProgressBar();
            this.treeView1 = new System.Windows.Forms.TreeView();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.pn1 = new System.Windows.Forms.Panel();
            this.treeView2 = new System.Windows.Forms.TreeView();
            this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.menu2Add = new System.Windows.Forms.ToolStripMenuItem();
            this.menu2Del = new System.Windows.Forms.ToolStripMenuItem();
            this.menu2Mdf = new System.Windows.Forms.ToolStripMenuItem();
            this.menu2Import = new System.Windows.Forms.ToolStripMenuItem();
            this.menu2Export = new System.Windows.Forms.ToolStripMenuItem();
            this.RadioGroup = new System.Windows.Forms.GroupBox();
            this.radioButton2 = new System.Windows.Forms.RadioButton();
            this.radioButton1 = new System.Windows.Forms.RadioButton();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.btnSeach = new System.Windows.Forms.Button();
            this.txtSeach = new System.Windows.Forms.TextBox();
            this.rdbtnBarcode = new System.Windows.Forms.RadioButton();
            this.rdbtnPrdItem = new System.Windows.Forms.RadioButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.advancedPanel = new System.Windows.Forms.Panel();
            this.advancedSearchBtn = new System.Windows.Forms.Button();
            this.numberSearchGroup = new System.Windows.Forms.GroupBox();
            this.checkBoxExjectNumber = new System.Windows.Forms.CheckBox();
            this.txtProductNumber = new System.Windows.Forms.TextBox();
            this.chkProNumber = new System.Windows.Forms.CheckBox();
            this.chkSort = new System.Windows.Forms.CheckBox();
            this.SortGroup = new System.Windows.Forms.GroupBox();
            this.SortComboBox1 = new System.Windows.Forms.ComboBox();
            this.label5 = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.SortNumber = new System.Windows.Forms.TextBox();
            this.TimeGroup = new System.Windows.Forms.GroupBox();
            this.TimeStart = new System.Windows.Forms.DateTimePicker();
            this.TimeEnd = new System.Windows.Forms.DateTimePicker();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.chkTime = new System.Windows.Forms.CheckBox();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.plZP.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridView1)).BeginInit();
            this.DGVcontextMenuStrip.SuspendLayout();
            this.contextMenu1.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.toolStrip1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.pn1.SuspendLayout();
            this.contextMenuStrip1.SuspendLayout();
            this.RadioGroup.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.panel1.SuspendLayout();
            this.advancedPanel.SuspendLayout();
            this.numberSearchGroup.SuspendLayout();
            this.SortGroup.SuspendLayout();
            this.TimeGroup.SuspendLayout();
            this.flowLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // plZP
            // 
            this.plZP.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.plZP.AutoScroll = true;
            this.plZP.BackColor = System.Drawing.SystemColors.ActiveCaptionText;
            this.plZP.Controls.Add(this.photosPane);
            this.plZP.Controls.Add(this.listView1);
            this.plZP.Controls.Add(this.dataGridView1);
            this.plZP.Location = new System.Drawing.Point(194, 3);
            this.plZP.Name = "plZP";
            this.plZP.Size = new System.Drawing.Size(742, 397);
            this.plZP.TabIndex = 0;
            // 
            // photosPane
            // 
            this.photosPane.BackColor = System.Drawing.SystemColors.Control;
            this.photosPane.CaptionText = "缩略图";
            this.photosPane.CropMode = false;
            this.photosPane.FullScreen = false;
            this.photosPane.Location = new System.Drawing.Point(3, 3);
            this.photosPane.Mode = FotoVision.PhotosMode.Thumbnails;
            this.photosPane.Name = "photosPane";
            this.photosPane.Padding = new System.Windows.Forms.Padding(2);
            this.photosPane.Size = new System.Drawing.Size(256, 280);
            this.photosPane.TabIndex = 4;
            this.photosPane.ClosePhoto += new FotoVision.PhotosPane.ClosePhotoEventHandler(this.photosPane_ClosePhoto);
            this.photosPane.OpenPhoto += new FotoVision.PhotosPane.OpenPhotoEventHandler(this.photosPane_OpenPhoto);
            // 
            // listView1
            // 
            this.listView1.GridLines = true;
            this.listView1.LargeImageList = this.imageList2;
            this.listView1.Location = new System.Drawing.Point(624, 247);
            this.listView1.MultiSelect = false;
            this.listView1.Name = "listView1";
            this.listView1.Size = new System.Drawing.Size(40, 97);
            this.listView1.SmallImageList = this.imageList2;
            this.listView1.StateImageList = this.imageList2;
            this.listView1.TabIndex = 3;
            this.listView1.UseCompatibleStateImageBehavior = false;
            this.listView1.DoubleClick += new System.EventHandler(this.listView1_DoubleClick);
            // 
            // imageList2
            // 
            this.imageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit;
            this.imageList2.ImageSize = new System.Drawing.Size(170, 90);
            this.imageList2.TransparentColor = System.Drawing.Color.Transparent;
            // 
            // dataGridView1
            // 
            this.dataGridView1.AllowUserToAddRows = false;
            this.dataGridView1.AllowUserToOrderColumns = true;
            this.dataGridView1.AllowUserToResizeRows = false;
            this.dataGridView1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.dataGridView1.BackgroundColor = System.Drawing.SystemColors.Control;
            this.dataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dataGridView1.ContextMenuStrip = this.DGVcontextMenuStrip;
            this.dataGridView1.Location = new System.Drawing.Point(282, 3);
            this.dataGridView1.Name = "dataGridView1";
            this.dataGridView1.RowHeadersVisible = false;
            this.dataGridView1.RowTemplate.Height = 23;
            this.dataGridView1.Size = new System.Drawing.Size(457, 388);
            this.dataGridView1.TabIndex = 2;
            this.dataGridView1.Visible = false;
            this.dataGridView1.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this.dataGridView1_CellValueChanged);
            this.dataGridView1.RowEnter += new System.Windows.Forms.DataGridViewCellEventHandler(this.dataGridView1_RowEnter);
            this.dataGridView1.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dataGridView1_CellDoubleClick);
            this.dataGridView1.CellPainting += new System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.dataGridView1_CellPainting);
            this.dataGridView1.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dataGridView1_CellClick);
            // 
            // DGVcontextMenuStrip
            // 
            this.DGVcontextMenuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmViewProduct,
            this.tsmModifyProduct,
            this.tsmDeleteProduct});
            this.DGVcontextMenuStrip.Name = "DGVcontextMenuStrip";
            this.DGVcontextMenuStrip.Size = new System.Drawing.Size(95, 70);
            // 
            // tsmViewProduct
            // 
            this.tsmViewProduct.Name = "tsmViewProduct";
            this.tsmViewProduct.Size = new System.Drawing.Size(94, 22);
            this.tsmViewProduct.Text = "查看";
            this.tsmViewProduct.Click += new System.EventHandler(this.tsmViewProduct_Click);
            // 
            // tsmModifyProduct
            // 
            this.tsmModifyProduct.Name = "tsmModifyProduct";
            this.tsmModifyProduct.Size = new System.Drawing.Size(94, 22);
            this.tsmModifyProduct.Text = "修改";
            this.tsmModifyProduct.Click += new System.EventHandler(this.tsmModifyProduct_Click);
            // 
            // tsmDeleteProduct
            // 
            this.tsmDeleteProduct.Name = "tsmDeleteProduct";
            this.tsmDeleteProduct.Size = new System.Drawing.Size(94, 22);
            this.tsmDeleteProduct.Text = "删除";
            this.tsmDeleteProduct.Click += new System.EventHandler(this.tsmDeleteProduct_Click);
            // 
            // contextMenu1
            // 
            this.contextMenu1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuImport,
            this.MenuExport});
            this.contextMenu1.Name = "contextMenu1";
            this.contextMenu1.Size = new System.Drawing.Size(95, 48);
            // 
            // menuImport
            // 
            this.menuImport.Name = "menuImport";
            this.menuImport.Size = new System.Drawing.Size(94, 22);
            this.menuImport.Text = "导入";
            this.menuImport.Visible = false;
            this.menuImport.Click += new System.EventHandler(this.menuImport_Click);
            // 
            // MenuExport
            // 
            this.MenuExport.Name = "MenuExport";
            this.MenuExport.Size = new System.Drawing.Size(94, 22);
            this.MenuExport.Text = "导出";
            this.MenuExport.Click += new System.EventHandler(this.MenuExport_Click);
            // 
            // groupBox1
            // 
            this.groupBox1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBox1.BackColor = System.Drawing.SystemColors.Control;
            this.groupBox1.Controls.Add(this.toolStrip1);
            this.groupBox1.Location = new System.Drawing.Point(-5, -8);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(966, 64);
            this.groupBox1.TabIndex = 3;
            this.groupBox1.TabStop = false;
            // 
            // toolStrip1
            // 
            this.toolStrip1.AutoSize = false;
            this.toolStrip1.BackColor = System.Drawing.SystemColors.Control;
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsbPictrueMode,
            this.tsbRecordMode,
            this.toolStripSeparator1,
            this.tsbImport,
            this.tsmPrint,
            this.tsbExcel,
            this.tsbCD,
            this.tsbSite,
            this.tsbDelete,
            this.tsbRptPrive,
            this.tsbRptProduct,
            this.advancedPanelBtn});
            this.toolStrip1.Location = new System.Drawing.Point(3, 17);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
            this.toolStrip1.Size = new System.Drawing.Size(960, 44);
            this.toolStrip1.TabIndex = 0;
            this.toolStrip1.Text = "toolStrip1";
            // 
            // tsbPictrueMode
            // 
            this.tsbPictrueMode.Image = ((System.Drawing.Image)(resources.GetObject("tsbPictrueMode.Image")));
            this.tsbPictrueMode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.tsbPictrueMode.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbPictrueMode.Name = "tsbPictrueMode";
            this.tsbPictrueMode.Size = new System.Drawing.Size(75, 41);
            this.tsbPictrueMode.Text = "缩略图";
            this.tsbPictrueMode.Click += new System.EventHandler(this.tsbPictrueMode_Click);
            // 
            // tsbRecordMode
            // 
            this.tsbRecordMode.Image = ((System.Drawing.Image)(resources.GetObject("tsbRecordMode.Image")));
            this.tsbRecordMode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.tsbRecordMode.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbRecordMode.Name = "tsbRecordMode";
            this.tsbRecordMode.Size = new System.Drawing.Size(63, 41);
            this.tsbRecordMode.Text = "列表";
            this.tsbRecordMode.Click += new System.EventHandler(this.tsbRecordMode_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 44);
            // 
            // tsbImport
            // 
            this.tsbImport.Image = ((System.Drawing.Image)(resources.GetObject("tsbImport.Image")));
            this.tsbImport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.tsbImport.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbImport.Name = "tsbImport";
            this.tsbImport.Size = new System.Drawing.Size(111, 41);
            this.tsbImport.Text = "批量导入图片";
            this.tsbImport.ToolTipText = "批量导入图片必须先选择分类";
            this.tsbImport.Click += new System.EventHandler(this.tsbImport_Click);
            // 
            // tsmPrint
            // 
            this.tsmPrint.Image = ((System.Drawing.Image)(resources.GetObject("tsmPrint.Image")));
            this.tsmPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.tsmPrint.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsmPrint.Name = "tsmPrint";
            this.tsmPrint.Size = new System.Drawing.Size(87, 41);
            this.tsmPrint.Text = "打印报表";
            this.tsmPrint.Click += new System.EventHandler(this.tsmPrint_Click);
            // 
            // tsbExcel
            // 
            this.tsbExcel.Image = ((System.Drawing.Image)(resources.GetObject("tsbExcel.Image")));
            this.tsbExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.tsbExcel.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbExcel.Name = "tsbExcel";
            this.tsbExcel.Size = new System.Drawing.Size(93, 41);
            this.tsbExcel.Text = "导出EXCEL";
            this.tsbExcel.Click += new System.EventHandler(this.tsbExcel_Click);
            // 
            // tsbCD
            // 
            this.tsbCD.Image = ((System.Drawing.Image)(resources.GetObject("tsbCD.Image")));
            this.tsbCD.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.tsbCD.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbCD.Name = "tsbCD";
            this.tsbCD.Size = new System.Drawing.Size(99, 41);
            this.tsbCD.Text = "发布到光盘";
            this.tsbCD.Click += new System.EventHandler(this.tsbCD_Click);
            // 
            // tsbSite
            // 
            this.tsbSite.Image = ((System.Drawing.Image)(resources.GetObject("tsbSite.Image")));
            this.tsbSite.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.tsbSite.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSite.Name = "tsbSite";
            this.tsbSite.Size = new System.Drawing.Size(99, 41);
            this.tsbSite.Text = "发布到网站";
            this.tsbSite.Click += new System.EventHandler(this.tsbSite_Click);
            // 
            // tsbDelete
            // 
            this.tsbDelete.Image = ((System.Drawing.Image)(resources.GetObject("tsbDelete.Image")));
            this.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbDelete.Name = "tsbDelete";
            this.tsbDelete.Size = new System.Drawing.Size(73, 41);
            this.tsbDelete.Text = "删除选中";
            this.tsbDelete.Click += new System.EventHandler(this.tsbDelete_Click);
            // 
            // tsbRptPrive
            // 
            this.tsbRptPrive.Enabled = false;
            this.tsbRptPrive.Image = ((System.Drawing.Image)(resources.GetObject("tsbRptPrive.Image")));
            this.tsbRptPrive.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.tsbRptPrive.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbRptPrive.Name = "tsbRptPrive";
            this.tsbRptPrive.Size = new System.Drawing.Size(75, 41);
            this.tsbRptPrive.Text = "报价表";
            this.tsbRptPrive.Visible = false;
            this.tsbRptPrive.Click += new System.EventHandler(this.tsbRptPrive_Click);
            // 
            // tsbRptProduct
            // 
            this.tsbRptProduct.Enabled = false;
            this.tsbRptProduct.Image = ((System.Drawing.Image)(resources.GetObject("tsbRptProduct.Image")));
            this.tsbRptProduct.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.tsbRptProduct.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbRptProduct.Name = "tsbRptProduct";
            this.tsbRptProduct.Size = new System.Drawing.Size(75, 41);
            this.tsbRptProduct.Text = "布产单";
            this.tsbRptProduct.Visible = false;
            this.tsbRptProduct.Click += new System.EventHandler(this.tsbRptProduct_Click);
            // 
            // advancedPanelBtn
            // 
            this.advancedPanelBtn.Image = ((System.Drawing.Image)(resources.GetObject("advancedPanelBtn.Image")));
            this.advancedPanelBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.advancedPanelBtn.Name = "advancedPanelBtn";
            this.advancedPanelBtn.Size = new System.Drawing.Size(73, 41);
            this.advancedPanelBtn.Text = "高级搜索";
            this.advancedPanelBtn.Click += new System.EventHandler(this.advancedPanelBtn_Click);
            // 
            // groupBox2
            // 
            this.groupBox2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBox2.BackColor = System.Drawing.SystemColors.Control;
            this.groupBox2.Controls.Add(this.chbSelectAll);
            this.groupBox2.Controls.Add(this.label2);
            this.groupBox2.Controls.Add(this.label1);
            this.groupBox2.Controls.Add(this.btnLast);
            this.groupBox2.Controls.Add(this.btnFrist);
            this.groupBox2.Controls.Add(this.btnNext);
            this.groupBox2.Controls.Add(this.btnPre);
            this.groupBox2.Controls.Add(this.progressBar1);
            this.groupBox2.Location = new System.Drawing.Point(6, 400);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(930, 52);
            this.groupBox2.TabIndex = 4;
            this.groupBox2.TabStop = false;
            // 
            // chbSelectAll
            // 
            this.chbSelectAll.AutoSize = true;
            this.chbSelectAll.Location = new System.Drawing.Point(188, 24);
            this.chbSelectAll.Name = "chbSelectAll";
            this.chbSelectAll.Size = new System.Drawing.Size(48, 16);
            this.chbSelectAll.TabIndex = 10;
            this.chbSelectAll.Text = "全选";
            this.chbSelectAll.UseVisualStyleBackColor = true;
            this.chbSelectAll.CheckedChanged += new System.EventHandler(this.chbSelectAll_CheckedChanged);
            // 
            // label2
            // 
            this.label2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(731, 22);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(41, 12);
            this.label2.TabIndex = 9;
            this.label2.Text = "label2";
            // 
            // label1
            // 
            this.label1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(815, 22);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(41, 12);
            this.label1.TabIndex = 8;
            this.label1.Text = "label1";
            // 
            // btnLast
            // 
            this.btnLast.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnLast.AutoSize = true;
            this.btnLast.Image = ((System.Drawing.Image)(resources.GetObject("btnLast.Image")));
            this.btnLast.Location = new System.Drawing.Point(669, 11);
            this.btnLast.Name = "btnLast";
            this.btnLast.Size = new System.Drawing.Size(36, 36);
            this.btnLast.TabIndex = 7;
            this.btnLast.UseVisualStyleBackColor = true;
            this.btnLast.Click += new System.EventHandler(this.btnLast_Click);
            // 
            // btnFrist
            // 
            this.btnFrist.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnFrist.AutoSize = true;
            this.btnFrist.Image = ((System.Drawing.Image)(resources.GetObject("btnFrist.Image")));
            this.btnFrist.Location = new System.Drawing.Point(543, 11);
            this.btnFrist.Name = "btnFrist";
            this.btnFrist.Size = new System.Drawing.Size(36, 36);
            this.btnFrist.TabIndex = 6;
            this.btnFrist.UseVisualStyleBackColor = true;
            this.btnFrist.Click += new System.EventHandler(this.btnFrist_Click);
            // 
            // btnNext
            // 
            this.btnNext.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnNext.AutoSize = true;
            this.btnNext.Image = ((System.Drawing.Image)(resources.GetObject("btnNext.Image")));
            this.btnNext.Location = new System.Drawing.Point(627, 11);
            this.btnNext.Name = "btnNext";
            this.btnNext.Size = new System.Drawing.Size(36, 36);
            this.btnNext.TabIndex = 5;
            this.btnNext.UseVisualStyleBackColor = true;
            this.btnNext.Click += new System.EventHandler(this.btnNext_Click);
            // 
            // btnPre
            // 
            this.btnPre.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnPre.AutoSize = true;
            this.btnPre.Image = ((System.Drawing.Image)(resources.GetObject("btnPre.Image")));
            this.btnPre.Location = new System.Drawing.Point(585, 11);
            this.btnPre.Name = "btnPre";
            this.btnPre.Size = new System.Drawing.Size(36, 36);
            this.btnPre.TabIndex = 4;
            this.btnPre.UseVisualStyleBackColor = true;
            this.btnPre.Click += new System.EventHandler(this.btnPre_Click);
            // 
            // progressBar1
            // 
            this.progressBar1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.progressBar1.Location = new System.Drawing.Point(16, 17);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new System.Drawing.Size(146, 23);
            this.progressBar1.TabIndex = 3;
            this.progressBar1.Visible = false;
            // 
            // treeView1
            // 
            this.treeView1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
            this.treeView1.ContextMenuStrip = this.contextMenu1;
            this.treeView1.ImageIndex = 0;
            this.treeView1.ImageList = this.imageList1;
            this.treeView1.Location = new System.Drawing.Point(97, 281);
            this.treeView1.Name = "treeView1";
            this.treeView1.SelectedImageIndex = 0;
            this.treeView1.Size = new System.Drawing.Size(72, 111);
            this.treeView1.TabIndex = 1;
            this.treeView1.MouseDown += new System.Windows.Forms.MouseEventHandler(this.treeView1_MouseDown);
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "0.gif");
            // 
            // pn1
            // 
            this.pn1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
            this.pn1.BackColor = System.Drawing.Color.White;
            this.pn1.Controls.Add(this.treeView2);
            this.pn1.Controls.Add(this.treeView1);
            this.pn1.Location = new System.Drawing.Point(6, 99);
            this.pn1.Name = "pn1";
            this.pn1.Size = new System.Drawing.Size(182, 304);
            this.pn1.TabIndex = 5;
            // 
            // treeView2
            // 
            this.treeView2.ContextMenuStrip = this.contextMenuStrip1;
            this.treeView2.ImageIndex = 0;
            this.treeView2.ImageList = this.imageList1;
            this.treeView2.Location = new System.Drawing.Point(16, 185);
            this.treeView2.Name = "treeView2";
            this.treeView2.SelectedImageIndex = 0;
            this.treeView2.Size = new System.Drawing.Size(75, 73);
            this.treeView2.TabIndex = 10;
            this.treeView2.MouseClick += new System.Windows.Forms.MouseEventHandler(this.treeView2_MouseClick);
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menu2Add,
            this.menu2Del,
            this.menu2Mdf,
            this.menu2Import,
            this.menu2Export});
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.contextMenuStrip1.Size = new System.Drawing.Size(119, 114);
            // 
            // menu2Add
            // 
            this.menu2Add.Name = "menu2Add";
            this.menu2Add.Size = new System.Drawing.Size(118, 22);
            this.menu2Add.Text = "添加类别";
            this.menu2Add.Click += new System.EventHandler(this.menu2Add_Click);
            // 
            // menu2Del
            // 
            this.menu2Del.Name = "menu2Del";
            this.menu2Del.Size = new System.Drawing.Size(118, 22);
            this.menu2Del.Text = "删除类别";
            this.menu2Del.Click += new System.EventHandler(this.menu2Del_Click);
            // 
            // menu2Mdf
            // 
            this.menu2Mdf.Name = "menu2Mdf";
            this.menu2Mdf.Size = new System.Drawing.Size(118, 22);
            this.menu2Mdf.Text = "修改类别";
            this.menu2Mdf.Click += new System.EventHandler(this.menu2Mdf_Click);
            // 
            // menu2Import
            // 
            this.menu2Import.Name = "menu2Import";
            this.menu2Import.Size = new System.Drawing.Size(118, 22);
            this.menu2Import.Text = "导入";
            this.menu2Import.Click += new System.EventHandler(this.menu2Import_Click);
            // 
            // menu2Export
            // 
            this.menu2Export.Name = "menu2Export";
            this.menu2Export.Size = new System.Drawing.Size(118, 22);
            this.menu2Export.Text = "导出";
            this.menu2Export.Click += new System.EventHandler(this.menu2Export_Click);
            // 
            // RadioGroup
            // 
            this.RadioGroup.Controls.Add(this.radioButton2);
            this.RadioGroup.Controls.Add(this.radioButton1);
            this.RadioGroup.Location = new System.Drawing.Point(6, 58);
            this.RadioGroup.Margin = new System.Windows.Forms.Padding(0);
            this.RadioGroup.Name = "RadioGroup";
            this.RadioGroup.Padding = new System.Windows.Forms.Padding(0);
            this.RadioGroup.Size = new System.Drawing.Size(182, 38);
            this.RadioGroup.TabIndex = 6;
            this.RadioGroup.TabStop = false;
            // 
            // radioButton2
            // 
            this.radioButton2.AutoSize = true;
            this.radioButton2.Location = new System.Drawing.Point(94, 14);
            this.radioButton2.Name = "radioButton2";
            this.radioButton2.Size = new System.Drawing.Size(71, 16);
            this.radioButton2.TabIndex = 1;
            this.radioButton2.TabStop = true;
            this.radioButton2.Text = "线性树状";
            this.radioButton2.UseVisualStyleBackColor = true;
            this.radioButton2.CheckedChanged += new System.EventHandler(this.radioButton2_CheckedChanged);
            // 
            // radioButton1
            // 
            this.radioButton1.AutoSize = true;
            this.radioButton1.Location = new System.Drawing.Point(5, 14);
            this.radioButton1.Name = "radioButton1";
            this.radioButton1.Size = new System.Drawing.Size(71, 16);
            this.radioButton1.TabIndex = 0;
            this.radioButton1.TabStop = true;
            this.radioButton1.Text = "交叉树状";
            this.radioButton1.UseVisualStyleBackColor = true;
            this.radioButton1.CheckedChanged += new System.EventHandler(this.radioButton1_CheckedChanged);
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.btnSeach);
            this.groupBox3.Controls.Add(this.txtSeach);
            this.groupBox3.Controls.Add(this.rdbtnBarcode);
            this.groupBox3.Controls.Add(this.rdbtnPrdItem);
            this.groupBox3.Location = new System.Drawing.Point(6, 1);
            this.groupBox3.Margin = new System.Windows.Forms.Padding(0);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Padding = new System.Windows.Forms.Padding(0);
            this.groupBox3.Size = new System.Drawing.Size(182, 59);
            this.groupBox3.TabIndex = 7;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "搜索";
            // 
            // btnSeach
            // 
            this.btnSeach.Image = ((System.Drawing.Image)(resources.GetObject("btnSeach.Image")));
            this.btnSeach.Location = new System.Drawing.Point(146, 31);
            this.btnSeach.Name = "btnSeach";
            this.btnSeach.Size = new System.Drawing.Size(31, 23);
            this.btnSeach.TabIndex = 3;
            this.btnSeach.UseVisualStyleBackColor = true;
            this.btnSeach.Click += new System.EventHandler(this.btnSeach_Click);
            // 
            // txtSeach
            // 
            this.txtSeach.Location = new System.Drawing.Point(6, 33);
            this.txtSeach.Name = "txtSeach";
            this.txtSeach.Size = new System.Drawing.Size(138, 21);
            this.txtSeach.TabIndex = 2;
            this.txtSeach.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtSeach_KeyUp);
            // 
            // rdbtnBarcode
            // 
            this.rdbtnBarcode.AutoSize = true;
            this.rdbtnBarcode.Location = new System.Drawing.Point(53, 13);
            this.rdbtnBarcode.Margin = new System.Windows.Forms.Padding(0);
            this.rdbtnBarcode.Name = "rdbtnBarcode";
            this.rdbtnBarcode.Size = new System.Drawing.Size(59, 16);
            this.rdbtnBarcode.TabIndex = 1;
            this.rdbtnBarcode.Text = "条形码";
            this.rdbtnBarcode.UseVisualStyleBackColor = true;
            // 
            // rdbtnPrdItem
            // 
            this.rdbtnPrdItem.AutoSize = true;
            this.rdbtnPrdItem.Checked = true;
            this.rdbtnPrdItem.Location = new System.Drawing.Point(6, 13);
            this.rdbtnPrdItem.Margin = new System.Windows.Forms.Padding(0);
            this.rdbtnPrdItem.Name = "rdbtnPrdItem";
            this.rdbtnPrdItem.Size = new System.Drawing.Size(47, 16);
            this.rdbtnPrdItem.TabIndex = 0;
            this.rdbtnPrdItem.TabStop = true;
            this.rdbtnPrdItem.Text = "货号";
            this.rdbtnPrdItem.UseVisualStyleBackColor = true;
            // 
            // panel1
            // 
            this.panel1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
            this.panel1.BackColor = System.Drawing.SystemColors.Control;
            this.panel1.Controls.Add(this.plZP);
            this.panel1.Controls.Add(this.groupBox3);
            this.panel1.Controls.Add(this.pn1);
            this.panel1.Controls.Add(this.groupBox2);
            this.panel1.Controls.Add(this.RadioGroup);
            this.panel1.Location = new System.Drawing.Point(3, 100);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(939, 455);
            this.panel1.TabIndex = 8;
            // 
            // advancedPanel
            // 
            this.advancedPanel.Controls.Add(this.advancedSearchBtn);
            this.advancedPanel.Controls.Add(this.numberSearchGroup);
            this.advancedPanel.Controls.Add(this.chkProNumber);
            this.advancedPanel.Controls.Add(this.chkSort);
            this.advancedPanel.Controls.Add(this.SortGroup);
            this.advancedPanel.Controls.Add(this.TimeGroup);
            this.advancedPanel.Controls.Add(this.chkTime);
            this.advancedPanel.Location = new System.Drawing.Point(3, 3);
            this.advancedPanel.Name = "advancedPanel";
            this.advancedPanel.Size = new System.Drawing.Size(939, 91);
            this.advancedPanel.TabIndex = 9;
            this.advancedPanel.Visible = false;
            // 
            // advancedSearchBtn
            // 
            this.advancedSearchBtn.Location = new System.Drawing.Point(855, 23);
            this.advancedSearchBtn.Name = "advancedSearchBtn";
            this.advancedSearchBtn.Size = new System.Drawing.Size(75, 62);
            this.advancedSearchBtn.TabIndex = 19;
            this.advancedSearchBtn.Text = "高级\r\n搜索";
            this.advancedSearchBtn.UseVisualStyleBackColor = true;
            this.advancedSearchBtn.Click += new System.EventHandler(this.advancedSearchBtn_Click);
            // 
            // numberSearchGroup
            // 
            this.numberSearchGroup.Controls.Add(this.checkBoxExjectNumber);
            this.numberSearchGroup.Controls.Add(this.txtProductNumber);
            this.numberSearchGroup.Enabled = false;
            this.numberSearchGroup.Location = new System.Drawing.Point(734, 22);
            this.numberSearchGroup.Name = "numberSearchGroup";
            this.numberSearchGroup.Size = new System.Drawing.Size(115, 63);
            this.numberSearchGroup.TabIndex = 18;
            this.numberSearchGroup.TabStop = false;
            this.numberSearchGroup.Text = "产品编号";
            // 
            // checkBoxExjectNumber
            // 
            this.checkBoxExjectNumber.AutoSize = true;
            this.checkBoxExjectNumber.Location = new System.Drawing.Point(6, 41);
            this.checkBoxExjectNumber.Name = "checkBoxExjectNumber";
            this.checkBoxExjectNumber.Size = new System.Drawing.Size(72, 16);
            this.checkBoxExjectNumber.TabIndex = 37;
            this.checkBoxExjectNumber.Text = "精确搜索";
            this.checkBoxExjectNumber.UseVisualStyleBackColor = true;
            // 
            // txtProductNumber
            // 
            this.txtProductNumber.Location = new System.Drawing.Point(6, 16);
            this.txtProductNumber.Name = "txtProductNumber";
            this.txtProductNumber.Size = new System.Drawing.Size(100, 21);
            this.txtProductNumber.TabIndex = 13;
            // 
            // chkProNumber
            // 
            this.chkProNumber.AutoSize = true;
            this.chkProNumber.Location = new System.Drawing.Point(734, 3);
            this.chkProNumber.Name = "chkProNumber";
            this.chkProNumber.Size = new System.Drawing.Size(84, 16);
            this.chkProNumber.TabIndex = 17;
            this.chkProNumber.Text = "按产品编号";
            this.chkProNumber.UseVisualStyleBackColor = true;
            this.chkProNumber.CheckedChanged += new System.EventHandler(this.chkProNumber_CheckedChanged);
            // 
            // chkSort
            // 
            this.chkSort.AutoSize = true;
            this.chkSort.Location = new System.Drawing.Point(369, 3);
            this.chkSort.Name = "chkSort";
            this.chkSort.Size = new System.Drawing.Size(84, 16);
            this.chkSort.TabIndex = 15;
            this.chkSort.Text = "按类别选择";
            this.chkSort.UseVisualStyleBackColor = true;
            this.chkSort.CheckedChanged += new System.EventHandler(this.chkSort_CheckedChanged);
            // 
            // SortGroup
            // 
            this.SortGroup.Controls.Add(this.SortComboBox1);
            this.SortGroup.Controls.Add(this.label5);
            this.SortGroup.Controls.Add(this.label6);
            this.SortGroup.Controls.Add(this.SortNumber);
            this.SortGroup.Enabled = false;
            this.SortGroup.Location = new System.Drawing.Point(369, 22);
            this.SortGroup.Name = "SortGroup";
            this.SortGroup.Size = new System.Drawing.Size(360, 63);
            this.SortGroup.TabIndex = 14;
            this.SortGroup.TabStop = false;
            this.SortGroup.Text = "样品类别";
            // 
            // SortComboBox1
            // 
            this.SortComboBox1.FormattingEnabled = true;
            this.SortComboBox1.Location = new System.Drawing.Point(58, 20);
            this.SortComboBox1.MaxDropDownItems = 20;
            this.SortComboBox1.Name = "SortComboBox1";
            this.SortComboBox1.Size = new System.Drawing.Size(121, 20);
            this.SortComboBox1.TabIndex = 5;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(23, 24);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(29, 12);
            this.label5.TabIndex = 6;
            this.label5.Text = "类别";
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(195, 24);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(53, 12);
            this.label6.TabIndex = 11;
            this.label6.Text = "类别编号";
            // 
            // SortNumber
            // 
            this.SortNumber.BackColor = System.Drawing.SystemColors.Window;
            this.SortNumber.Location = new System.Drawing.Point(248, 21);
            this.SortNumber.Name = "SortNumber";
            this.SortNumber.ReadOnly = true;
            this.SortNumber.Size = new System.Drawing.Size(100, 21);
            this.SortNumber.TabIndex = 10;
            // 
            // TimeGroup
            // 
            this.TimeGroup.Controls.Add(this.TimeStart);
            this.TimeGroup.Controls.Add(this.TimeEnd);
            this.TimeGroup.Controls.Add(this.label3);
            this.TimeGroup.Controls.Add(this.label4);
            this.TimeGroup.Enabled = false;
            this.TimeGroup.Location = new System.Drawing.Point(0, 23);
            this.TimeGroup.Name = "TimeGroup";
            this.TimeGroup.Size = new System.Drawing.Size(363, 62);
            this.TimeGroup.TabIndex = 10;
            this.TimeGroup.TabStop = false;
            this.TimeGroup.Text = "登记时间";
            // 
            // TimeStart
            // 
            this.TimeStart.Location = new System.Drawing.Point(64, 20);
            this.TimeStart.Name = "TimeStart";
            this.TimeStart.Size = new System.Drawing.Size(115, 21);
            this.TimeStart.TabIndex = 1;
            // 
            // TimeEnd
            // 
            this.TimeEnd.Location = new System.Drawing.Point(238, 20);
            this.TimeEnd.Name = "TimeEnd";
            this.TimeEnd.Size = new System.Drawing.Size(115, 21);
            this.TimeEnd.TabIndex = 2;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(8, 24);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(53, 12);
            this.label3.TabIndex = 3;
            this.label3.Text = "起始时间";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(184, 24);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(53, 12);
            this.label4.TabIndex = 4;
            this.label4.Text = "截止时间";
            // 
            // chkTime
            // 
            this.chkTime.AutoSize = true;
            this.chkTime.Location = new System.Drawing.Point(3, 3);
            this.chkTime.Name = "chkTime";
            this.chkTime.Size = new System.Drawing.Size(84, 16);
            this.chkTime.TabIndex = 9;
            this.chkTime.Text = "按时间选择";
            this.chkTime.UseVisualStyleBackColor = true;
            this.chkTime.CheckedChanged += new System.EventHandler(this.chkTime_CheckedChanged);
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.flowLayoutPanel1.BackColor = System.Drawing.Color.Gray;
            this.flowLayoutPanel1.Controls.Add(this.advancedPanel);
            this.flowLayoutPanel1.Controls.Add(this.panel1);
            this.flowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(2, 62);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new System.Drawing.Size(946, 558);
            this.flowLayoutPanel1.TabIndex = 10;
            this.flowLayoutPanel1.WrapContents = false;
            // 
            // ViewProduct
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.ClientSize = new System.Drawing.Size(949, 621);
            this.Controls.Add(this.flowLayoutPanel1);
            this.Controls.Add(this.groupBox1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ViewProduct";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "产品信息";
            this.Load += new System.EventHandler(this.Form1_Load);
            this.Resize += new System.EventHandler(this.ViewProduct_Resize);
            this.plZP.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dataGridView1)).EndInit();
            this.DGVcontextMenuStrip.ResumeLayout(false);
            this.contextMenu1.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.pn1.ResumeLayout(false);
            this.contextMenuStrip1.ResumeLayout(false);
            this.RadioGroup.ResumeLayout(false);
            this.RadioGroup.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.advancedPanel.ResumeLayout(false);
            this.advancedPanel.PerformLayout();
            this.numberSearchGroup.ResumeLayout(false);
            this.numberSearchGroup.PerformLayout();
            this.SortGroup.ResumeLayout(false);
            this.SortGroup.PerformLayout();
            this.TimeGroup.ResumeLayout(false);
            this.TimeGroup.PerformLayout();
            this.flowLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel plZP;
        private System.Windows.Forms.ContextMenuStrip contextMenu1;
        private System.Windows.Forms.ToolStripMenuItem menuImport;
        private System.Windows.Forms.ToolStripMenuItem MenuExport;
        private System.Windows.Forms.DataGridView dataGridView1;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.ProgressBar progressBar1;
        private System.Windows.Forms.Button btnNext;
        private System.Windows.Forms.Button btnPre;
        private System.Windows.Forms.Button btnLast;
        private System.Windows.Forms.Button btnFrist;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.ToolStrip toolStrip1;
        private System.Windows.Forms.ToolStripButton tsbPictrueMode;
        private System.Windows.Forms.ToolStripButton tsbRecordMode;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripButton tsbImport;
        private System.Windows.Forms.ToolStripButton tsbExcel;
        private System.Windows.Forms.ToolStripButton tsbSite;
        private System.Windows.Forms.ToolStripButton tsbCD;
        private System.Windows.Forms.ToolStripButton tsbRptPrive;
        private System.Windows.Forms.ToolStripButton tsbRptProduct;
        private System.Windows.Forms.TreeView treeView1;
        private System.Windows.Forms.Panel pn1;
        private System.Windows.Forms.GroupBox RadioGroup;
        private System.Windows.Forms.RadioButton radioButton2;
        private System.Windows.Forms.RadioButton radioButton1;
        private System.Windows.Forms.TreeView treeView2;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip1;
        private System.Windows.Forms.ToolStripMenuItem menu2Add;
        private System.Windows.Forms.ToolStripMenuItem menu2Del;
        private System.Windows.Forms.ToolStripMenuItem menu2Mdf;
        private System.Windows.Forms.ToolStripMenuItem menu2Import;
        private System.Windows.Forms.ToolStripMenuItem menu2Export;
        public static System.Collections.Hashtable StateHT;
        private System.Windows.Forms.ImageList imageList1;
        private System.Collections.ArrayList list;
        private string strcomm;
        private string strcommEN;
        private System.Windows.Forms.TreeNode selectnode;
        private System.Data.DataTable DTtree2;
        public System.Data.DataTable dser;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.TextBox txtSeach;
        private System.Windows.Forms.RadioButton rdbtnBarcode;
        private System.Windows.Forms.RadioButton rdbtnPrdItem;
        private System.Windows.Forms.Button btnSeach;
        private System.Windows.Forms.ToolStripButton tsmPrint;
        private System.Windows.Forms.CheckBox chbSelectAll;
        private System.Windows.Forms.ImageList imageList2;
        private System.Windows.Forms.ListView listView1;
        private FotoVision.PhotosPane photosPane;
        private System.Windows.Forms.ContextMenuStrip DGVcontextMenuStrip;
        private System.Windows.Forms.ToolStripMenuItem tsmViewProduct;
        private System.Windows.Forms.ToolStripMenuItem tsmModifyProduct;
        private System.Windows.Forms.ToolStripMenuItem tsmDeleteProduct;
        private System.Windows.Forms.ToolStripButton tsbDelete;
        private System.Windows.Forms.Panel panel1;

        private enum ChangeModeAction
        {
            Thumbnails, ThumbnailsDetails, Photo, PhotoDetails, PhotoActions, NewAlbumSelected
        }
        private System.Windows.Forms.Panel advancedPanel;
        private System.Windows.Forms.CheckBox chkTime;
        private System.Windows.Forms.GroupBox TimeGroup;
        private System.Windows.Forms.DateTimePicker TimeStart;
        private System.Windows.Forms.DateTimePicker TimeEnd;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.CheckBox chkSort;
        private System.Windows.Forms.GroupBox SortGroup;
        private System.Windows.Forms.ComboBox SortComboBox1;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.TextBox SortNumber;
        private System.Windows.Forms.CheckBox chkProNumber;
        private System.Windows.Forms.GroupBox numberSearchGroup;
        private System.Windows.Forms.TextBox txtProductNumber;
        private System.Windows.Forms.CheckBox checkBoxExjectNumber;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private System.Windows.Forms.ToolStripButton advancedPanelBtn;
        private System.Windows.Forms.Button advancedSearchBtn;

    }
}
