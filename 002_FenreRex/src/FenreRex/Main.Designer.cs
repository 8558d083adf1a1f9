namespace FenreRex
{
    partial class Main
    {
        /// <summary>
        ///  Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        ///  Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        
        #region Windows Form Designer generated code

        /// <summary>
        ///  Required method for Designer support - do not modify
        ///  the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Main));
            this.statusStrip1 = new System.Windows.Forms.StatusStrip();
            this.tssUser = new System.Windows.Forms.ToolStripStatusLabel();
            this.tssUserName = new System.Windows.Forms.ToolStripStatusLabel();
            this.sp1 = new System.Windows.Forms.ToolStripStatusLabel();
            this.toolStripStatusLabel1 = new System.Windows.Forms.ToolStripStatusLabel();
            this.tssDate = new System.Windows.Forms.ToolStripStatusLabel();
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.tsmFile = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmNavigate = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmInitialization = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmChangeSelfPwd = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmExit = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmBaseinfo = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmCompanyInfo = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmOperator = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmCustomer = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmFInfo = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmProductSet = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmProduct = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmAddProduct = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmType = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmTreeType = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmFileCaption = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmSetLanguage = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmModel = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmDir = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmPrice = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmPriceIN = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmPriceSeach = new System.Windows.Forms.ToolStripMenuItem();
            this.公式设置ToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmYield = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmYieldIN = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmYieldSeach = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmHelp = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmSubHelp = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmSupport = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmAbout = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmSysSet = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmExpression = new System.Windows.Forms.ToolStripMenuItem();
            this.导到网站设置ToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.notifyIcon1 = new System.Windows.Forms.NotifyIcon(this.components);
            this.statusStrip1.SuspendLayout();
            this.menuStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // statusStrip1
            // 
            this.statusStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tssUser,
            this.tssUserName,
            this.sp1,
            this.toolStripStatusLabel1,
            this.tssDate});
            this.statusStrip1.Location = new System.Drawing.Point(0, 499);
            this.statusStrip1.Name = "statusStrip1";
            this.statusStrip1.Size = new System.Drawing.Size(891, 22);
            this.statusStrip1.TabIndex = 1;
            this.statusStrip1.Text = "statusStrip1";
            // 
            // tssUser
            // 
            this.tssUser.Name = "tssUser";
            this.tssUser.Size = new System.Drawing.Size(47, 17);
            this.tssUser.Text = "操作员:";
            // 
            // tssUserName
            // 
            this.tssUserName.Name = "tssUserName";
            this.tssUserName.Size = new System.Drawing.Size(53, 17);
            this.tssUserName.Text = "EllaNor";
            // 
            // sp1
            // 
            this.sp1.Name = "sp1";
            this.sp1.Size = new System.Drawing.Size(11, 17);
            this.sp1.Text = "|";
            // 
            // toolStripStatusLabel1
            // 
            this.toolStripStatusLabel1.Name = "toolStripStatusLabel1";
            this.toolStripStatusLabel1.Size = new System.Drawing.Size(35, 17);
            this.toolStripStatusLabel1.Text = "日期:";
            // 
            // tssDate
            // 
            this.tssDate.Name = "tssDate";
            this.tssDate.Size = new System.Drawing.Size(53, 17);
            this.tssDate.Text = "datetime";
            // 
            // menuStrip1
            // 
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmFile,
            this.tsmBaseinfo,
            this.tsmProductSet,
            this.tsmPrice,
            this.tsmYield,
            this.tsmHelp,
            this.tsmSysSet});
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(891, 24);
            this.menuStrip1.TabIndex = 2;
            this.menuStrip1.Text = "menuStrip1";
            // 
            // tsmFile
            // 
            this.tsmFile.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmNavigate,
            this.tsmInitialization,
            this.tsmChangeSelfPwd,
            this.tsmExit});
            this.tsmFile.Name = "tsmFile";
            this.tsmFile.Size = new System.Drawing.Size(41, 20);
            this.tsmFile.Text = "文件";
            // 
            // tsmNavigate
            // 
            this.tsmNavigate.Name = "tsmNavigate";
            this.tsmNavigate.Size = new System.Drawing.Size(152, 22);
            this.tsmNavigate.Text = "导航";
            this.tsmNavigate.Visible = false;
            this.tsmNavigate.Click += new System.EventHandler(this.tsmNavigate_Click);
            // 
            // tsmInitialization
            // 
            this.tsmInitialization.Name = "tsmInitialization";
            this.tsmInitialization.Size = new System.Drawing.Size(152, 22);
            this.tsmInitialization.Text = "初始化数据";
            this.tsmInitialization.Visible = false;
            // 
            // tsmChangeSelfPwd
            // 
            this.tsmChangeSelfPwd.Name = "tsmChangeSelfPwd";
            this.tsmChangeSelfPwd.Size = new System.Drawing.Size(152, 22);
            this.tsmChangeSelfPwd.Text = "修改本人密码";
            this.tsmChangeSelfPwd.Click += new System.EventHandler(this.tsmChangeSelfPwd_Click);
            // 
            // tsmExit
            // 
            this.tsmExit.Name = "tsmExit";
            this.tsmExit.Size = new System.Drawing.Size(152, 22);
            this.tsmExit.Text = "退出";
            this.tsmExit.Click += new System.EventHandler(this.tsmExit_Click);
            // 
            // tsmBaseinfo
            // 
            this.tsmBaseinfo.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmCompanyInfo,
            this.tsmOperator,
            this.tsmCustomer,
            this.tsmFInfo});
            this.tsmBaseinfo.Name = "tsmBaseinfo";
            this.tsmBaseinfo.Size = new System.Drawing.Size(65, 20);
            this.tsmBaseinfo.Text = "基础资料";
            // 
            // tsmCompanyInfo
            // 
            this.tsmCompanyInfo.Name = "tsmCompanyInfo";
            this.tsmCompanyInfo.Size = new System.Drawing.Size(130, 22);
            this.tsmCompanyInfo.Text = "企业信息";
            this.tsmCompanyInfo.Click += new System.EventHandler(this.tsmCompanyInfo_Click);
            // 
            // tsmOperator
            // 
            this.tsmOperator.Name = "tsmOperator";
            this.tsmOperator.Size = new System.Drawing.Size(130, 22);
            this.tsmOperator.Text = "操作员管理";
            this.tsmOperator.Click += new System.EventHandler(this.tsmOperator_Click);
            // 
            // tsmCustomer
            // 
            this.tsmCustomer.Name = "tsmCustomer";
            this.tsmCustomer.Size = new System.Drawing.Size(130, 22);
            this.tsmCustomer.Text = "客户管理";
            this.tsmCustomer.Click += new System.EventHandler(this.tsmCustomer_Click);
            // 
            // tsmFInfo
            // 
            this.tsmFInfo.Name = "tsmFInfo";
            this.tsmFInfo.Size = new System.Drawing.Size(130, 22);
            this.tsmFInfo.Text = "供应商管理";
            this.tsmFInfo.Click += new System.EventHandler(this.tsmFInfo_Click);
            // 
            // tsmProductSet
            // 
            this.tsmProductSet.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmProduct,
            this.tsmAddProduct,
            this.tsmType,
            this.tsmTreeType,
            this.tsmFileCaption,
            this.tsmSetLanguage,
            this.tsmModel,
            this.tsmDir});
            this.tsmProductSet.Name = "tsmProductSet";
            this.tsmProductSet.Size = new System.Drawing.Size(65, 20);
            this.tsmProductSet.Text = "样品管理";
            // 
            // tsmProduct
            // 
            this.tsmProduct.Name = "tsmProduct";
            this.tsmProduct.Size = new System.Drawing.Size(142, 22);
            this.tsmProduct.Text = "产品信息";
            this.tsmProduct.Click += new System.EventHandler(this.tsmProduct_Click);
            // 
            // tsmAddProduct
            // 
            this.tsmAddProduct.Name = "tsmAddProduct";
            this.tsmAddProduct.Size = new System.Drawing.Size(142, 22);
            this.tsmAddProduct.Text = "添加产品";
            this.tsmAddProduct.Click += new System.EventHandler(this.tsmAddProduct_Click);
            // 
            // tsmType
            // 
            this.tsmType.Name = "tsmType";
            this.tsmType.Size = new System.Drawing.Size(142, 22);
            this.tsmType.Text = "分类名称设置";
            this.tsmType.Click += new System.EventHandler(this.tsmType_Click);
            // 
            // tsmTreeType
            // 
            this.tsmTreeType.Name = "tsmTreeType";
            this.tsmTreeType.Size = new System.Drawing.Size(142, 22);
            this.tsmTreeType.Text = "分类排序设置";
            this.tsmTreeType.Click += new System.EventHandler(this.tsmTreeType_Click);
            // 
            // tsmFileCaption
            // 
            this.tsmFileCaption.Name = "tsmFileCaption";
            this.tsmFileCaption.Size = new System.Drawing.Size(142, 22);
            this.tsmFileCaption.Text = "字段标题设置";
            this.tsmFileCaption.Click += new System.EventHandler(this.tsmFileCaption_Click);
            // 
            // tsmSetLanguage
            // 
            this.tsmSetLanguage.Name = "tsmSetLanguage";
            this.tsmSetLanguage.Size = new System.Drawing.Size(142, 22);
            this.tsmSetLanguage.Text = "树状设置";
            this.tsmSetLanguage.Click += new System.EventHandler(this.tsmSetLanguage_Click);
            // 
            // tsmModel
            // 
            this.tsmModel.Name = "tsmModel";
            this.tsmModel.Size = new System.Drawing.Size(142, 22);
            this.tsmModel.Text = "产品显示模式";
            this.tsmModel.Click += new System.EventHandler(this.tsmModel_Click);
            // 
            // tsmDir
            // 
            this.tsmDir.Name = "tsmDir";
            this.tsmDir.Size = new System.Drawing.Size(142, 22);
            this.tsmDir.Text = "产品图片路径";
            this.tsmDir.Click += new System.EventHandler(this.tsmDir_Click);
            // 
            // tsmPrice
            // 
            this.tsmPrice.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmPriceIN,
            this.tsmPriceSeach,
            this.公式设置ToolStripMenuItem});
            this.tsmPrice.Name = "tsmPrice";
            this.tsmPrice.Size = new System.Drawing.Size(65, 20);
            this.tsmPrice.Text = "报价管理";
            this.tsmPrice.Visible = false;
            // 
            // tsmPriceIN
            // 
            this.tsmPriceIN.Name = "tsmPriceIN";
            this.tsmPriceIN.Size = new System.Drawing.Size(154, 22);
            this.tsmPriceIN.Text = "报价录入";
            this.tsmPriceIN.Click += new System.EventHandler(this.tsmPriceIN_Click);
            // 
            // tsmPriceSeach
            // 
            this.tsmPriceSeach.Name = "tsmPriceSeach";
            this.tsmPriceSeach.Size = new System.Drawing.Size(154, 22);
            this.tsmPriceSeach.Text = "报价表记录查询";
            this.tsmPriceSeach.Click += new System.EventHandler(this.tsmPriceSeach_Click);
            // 
            // 公式设置ToolStripMenuItem
            // 
            this.公式设置ToolStripMenuItem.Name = "公式设置ToolStripMenuItem";
            this.公式设置ToolStripMenuItem.Size = new System.Drawing.Size(154, 22);
            this.公式设置ToolStripMenuItem.Text = "公式设置";
            this.公式设置ToolStripMenuItem.Click += new System.EventHandler(this.tsmExpression_Click);
            // 
            // tsmYield
            // 
            this.tsmYield.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmYieldIN,
            this.tsmYieldSeach});
            this.tsmYield.Enabled = false;
            this.tsmYield.Name = "tsmYield";
            this.tsmYield.Size = new System.Drawing.Size(65, 20);
            this.tsmYield.Text = "布产管理";
            this.tsmYield.Visible = false;
            // 
            // tsmYieldIN
            // 
            this.tsmYieldIN.Name = "tsmYieldIN";
            this.tsmYieldIN.Size = new System.Drawing.Size(142, 22);
            this.tsmYieldIN.Text = "布产录入";
            // 
            // tsmYieldSeach
            // 
            this.tsmYieldSeach.Name = "tsmYieldSeach";
            this.tsmYieldSeach.Size = new System.Drawing.Size(142, 22);
            this.tsmYieldSeach.Text = "布产记录查询";
            // 
            // tsmHelp
            // 
            this.tsmHelp.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmSubHelp,
            this.tsmSupport,
            this.tsmAbout});
            this.tsmHelp.Name = "tsmHelp";
            this.tsmHelp.Size = new System.Drawing.Size(41, 20);
            this.tsmHelp.Text = "帮助";
            // 
            // tsmSubHelp
            // 
            this.tsmSubHelp.Name = "tsmSubHelp";
            this.tsmSubHelp.Size = new System.Drawing.Size(118, 22);
            this.tsmSubHelp.Text = "帮助";
            this.tsmSubHelp.Click += new System.EventHandler(this.tsmSubHelp_Click);
            // 
            // tsmSupport
            // 
            this.tsmSupport.Name = "tsmSupport";
            this.tsmSupport.Size = new System.Drawing.Size(118, 22);
            this.tsmSupport.Text = "技术支持";
            this.tsmSupport.Click += new System.EventHandler(this.tsmSupport_Click);
            // 
            // tsmAbout
            // 
            this.tsmAbout.Name = "tsmAbout";
            this.tsmAbout.Size = new System.Drawing.Size(118, 22);
            this.tsmAbout.Text = "关于软件";
            this.tsmAbout.Click += new System.EventHandler(this.tsmAbout_Click);
            // 
            // tsmSysSet
            // 
            this.tsmSysSet.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmExpression,
            this.导到网站设置ToolStripMenuItem});
            this.tsmSysSet.Name = "tsmSysSet";
            this.tsmSysSet.Size = new System.Drawing.Size(65, 20);
            this.tsmSysSet.Text = "系统设置";
            this.tsmSysSet.Click += new System.EventHandler(this.tsmSysSet_Click);
            // 
            // tsmExpression
            // 
            this.tsmExpression.Name = "tsmExpression";
            this.tsmExpression.Size = new System.Drawing.Size(142, 22);
            this.tsmExpression.Text = "公式设置";
            this.tsmExpression.Click += new System.EventHandler(this.tsmExpression_Click);
            // 
            // 导到网站设置ToolStripMenuItem
            // 
            this.导到网站设置ToolStripMenuItem.Name = "导到网站设置ToolStripMenuItem";
            this.导到网站设置ToolStripMenuItem.Size = new System.Drawing.Size(142, 22);
            this.导到网站设置ToolStripMenuItem.Text = "导到网站设置";
            this.导到网站设置ToolStripMenuItem.Click += new System.EventHandler(this.导到网站设置ToolStripMenuItem_Click);
            // 
            // notifyIcon1
            // 
            this.notifyIcon1.Text = "notifyIcon1";
            this.notifyIcon1.Visible = true;
            // 
            // Main
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.ClientSize = new System.Drawing.Size(891, 521);
            this.Controls.Add(this.statusStrip1);
            this.Controls.Add(this.menuStrip1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.IsMdiContainer = true;
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "Main";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Main";
            this.TransparencyKey = System.Drawing.Color.Transparent;
            this.Load += new System.EventHandler(this.Main_Load);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.Main_FormClosed);
            this.Resize += new System.EventHandler(this.Main_Resize);
            this.statusStrip1.ResumeLayout(false);
            this.statusStrip1.PerformLayout();
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.StatusStrip statusStrip1;
        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem tsmFile;
        private System.Windows.Forms.ToolStripMenuItem tsmExit;
        private System.Windows.Forms.ToolStripMenuItem tsmProductSet;
        private System.Windows.Forms.ToolStripMenuItem tsmType;
        private System.Windows.Forms.ToolStripMenuItem tsmTreeType;
        private System.Windows.Forms.ToolStripStatusLabel tssUser;
        private System.Windows.Forms.ToolStripStatusLabel tssUserName;
        private System.Windows.Forms.ToolStripStatusLabel sp1;
        private System.Windows.Forms.ToolStripStatusLabel tssDate;
        private System.Windows.Forms.ToolStripStatusLabel toolStripStatusLabel1;
        private System.Windows.Forms.ToolStripMenuItem tsmNavigate;
        private System.Windows.Forms.ToolStripMenuItem tsmFileCaption;
        private System.Windows.Forms.ToolStripMenuItem tsmSetLanguage;
        private System.Windows.Forms.ToolStripMenuItem tsmModel;
        private System.Windows.Forms.ToolStripMenuItem tsmProduct;
        private System.Windows.Forms.ToolStripMenuItem tsmAddProduct;
        private System.Windows.Forms.ToolStripMenuItem tsmPrice;
        private System.Windows.Forms.ToolStripMenuItem tsmPriceIN;
        private System.Windows.Forms.ToolStripMenuItem tsmPriceSeach;
        private System.Windows.Forms.ToolStripMenuItem tsmYield;
        private System.Windows.Forms.ToolStripMenuItem tsmYieldIN;
        private System.Windows.Forms.ToolStripMenuItem tsmYieldSeach;
        private System.Windows.Forms.ToolStripMenuItem tsmHelp;
        private System.Windows.Forms.ToolStripMenuItem tsmAbout;
        private System.Windows.Forms.ToolStripMenuItem tsmSubHelp;
        private System.Windows.Forms.ToolStripMenuItem tsmDir;
        private System.Windows.Forms.ToolStripMenuItem tsmBaseinfo;
        private System.Windows.Forms.ToolStripMenuItem tsmCompanyInfo;
        private System.Windows.Forms.ToolStripMenuItem tsmOperator;
        private System.Windows.Forms.ToolStripMenuItem tsmCustomer;
        private System.Windows.Forms.ToolStripMenuItem tsmSupport;
        private System.Windows.Forms.ToolStripMenuItem tsmFInfo;
        private System.Windows.Forms.ToolStripMenuItem tsmInitialization;
        private System.Windows.Forms.ToolStripMenuItem tsmChangeSelfPwd;
        private System.Windows.Forms.ToolStripMenuItem tsmSysSet;
        private System.Windows.Forms.ToolStripMenuItem tsmExpression;
        private System.Windows.Forms.ToolStripMenuItem 公式设置ToolStripMenuItem;
        internal System.Windows.Forms.NotifyIcon notifyIcon1;
        private System.Windows.Forms.ToolStripMenuItem 导到网站设置ToolStripMenuItem;
    }
}
