/*
 * Runs the application's MDI shell, opening each feature window from the menu handlers as a child
 * of this form. Most handlers first call IsExist with a form name. If a child with that name is
 * already open, they only bring it forward; otherwise they create the form, set MdiParent and show
 * it. On load, tree and picture settings are read from XML files into SetInfo, the title comes
 * from the database, menu items are enabled by the current operator's rights, and the product view
 * opens as the start page. A few dialogs open modally instead of as MDI children.
 */
using FenreRex.Config;
using System;
using System.Drawing;
using System.Windows.Forms;
using FenreRex;
using FenreRex.DAL;

namespace FenreRex
{
	public partial class Main : Form
	{
		/// <summary>
		/// The MdiClient exists only because InitializeComponent sets IsMdiContainer, so the colour
		/// loop must run after that call; only the first MdiClient found is recoloured.
		/// </summary>
		public Main()
		{
			InitializeComponent();
			foreach (Control control in Controls) {
				if (control.GetType() == typeof(MdiClient)) {
					control.BackColor = Color.SteelBlue; // 设置MDI窗口的背景系
					break;
				}
			}
		}

		/// <summary>
		/// 判断窗体是否已经显示
		/// </summary>
		/// <param name="ChildFormName">模块名称</param>
		/// <returns></returns>
		private bool IsExist(string ChildFormName)
		{
			// The match on Form.Name ignores case, and the first match is raised and ends the
			// search; with no MDI children open it returns false.
			Form f;
			foreach (Form f1 in this.MdiChildren) //将已经打开的子窗体列表中的每个子窗体与待打开的子窗体进行比较
			{
				f = f1;
			if (string.Compare(f.Name, ChildFormName, true) == 0)        //如果已经打开
				{
					f.BringToFront();    //将已打开的窗体激活为当前窗体
					return true;          //退出当前方法
				}
			}
			return false;
		}

		private void tsmProduct_Click(object sender, EventArgs e)
		{	
			if(IsExist("ViewProduct"))return;
			FenreRex.ViewProduct ViewProductfrm=new FenreRex.ViewProduct();
			ViewProductfrm.MdiParent=this;
			ViewProductfrm.Show();
			// These are set after Show, so they change the child that is already on screen.
			ViewProductfrm.WindowState=FormWindowState.Normal;
			ViewProductfrm.FormBorderStyle=FormBorderStyle.Fixed3D;
		}

		private void tsmAddProduct_Click(object sender, EventArgs e)
		{
			if(IsExist("Addproduct"))return;
			FenreRex.Product.Addproduct Addfrm=new FenreRex.Product.Addproduct(1,0);
			Addfrm.MdiParent=this;
			Addfrm.Show();
		}


		private void tsmCompanyInfo_Click(object sender, EventArgs e)
		{
			if(IsExist("CompanyInfoFrm"))return;
			FenreRex.BaseInfo.CompanyInfoFrm CompanyInfofrm=new FenreRex.BaseInfo.CompanyInfoFrm();
			CompanyInfofrm.MdiParent=this;
			CompanyInfofrm.Show();
		}

		private void tsmFInfo_Click(object sender, EventArgs e)
		{
			if(IsExist("ProviderFrm"))return;
			FenreRex.BaseInfo.ProviderFrm fFrminfo=new FenreRex.BaseInfo.ProviderFrm();
			fFrminfo.MdiParent=this;
			fFrminfo.Show();
		}

		private void tsmTreeType_Click(object sender, EventArgs e)
		{
			if(IsExist("SetTree"))return;
			FenreRex.Setting.SetTree Tsettingfrm=new FenreRex.Setting.SetTree();
			Tsettingfrm.MdiParent=this;
			Tsettingfrm.Show();
		}

		private void Main_Load(object sender, EventArgs e)
		{
			//读取树状结构语言
			try
			{
				// Every step in this try shares one empty catch: if a file read or the database
				// call throws, the later settings and the title are skipped silently, but the
				// date, menu rights and start page below still run.
				XmlControl xmlcontrol=new XmlControl(Application.StartupPath+"//XMLConfig//LanguageSet.xml");
				SetInfo.Treelanguage=xmlcontrol.read("TreeSeting","Language","value");
				SetInfo.TreeType=xmlcontrol.read("TreeSeting","Type","value");
				XmlControl xmlcontrol1=new XmlControl(Application.StartupPath+"//XMLConfig//ProductSet.xml");
				string Caption=xmlcontrol1.read("Product","Dir","value");
				// A Dir value of "Server" leaves SetInfo.PictureDir at whatever it already held;
				// any other value replaces it.
				if(Caption!="Server")SetInfo.PictureDir=Caption;
                // The title is the scalar string returned for "MainText", followed by a fixed
                // suffix.
                this.Text = FenreRex.DAL.DataBase.RunExecuteScalarStr("MainText"); 
                this.Text += "- Ellanor Soltavel Product Manager";
			}
			catch { }
            tssDate.Text = System.DateTime.Now.ToString("yyyy-MM-dd");

			// Rights are applied before the start page opens, so the first product view appears
			// with the menus already restricted.
			initMenuStatus();

			tsmProduct_Click(this,null); //打开首页

		}

		private void tsmCustomer_Click(object sender, EventArgs e)
		{
			if(IsExist("CustomerFrm"))return;
			FenreRex.BaseInfo.CustomerFrm Customerfrm=new FenreRex.BaseInfo.CustomerFrm();
			Customerfrm.MdiParent=this;
			Customerfrm.Show();
		}

		private void tsmType_Click(object sender, EventArgs e)
		{
			if(IsExist("SetTreeName"))return;
			FenreRex.Setting.SetTreeName Tnamefrm=new FenreRex.Setting.SetTreeName();
			Tnamefrm.MdiParent=this;
			Tnamefrm.Show();
		}

		private void tsmNavigate_Click(object sender, EventArgs e)
		{
			if(IsExist("Navigate"))return;
			FenreRex.Navigate Navigatefrm=new Navigate();
			Navigatefrm.MdiParent=this;
			Navigatefrm.Show();
			// Centring uses the outer sizes of both forms: with this.Width 900 and a child 400
			// wide, Left = (900 - 400) / 2 = 250.
			Navigatefrm.Left = (this.Width - Navigatefrm.Width) / 2; 
			Navigatefrm.Top =(this.Height - Navigatefrm.Height) / 2;
		}

		private void tsmFileCaption_Click(object sender, EventArgs e)
		{
			if(IsExist("FileCaption"))return;
			FenreRex.Setting.FileCaption FileCaptionfrm=new FenreRex.Setting.FileCaption();
			FileCaptionfrm.MdiParent=this;
			FileCaptionfrm.Show();
		}

		/// <summary>
		/// Unlike IsExist, the name comparison here is exact and case-sensitive, and nothing is
		/// brought to the front. It returns null when no open child has that name.
		/// </summary>
		public Form GetWin(string FormName)
		{
			Form f;
			foreach (Form f1 in this.MdiChildren) //将已经打开的子窗体列表中的每个子窗体与待打开的子窗体进行比较
			{
				f = f1;
				if(f.Name==FormName)
				{
					return f;
				}

			}
			return null;
		}

		private void tsmExit_Click(object sender, EventArgs e)
		{
			Application.Exit();
		}

		private void tsmSetLanguage_Click(object sender, EventArgs e)
		{
			if(IsExist("SetLanguage"))return;
			FenreRex.Setting.SetLanguage Setlanfrm=new FenreRex.Setting.SetLanguage();
			Setlanfrm.MdiParent=this;
			Setlanfrm.Show();
		
		}

		private void 用户管理ToolStripMenuItem1_Click(object sender, EventArgs e)
		{
			if(IsExist("OperatorFrm"))return;
			FenreRex.BaseInfo.OperatorFrm OperatorFrm=new FenreRex.BaseInfo.OperatorFrm();
			OperatorFrm.MdiParent=this;
			OperatorFrm.Show();
		}
	
	
		private void tsmModel_Click(object sender, EventArgs e)
		{
			if(IsExist("SetModel"))return;
			FenreRex.Setting.SetModel Setmodelfrm=new FenreRex.Setting.SetModel();
			Setmodelfrm.MdiParent=this;
			Setmodelfrm.Show();
		}

		private void tsmOperator_Click(object sender, EventArgs e)
		{
			if(IsExist("OperatorFrm"))return;
			FenreRex.BaseInfo.OperatorFrm OperatorFrm=new FenreRex.BaseInfo.OperatorFrm();
			OperatorFrm.MdiParent=this;
			OperatorFrm.Show();
		}

		private void Main_Resize(object sender, EventArgs e)
		{
			// Only the first child named Navigate (ignoring case) is re-centred on each resize,
			// using the same half-difference formula as tsmNavigate_Click; other children keep
			// their positions.
			foreach (Form f1 in this.MdiChildren)
			{
				if (string.Compare(f1.Name, "Navigate",true) == 0)        //如果已经打开
				{
					f1.Left = (this.Width - f1.Width) / 2; 
					f1.Top =(this.Height - f1.Height) / 2;
					return;
				}
			}

		}

		private void tsmDir_Click(object sender, EventArgs e)
		{
			if(IsExist("PictureDir"))return;
			FenreRex.Setting.PictureDir Dirfrm=new FenreRex.Setting.PictureDir();
			Dirfrm.MdiParent=this;
			Dirfrm.Show();
		}

		private void tsmSubHelp_Click(object sender, EventArgs e)
		{
			try{

			// The help file is looked up next to the executable, and any failure to start it is
			// ignored.
			System.Diagnostics.Process.Start(Application.StartupPath.ToString()+"\\Help.chm");
			}catch{}
		}

		private void initMenuStatus()
		{
			// The "sys" operator returns before any check, so every menu keeps its designer state.
			// For any other operator, each listed item's Enabled comes from CheckPopedom with its
			// right name. Enabled does not change Visible, so items hidden in the designer stay
			// hidden.
			if(DAL.Operator.current.OpNo=="sys")return;
			FenreRex.DAL.Operator Po=FenreRex.DAL.Operator.current;
		
		//操作员菜单处理
			tsmOperator.Enabled=Po.CheckPopedom("操作员");
			tsmFInfo.Enabled=Po.CheckPopedom("厂家资料");
			tsmCustomer.Enabled=Po.CheckPopedom("客户资料");
			tsmCompanyInfo.Enabled=Po.CheckPopedom("企业信息");
			tsmProductSet.Enabled=Po.CheckPopedom("样品管理");
			tsmPrice.Enabled=Po.CheckPopedom("报价管理");
			tsmYield.Enabled=Po.CheckPopedom("布产管理");
            tsmInitialization.Enabled = Po.CheckPopedom("初始化数据库");
		}

		private void tsmSupport_Click(object sender, EventArgs e)
		{
			System.Diagnostics.Process.Start("http://www.ellanor.example/ContactUs.html");
		}

		private void tsmAbout_Click(object sender, EventArgs e)
		{
			if(IsExist("About"))return;
			FenreRex.About Aboutfrm=new FenreRex.About();
			// ShowDialog blocks the main window until About is closed.
			Aboutfrm.ShowDialog();

		}

		private void tsmChangeSelfPwd_Click(object sender, EventArgs e)
		{
			FenreRex.BaseInfo.ChangePwdFrm ChangePwdfrm=new FenreRex.BaseInfo.ChangePwdFrm();
			ChangePwdfrm.ShowDialog();
		}

		private void Main_FormClosed(object sender, FormClosedEventArgs e)
		{
			// Application.Exit closes every remaining form and ends the message loop, so closing
			// this window ends the program.
			Application.Exit();
		}

		private void tsmSysSet_Click(object sender, EventArgs e)
		{

		}

		private void tsmExpression_Click(object sender, EventArgs e)
		{
			if(IsExist("ExpressionFrm"))
				return;
			FenreRex.Setting.ExpressionFrm expressionfrm=new FenreRex.Setting.ExpressionFrm();
			expressionfrm.MdiParent=this;
			expressionfrm.Show();
		}

		private void tsmPriceIN_Click(object sender, EventArgs e)
		{
			if(IsExist("Quotefrm"))
				return;
			FenreRex.Quotation.Quotefrm quotefrm=new FenreRex.Quotation.Quotefrm();
			quotefrm.MdiParent=this;
			quotefrm.Show();
		}

		private void tsmPriceSeach_Click(object sender, EventArgs e)
		{
			if(IsExist("QuetoList"))
				return;
			FenreRex.Quotation.QuetoList quefrm=new FenreRex.Quotation.QuetoList();
			quefrm.MdiParent=this;
			quefrm.Show();
		}

        private void 导到网站设置ToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // The settings dialog is modal and is not added as an MDI child.
            DravoroImport.SettingsFrm frm = new DravoroImport.SettingsFrm();

            frm.ShowDialog();
        }
        protected override void WndProc(ref Message m)
        {
            // Only a message with id 274 and WParam 61536 is intercepted: it minimizes the window
            // and is not passed to base, so its default handling never runs. Every other message
            // goes through base.WndProc.
            if (m.Msg == 274 && (int)m.WParam == 61536)
            {
              this.WindowState=FormWindowState.Minimized;
            }
            else
                base.WndProc(ref m);
        }



    }
}
