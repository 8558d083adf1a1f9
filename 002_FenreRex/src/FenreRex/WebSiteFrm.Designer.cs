namespace FenreRex
{
    partial class WebSiteFrm
    {
        /// <summary>
        /// 必需的设计器变量。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 清理所有正在使用的资源。
        /// </summary>
        /// <param name="disposing">如果应释放托管资源,为 true;否则为 false。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows 窗体设计器生成的代码

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.TimeStart = new System.Windows.Forms.DateTimePicker();
            this.TimeEnd = new System.Windows.Forms.DateTimePicker();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.SortComboBox1 = new System.Windows.Forms.ComboBox();
            this.label3 = new System.Windows.Forms.Label();
            this.TimeGroup = new System.Windows.Forms.GroupBox();
            this.chkTime = new System.Windows.Forms.CheckBox();
            this.button1 = new System.Windows.Forms.Button();
            this.SortNumber = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.SortGroup = new System.Windows.Forms.GroupBox();
            this.chkSort = new System.Windows.Forms.CheckBox();
            this.ProductGrid = new System.Windows.Forms.DataGridView();
            this.Column1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column4 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column11 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column3 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column5 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pr_en_na = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dwm = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column13 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column7 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column8 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column6 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column9 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column14 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column10 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.button2 = new System.Windows.Forms.Button();
            this.chkProNumber = new System.Windows.Forms.CheckBox();
            this.txtProductNumber = new System.Windows.Forms.TextBox();
            this.productCount = new System.Windows.Forms.Label();
            this.SetBtn = new System.Windows.Forms.Button();
            this.folderBrowserDialog1 = new System.Windows.Forms.FolderBrowserDialog();
            this.label5 = new System.Windows.Forms.Label();
            this.txtFold = new System.Windows.Forms.TextBox();
            this.foldBtn = new System.Windows.Forms.Button();
            this.progressBarText = new System.Windows.Forms.Label();
            this.label8 = new System.Windows.Forms.Label();
            this.progressBar1 = new System.Windows.Forms.ProgressBar();
            this.lblStatus = new System.Windows.Forms.Label();
            this.button3 = new System.Windows.Forms.Button();
            this.toWebSiteBtn = new System.Windows.Forms.Button();
            this.getNORecordBtn = new System.Windows.Forms.Button();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.checkForce = new System.Windows.Forms.CheckBox();
            this.sortCheckBtn = new System.Windows.Forms.Button();
            this.checkDataOnly = new System.Windows.Forms.CheckBox();
            this.checkBoxExjectNumber = new System.Windows.Forms.CheckBox();
            this.chkExcel = new System.Windows.Forms.CheckBox();
            this.txtExcel = new System.Windows.Forms.TextBox();
            this.excelBtn = new System.Windows.Forms.Button();
            this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            this.grdProductList = new System.Windows.Forms.DataGridView();
            this.numberSearchGroup = new System.Windows.Forms.GroupBox();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.TimeGroup.SuspendLayout();
            this.SortGroup.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ProductGrid)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdProductList)).BeginInit();
            this.numberSearchGroup.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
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
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(8, 24);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(53, 12);
            this.label1.TabIndex = 3;
            this.label1.Text = "起始时间";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(184, 24);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(53, 12);
            this.label2.TabIndex = 4;
            this.label2.Text = "截止时间";
            // 
            // SortComboBox1
            // 
            this.SortComboBox1.FormattingEnabled = true;
            this.SortComboBox1.Location = new System.Drawing.Point(58, 20);
            this.SortComboBox1.MaxDropDownItems = 20;
            this.SortComboBox1.Name = "SortComboBox1";
            this.SortComboBox1.Size = new System.Drawing.Size(121, 20);
            this.SortComboBox1.TabIndex = 5;
            this.SortComboBox1.SelectionChangeCommitted += new System.EventHandler(this.SortComboBox1_SelectionChangeCommitted);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(23, 24);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(29, 12);
            this.label3.TabIndex = 6;
            this.label3.Text = "类别";
            // 
            // TimeGroup
            // 
            this.TimeGroup.Controls.Add(this.TimeStart);
            this.TimeGroup.Controls.Add(this.TimeEnd);
            this.TimeGroup.Controls.Add(this.label1);
            this.TimeGroup.Controls.Add(this.label2);
            this.TimeGroup.Enabled = false;
            this.TimeGroup.Location = new System.Drawing.Point(16, 33);
            this.TimeGroup.Name = "TimeGroup";
            this.TimeGroup.Size = new System.Drawing.Size(365, 62);
            this.TimeGroup.TabIndex = 7;
            this.TimeGroup.TabStop = false;
            this.TimeGroup.Text = "登记时间";
            // 
            // chkTime
            // 
            this.chkTime.AutoSize = true;
            this.chkTime.Location = new System.Drawing.Point(16, 11);
            this.chkTime.Name = "chkTime";
            this.chkTime.Size = new System.Drawing.Size(84, 16);
            this.chkTime.TabIndex = 8;
            this.chkTime.Text = "按时间选择";
            this.chkTime.UseVisualStyleBackColor = true;
            this.chkTime.CheckedChanged += new System.EventHandler(this.chkTime_CheckedChanged);
            // 
            // button1
            // 
            this.button1.Location = new System.Drawing.Point(16, 134);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(91, 23);
            this.button1.TabIndex = 9;
            this.button1.Text = "查看所选数据";
            this.button1.UseVisualStyleBackColor = true;
            this.button1.Click += new System.EventHandler(this.button1_Click);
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
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(195, 24);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(53, 12);
            this.label4.TabIndex = 11;
            this.label4.Text = "类别编号";
            // 
            // SortGroup
            // 
            this.SortGroup.Controls.Add(this.SortComboBox1);
            this.SortGroup.Controls.Add(this.label3);
            this.SortGroup.Controls.Add(this.label4);
            this.SortGroup.Controls.Add(this.SortNumber);
            this.SortGroup.Enabled = false;
            this.SortGroup.Location = new System.Drawing.Point(387, 32);
            this.SortGroup.Name = "SortGroup";
            this.SortGroup.Size = new System.Drawing.Size(357, 63);
            this.SortGroup.TabIndex = 12;
            this.SortGroup.TabStop = false;
            this.SortGroup.Text = "样品类别";
            // 
            // chkSort
            // 
            this.chkSort.AutoSize = true;
            this.chkSort.Location = new System.Drawing.Point(387, 11);
            this.chkSort.Name = "chkSort";
            this.chkSort.Size = new System.Drawing.Size(84, 16);
            this.chkSort.TabIndex = 13;
            this.chkSort.Text = "按类别选择";
            this.chkSort.UseVisualStyleBackColor = true;
            this.chkSort.CheckedChanged += new System.EventHandler(this.chkSort_CheckedChanged);
            // 
            // ProductGrid
            // 
            this.ProductGrid.AllowUserToAddRows = false;
            this.ProductGrid.AllowUserToDeleteRows = false;
            this.ProductGrid.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.ProductGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.ProductGrid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Column1,
            this.Column4,
            this.Column11,
            this.Column2,
            this.Column3,
            this.Column5,
            this.pr_en_na,
            this.dwm,
            this.Column13,
            this.Column7,
            this.Column8,
            this.Column6,
            this.Column9,
            this.Column14,
            this.Column10});
            this.ProductGrid.Location = new System.Drawing.Point(12, 188);
            this.ProductGrid.MultiSelect = false;
            this.ProductGrid.Name = "ProductGrid";
            this.ProductGrid.ReadOnly = true;
            this.ProductGrid.RowTemplate.Height = 23;
            this.ProductGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.ProductGrid.Size = new System.Drawing.Size(892, 340);
            this.ProductGrid.TabIndex = 14;
            // 
            // Column1
            // 
            this.Column1.DataPropertyName = "Prd_ID";
            this.Column1.Frozen = true;
            this.Column1.HeaderText = "自增ID";
            this.Column1.Name = "Column1";
            this.Column1.ReadOnly = true;
            // 
            // Column4
            // 
            this.Column4.DataPropertyName = "Prd_ItemNo";
            this.Column4.Frozen = true;
            this.Column4.HeaderText = "公司编号";
            this.Column4.Name = "Column4";
            this.Column4.ReadOnly = true;
            // 
            // Column11
            // 
            this.Column11.DataPropertyName = "ProviderId";
            this.Column11.HeaderText = "厂商编号";
            this.Column11.Name = "Column11";
            this.Column11.ReadOnly = true;
            // 
            // Column2
            // 
            this.Column2.DataPropertyName = "TreeId";
            this.Column2.HeaderText = "种类编号";
            this.Column2.Name = "Column2";
            this.Column2.ReadOnly = true;
            // 
            // Column3
            // 
            this.Column3.DataPropertyName = "zlzwm";
            this.Column3.HeaderText = "分类名称";
            this.Column3.Name = "Column3";
            this.Column3.ReadOnly = true;
            this.Column3.Visible = false;
            // 
            // Column5
            // 
            this.Column5.DataPropertyName = "Prd_CName";
            this.Column5.HeaderText = "产品中文名";
            this.Column5.Name = "Column5";
            this.Column5.ReadOnly = true;
            // 
            // pr_en_na
            // 
            this.pr_en_na.DataPropertyName = "Prd_EName";
            this.pr_en_na.HeaderText = "英文产品名";
            this.pr_en_na.Name = "pr_en_na";
            this.pr_en_na.ReadOnly = true;
            // 
            // dwm
            // 
            this.dwm.DataPropertyName = "Prd_CUnit";
            this.dwm.HeaderText = "单位";
            this.dwm.Name = "dwm";
            this.dwm.ReadOnly = true;
            // 
            // Column13
            // 
            this.Column13.DataPropertyName = "Prd_ItemNo3";
            this.Column13.HeaderText = "出厂货号";
            this.Column13.Name = "Column13";
            this.Column13.ReadOnly = true;
            // 
            // Column7
            // 
            this.Column7.DataPropertyName = "PackingType";
            this.Column7.HeaderText = "中文包装";
            this.Column7.Name = "Column7";
            this.Column7.ReadOnly = true;
            // 
            // Column8
            // 
            this.Column8.DataPropertyName = "PackingTypeE";
            this.Column8.HeaderText = "英文包装";
            this.Column8.Name = "Column8";
            this.Column8.ReadOnly = true;
            // 
            // Column6
            // 
            this.Column6.DataPropertyName = "Price1";
            this.Column6.HeaderText = "出厂价";
            this.Column6.Name = "Column6";
            this.Column6.ReadOnly = true;
            // 
            // Column9
            // 
            this.Column9.DataPropertyName = "InDate";
            this.Column9.HeaderText = "登记日期";
            this.Column9.Name = "Column9";
            this.Column9.ReadOnly = true;
            // 
            // Column14
            // 
            this.Column14.DataPropertyName = "SHDate";
            this.Column14.HeaderText = "修改日期";
            this.Column14.Name = "Column14";
            this.Column14.ReadOnly = true;
            // 
            // Column10
            // 
            this.Column10.DataPropertyName = "PictureName";
            this.Column10.HeaderText = "图片路径";
            this.Column10.Name = "Column10";
            this.Column10.ReadOnly = true;
            // 
            // button2
            // 
            this.button2.Location = new System.Drawing.Point(113, 134);
            this.button2.Name = "button2";
            this.button2.Size = new System.Drawing.Size(91, 23);
            this.button2.TabIndex = 15;
            this.button2.Text = "只输出图片";
            this.toolTip1.SetToolTip(this.button2, "只输出图片到指定目录");
            this.button2.UseVisualStyleBackColor = true;
            this.button2.Click += new System.EventHandler(this.button2_Click);
            // 
            // chkProNumber
            // 
            this.chkProNumber.AutoSize = true;
            this.chkProNumber.Location = new System.Drawing.Point(749, 11);
            this.chkProNumber.Name = "chkProNumber";
            this.chkProNumber.Size = new System.Drawing.Size(84, 16);
            this.chkProNumber.TabIndex = 16;
            this.chkProNumber.Text = "按产品编号";
            this.chkProNumber.UseVisualStyleBackColor = true;
            this.chkProNumber.CheckedChanged += new System.EventHandler(this.chkProNumber_CheckedChanged);
            // 
            // txtProductNumber
            // 
            this.txtProductNumber.Location = new System.Drawing.Point(6, 15);
            this.txtProductNumber.Name = "txtProductNumber";
            this.txtProductNumber.Size = new System.Drawing.Size(100, 21);
            this.txtProductNumber.TabIndex = 12;
            // 
            // productCount
            // 
            this.productCount.AutoSize = true;
            this.productCount.Location = new System.Drawing.Point(421, 110);
            this.productCount.Name = "productCount";
            this.productCount.Size = new System.Drawing.Size(71, 12);
            this.productCount.TabIndex = 5;
            this.productCount.Text = "选择产品数:";
            // 
            // SetBtn
            // 
            this.SetBtn.Location = new System.Drawing.Point(331, 7);
            this.SetBtn.Name = "SetBtn";
            this.SetBtn.Size = new System.Drawing.Size(46, 23);
            this.SetBtn.TabIndex = 17;
            this.SetBtn.Text = "设置";
            this.SetBtn.UseVisualStyleBackColor = true;
            this.SetBtn.Visible = false;
            this.SetBtn.Click += new System.EventHandler(this.SetBtn_Click);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(20, 110);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(77, 12);
            this.label5.TabIndex = 5;
            this.label5.Text = "图片保存目录";
            // 
            // txtFold
            // 
            this.txtFold.Location = new System.Drawing.Point(106, 107);
            this.txtFold.Name = "txtFold";
            this.txtFold.ReadOnly = true;
            this.txtFold.Size = new System.Drawing.Size(227, 21);
            this.txtFold.TabIndex = 19;
            // 
            // foldBtn
            // 
            this.foldBtn.Location = new System.Drawing.Point(339, 105);
            this.foldBtn.Name = "foldBtn";
            this.foldBtn.Size = new System.Drawing.Size(60, 23);
            this.foldBtn.TabIndex = 18;
            this.foldBtn.Text = "浏览...";
            this.foldBtn.UseVisualStyleBackColor = true;
            this.foldBtn.Click += new System.EventHandler(this.foldBtn_Click);
            // 
            // progressBarText
            // 
            this.progressBarText.AutoSize = true;
            this.progressBarText.Location = new System.Drawing.Point(681, 139);
            this.progressBarText.Name = "progressBarText";
            this.progressBarText.Size = new System.Drawing.Size(23, 12);
            this.progressBarText.TabIndex = 28;
            this.progressBarText.Text = "0/0";
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(654, 139);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(29, 12);
            this.label8.TabIndex = 27;
            this.label8.Text = "进度";
            // 
            // progressBar1
            // 
            this.progressBar1.Location = new System.Drawing.Point(307, 134);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new System.Drawing.Size(341, 23);
            this.progressBar1.TabIndex = 26;
            // 
            // lblStatus
            // 
            this.lblStatus.AutoSize = true;
            this.lblStatus.Location = new System.Drawing.Point(732, 139);
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Size = new System.Drawing.Size(71, 12);
            this.lblStatus.TabIndex = 29;
            this.lblStatus.Text = "(空闲中...)";
            // 
            // button3
            // 
            this.button3.Location = new System.Drawing.Point(557, 105);
            this.button3.Name = "button3";
            this.button3.Size = new System.Drawing.Size(91, 23);
            this.button3.TabIndex = 30;
            this.button3.Text = "列出所有产品";
            this.button3.UseVisualStyleBackColor = true;
            this.button3.Visible = false;
            this.button3.Click += new System.EventHandler(this.button3_Click);
            // 
            // toWebSiteBtn
            // 
            this.toWebSiteBtn.Location = new System.Drawing.Point(210, 134);
            this.toWebSiteBtn.Name = "toWebSiteBtn";
            this.toWebSiteBtn.Size = new System.Drawing.Size(91, 23);
            this.toWebSiteBtn.TabIndex = 31;
            this.toWebSiteBtn.Text = "导数据到网站";
            this.toolTip1.SetToolTip(this.toWebSiteBtn, "导数据到网站并输出图片");
            this.toWebSiteBtn.UseVisualStyleBackColor = true;
            this.toWebSiteBtn.Click += new System.EventHandler(this.toWebSiteBtn_Click);
            // 
            // getNORecordBtn
            // 
            this.getNORecordBtn.Location = new System.Drawing.Point(660, 105);
            this.getNORecordBtn.Name = "getNORecordBtn";
            this.getNORecordBtn.Size = new System.Drawing.Size(147, 23);
            this.getNORecordBtn.TabIndex = 32;
            this.getNORecordBtn.Text = "筛选出数据库无记录图片";
            this.getNORecordBtn.UseVisualStyleBackColor = true;
            this.getNORecordBtn.Visible = false;
            this.getNORecordBtn.Click += new System.EventHandler(this.getNORecordBtn_Click);
            // 
            // toolTip1
            // 
            this.toolTip1.AutoPopDelay = 10000;
            this.toolTip1.InitialDelay = 500;
            this.toolTip1.ReshowDelay = 100;
            this.toolTip1.ShowAlways = true;
            this.toolTip1.UseAnimation = false;
            this.toolTip1.UseFading = false;
            // 
            // checkForce
            // 
            this.checkForce.AutoSize = true;
            this.checkForce.Location = new System.Drawing.Point(22, 163);
            this.checkForce.Name = "checkForce";
            this.checkForce.Size = new System.Drawing.Size(522, 16);
            this.checkForce.TabIndex = 33;
            this.checkForce.Text = "强制导数据到网站(不推荐,如选此选项,则有可能有一部份样品数据导到网站上时,丢失其分类)";
            this.checkForce.UseVisualStyleBackColor = true;
            // 
            // sortCheckBtn
            // 
            this.sortCheckBtn.Location = new System.Drawing.Point(557, 159);
            this.sortCheckBtn.Name = "sortCheckBtn";
            this.sortCheckBtn.Size = new System.Drawing.Size(147, 23);
            this.sortCheckBtn.TabIndex = 34;
            this.sortCheckBtn.Text = "检查样品分类的完整性";
            this.sortCheckBtn.UseVisualStyleBackColor = true;
            this.sortCheckBtn.Click += new System.EventHandler(this.sortCheckBtn_Click);
            // 
            // checkDataOnly
            // 
            this.checkDataOnly.AutoSize = true;
            this.checkDataOnly.Location = new System.Drawing.Point(711, 162);
            this.checkDataOnly.Name = "checkDataOnly";
            this.checkDataOnly.Size = new System.Drawing.Size(72, 16);
            this.checkDataOnly.TabIndex = 35;
            this.checkDataOnly.Text = "只导数据";
            this.checkDataOnly.UseVisualStyleBackColor = true;
            // 
            // checkBoxExjectNumber
            // 
            this.checkBoxExjectNumber.AutoSize = true;
            this.checkBoxExjectNumber.Location = new System.Drawing.Point(6, 41);
            this.checkBoxExjectNumber.Name = "checkBoxExjectNumber";
            this.checkBoxExjectNumber.Size = new System.Drawing.Size(72, 16);
            this.checkBoxExjectNumber.TabIndex = 36;
            this.checkBoxExjectNumber.Text = "精确搜索";
            this.checkBoxExjectNumber.UseVisualStyleBackColor = true;
            // 
            // chkExcel
            // 
            this.chkExcel.AutoSize = true;
            this.chkExcel.Location = new System.Drawing.Point(62, 22);
            this.chkExcel.Name = "chkExcel";
            this.chkExcel.Size = new System.Drawing.Size(114, 16);
            this.chkExcel.TabIndex = 37;
            this.chkExcel.Text = "按Excel指定编号";
            this.chkExcel.UseVisualStyleBackColor = true;
            this.chkExcel.Visible = false;
            this.chkExcel.CheckedChanged += new System.EventHandler(this.chkExcel_CheckedChanged);
            // 
            // txtExcel
            // 
            this.txtExcel.BackColor = System.Drawing.SystemColors.Window;
            this.txtExcel.Location = new System.Drawing.Point(173, 20);
            this.txtExcel.Name = "txtExcel";
            this.txtExcel.ReadOnly = true;
            this.txtExcel.Size = new System.Drawing.Size(192, 21);
            this.txtExcel.TabIndex = 38;
            this.txtExcel.Visible = false;
            // 
            // excelBtn
            // 
            this.excelBtn.Enabled = false;
            this.excelBtn.Location = new System.Drawing.Point(965, 100);
            this.excelBtn.Name = "excelBtn";
            this.excelBtn.Size = new System.Drawing.Size(75, 23);
            this.excelBtn.TabIndex = 39;
            this.excelBtn.Text = "选择Excel";
            this.excelBtn.UseVisualStyleBackColor = true;
            this.excelBtn.Visible = false;
            this.excelBtn.Click += new System.EventHandler(this.excelBtn_Click);
            // 
            // openFileDialog1
            // 
            this.openFileDialog1.FileName = "openFileDialog1";
            this.openFileDialog1.Filter = "标准 Excel 文件|*.xls";
            // 
            // grdProductList
            // 
            this.grdProductList.AllowUserToAddRows = false;
            this.grdProductList.AllowUserToDeleteRows = false;
            this.grdProductList.AllowUserToOrderColumns = true;
            this.grdProductList.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.grdProductList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.grdProductList.Location = new System.Drawing.Point(805, 385);
            this.grdProductList.Name = "grdProductList";
            this.grdProductList.RowTemplate.Height = 23;
            this.grdProductList.Size = new System.Drawing.Size(891, 143);
            this.grdProductList.TabIndex = 40;
            this.grdProductList.Visible = false;
            // 
            // numberSearchGroup
            // 
            this.numberSearchGroup.Controls.Add(this.txtProductNumber);
            this.numberSearchGroup.Controls.Add(this.checkBoxExjectNumber);
            this.numberSearchGroup.Enabled = false;
            this.numberSearchGroup.Location = new System.Drawing.Point(750, 32);
            this.numberSearchGroup.Name = "numberSearchGroup";
            this.numberSearchGroup.Size = new System.Drawing.Size(115, 63);
            this.numberSearchGroup.TabIndex = 41;
            this.numberSearchGroup.TabStop = false;
            this.numberSearchGroup.Text = "产品编号";
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.txtExcel);
            this.groupBox1.Controls.Add(this.chkExcel);
            this.groupBox1.Location = new System.Drawing.Point(884, 37);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(380, 58);
            this.groupBox1.TabIndex = 42;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "groupBox1";
            this.groupBox1.Visible = false;
            // 
            // WebSiteFrm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.ClientSize = new System.Drawing.Size(916, 540);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.numberSearchGroup);
            this.Controls.Add(this.grdProductList);
            this.Controls.Add(this.excelBtn);
            this.Controls.Add(this.checkDataOnly);
            this.Controls.Add(this.sortCheckBtn);
            this.Controls.Add(this.checkForce);
            this.Controls.Add(this.getNORecordBtn);
            this.Controls.Add(this.toWebSiteBtn);
            this.Controls.Add(this.button3);
            this.Controls.Add(this.lblStatus);
            this.Controls.Add(this.progressBarText);
            this.Controls.Add(this.label8);
            this.Controls.Add(this.progressBar1);
            this.Controls.Add(this.txtFold);
            this.Controls.Add(this.foldBtn);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.SetBtn);
            this.Controls.Add(this.productCount);
            this.Controls.Add(this.chkProNumber);
            this.Controls.Add(this.button2);
            this.Controls.Add(this.ProductGrid);
            this.Controls.Add(this.chkSort);
            this.Controls.Add(this.SortGroup);
            this.Controls.Add(this.button1);
            this.Controls.Add(this.chkTime);
            this.Controls.Add(this.TimeGroup);
            this.Name = "WebSiteFrm";
            this.Text = "导数据到网站";
            this.Load += new System.EventHandler(this.WebSiteFrm_Load);
            this.TimeGroup.ResumeLayout(false);
            this.TimeGroup.PerformLayout();
            this.SortGroup.ResumeLayout(false);
            this.SortGroup.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ProductGrid)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdProductList)).EndInit();
            this.numberSearchGroup.ResumeLayout(false);
            this.numberSearchGroup.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.DateTimePicker TimeStart;
        private System.Windows.Forms.DateTimePicker TimeEnd;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.ComboBox SortComboBox1;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.GroupBox TimeGroup;
        private System.Windows.Forms.CheckBox chkTime;
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.TextBox SortNumber;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.GroupBox SortGroup;
        private System.Windows.Forms.CheckBox chkSort;
        private System.Windows.Forms.DataGridView ProductGrid;
        private System.Windows.Forms.Button button2;
        private System.Windows.Forms.CheckBox chkProNumber;
        private System.Windows.Forms.TextBox txtProductNumber;
        private System.Windows.Forms.Label productCount;
        private System.Windows.Forms.Button SetBtn;
        private System.Windows.Forms.FolderBrowserDialog folderBrowserDialog1;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.TextBox txtFold;
        private System.Windows.Forms.Button foldBtn;
        private System.Windows.Forms.Label progressBarText;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.ProgressBar progressBar1;
        private System.Windows.Forms.Label lblStatus;
        private System.Windows.Forms.Button button3;
        private System.Windows.Forms.Button toWebSiteBtn;
        private System.Windows.Forms.Button getNORecordBtn;
        private System.Windows.Forms.ToolTip toolTip1;
        private System.Windows.Forms.CheckBox checkForce;
        private System.Windows.Forms.Button sortCheckBtn;
        private System.Windows.Forms.CheckBox checkDataOnly;
        private System.Windows.Forms.CheckBox checkBoxExjectNumber;
        private System.Windows.Forms.CheckBox chkExcel;
        private System.Windows.Forms.TextBox txtExcel;
        private System.Windows.Forms.Button excelBtn;
        private System.Windows.Forms.OpenFileDialog openFileDialog1;
        private System.Windows.Forms.DataGridView grdProductList;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column1;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column4;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column11;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column2;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column3;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column5;
        private System.Windows.Forms.DataGridViewTextBoxColumn pr_en_na;
        private System.Windows.Forms.DataGridViewTextBoxColumn dwm;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column13;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column7;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column8;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column6;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column9;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column14;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column10;
        private System.Windows.Forms.GroupBox numberSearchGroup;
        private System.Windows.Forms.GroupBox groupBox1;
    }
}
