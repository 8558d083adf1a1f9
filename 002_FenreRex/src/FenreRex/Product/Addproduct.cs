/*
 * A Windows Forms dialog that shows, adds or edits one product record. The constructor's mode and
 * id decide, in the Load handler, whether bindProduct fills the controls from
 * FenreRex.BLL.Product.View. btnSave_Click gathers every control into a Hashtable and passes it to
 * Product.Add or Product.Update. Small "..." buttons open AddCommon, ExpressionCommon, AddTree or
 * ProviderFrm dialogs and copy their results into paired Chinese and English boxes. Pictures
 * chosen into listBox1 are copied on save into a folder under SetInfo.PictureDir, and their file
 * names are kept as one comma-separated string. The fields sid, Epath, PicturePath, PictureName
 * and inType carry state between loading, picture handling and saving.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using FenreRex.Config;
using FenreRex.Function;

namespace FenreRex.Product {
	/// <summary>
	/// 添加产品
	/// </summary>
	public class Addproduct : System.Windows.Forms.Form {
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.GroupBox groupBox2;
		private System.Windows.Forms.TabControl tabControl1;
		private System.Windows.Forms.TabPage tabPage1;
		private System.Windows.Forms.TabPage tabPage2;
		private System.Windows.Forms.TabPage tabPage3;
		private System.Windows.Forms.TabPage tabPage4;
		private System.Windows.Forms.TextBox txtPrd_cp_nw;
		private System.Windows.Forms.TextBox txtSetSL;
		private System.Windows.Forms.TextBox txtPrd_itemNO3;
		private System.Windows.Forms.TextBox txtPrd_itemNO2;
		private System.Windows.Forms.TextBox txtPrd_itemNO1;
		private System.Windows.Forms.TextBox txtPrd_itemNO;
		private System.Windows.Forms.TextBox txtCapacity;
		private System.Windows.Forms.Label Prd_itemNO3;
		private System.Windows.Forms.Label Prd_itemNO2;
		private System.Windows.Forms.Label Prd_itemNO1;
		private System.Windows.Forms.Label label6;
		private System.Windows.Forms.Label label5;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.Label Prd_EName;
		private System.Windows.Forms.Label Prd_CName;
		private System.Windows.Forms.GroupBox groupBox3;
		private System.Windows.Forms.Label label13;
		private System.Windows.Forms.Label label12;
		private System.Windows.Forms.Label label11;
		private System.Windows.Forms.Label Prd_Type;
		private System.Windows.Forms.TextBox txtPrd_GG;
		private System.Windows.Forms.TextBox txtPrd_Size;
		private System.Windows.Forms.TextBox txtPrd_cp_h;
		private System.Windows.Forms.TextBox txtPrd_cp_w;
		private System.Windows.Forms.TextBox txtPrd_cp_l;
		private System.Windows.Forms.Button btnSave;
		private System.Windows.Forms.Button btnCancel;
		private System.Windows.Forms.Button btnChoicePic;
		private System.Windows.Forms.Button btnCapacity_Unit;
		private System.Windows.Forms.Button btnPrd_Unit;
		/// <summary>
		/// Button that fills both product name boxes through an AddCommon dialog; see
		/// tbnPrd_name_Click.
		/// </summary>
		private System.Windows.Forms.Button tbnPrd_name;
		private System.Windows.Forms.GroupBox groupBox6;
		private System.Windows.Forms.GroupBox groupBox5;
		private System.Windows.Forms.GroupBox groupBox4;
		private System.Windows.Forms.Label label15;
		private System.Windows.Forms.Button button7;
		private System.Windows.Forms.Label label14;
		private System.Windows.Forms.Button button8;
		private System.Windows.Forms.Label label16;
		private System.Windows.Forms.TextBox txtBox_h;
		private System.Windows.Forms.TextBox txtBox_w;
		private System.Windows.Forms.TextBox txtBox_l;
		private System.Windows.Forms.Label label28;
		private System.Windows.Forms.Label label24;
		private System.Windows.Forms.Label label25;
		private System.Windows.Forms.TextBox txtPrd_h;
		private System.Windows.Forms.TextBox txtPrd_w;
		private System.Windows.Forms.TextBox txtPrd_l;
		private System.Windows.Forms.Label label26;
		private System.Windows.Forms.Button button11;
		private System.Windows.Forms.Label label27;
		private System.Windows.Forms.Label label19;
		private System.Windows.Forms.Label label20;
		private System.Windows.Forms.Button button9;
		private System.Windows.Forms.TextBox txtPrd_MiddleUnitE;
		private System.Windows.Forms.TextBox txtPrd_MiddleUnit;
		private System.Windows.Forms.Label label21;
		private System.Windows.Forms.TextBox txtMBox_h;
		private System.Windows.Forms.TextBox txtMBox_w;
		private System.Windows.Forms.TextBox txtMBox_l;
		private System.Windows.Forms.Label label22;
		private System.Windows.Forms.Button button10;
		private System.Windows.Forms.Label label23;
		private System.Windows.Forms.Label label18;
		private System.Windows.Forms.Label label17;
		private System.Windows.Forms.Label label36;
		private System.Windows.Forms.Label label35;
		private System.Windows.Forms.Label label34;
		private System.Windows.Forms.Label label33;
		private System.Windows.Forms.Label label32;
		private System.Windows.Forms.Label label31;
		private System.Windows.Forms.Label label30;
		private System.Windows.Forms.TextBox txtPrd_NW;
		private System.Windows.Forms.TextBox txtPrd_GW;
		private System.Windows.Forms.TextBox txtPrd_Ctn;
		private System.Windows.Forms.TextBox txtPrd_Middle;
		private System.Windows.Forms.TextBox txtPrd_Inner;
		private System.Windows.Forms.Label label29;
		private System.Windows.Forms.TextBox txtPrd_Vol;
		private System.Windows.Forms.GroupBox groupBox8;
		private System.Windows.Forms.Label Cmeno;
		private System.Windows.Forms.TextBox txtCsum;
		private System.Windows.Forms.Label Csum;
		private System.Windows.Forms.TextBox txtC2;
		private System.Windows.Forms.TextBox txtC8;
		private System.Windows.Forms.TextBox txtC7;
		private System.Windows.Forms.TextBox txtC5;
		private System.Windows.Forms.TextBox txtC6;
		private System.Windows.Forms.TextBox txtC4;
		private System.Windows.Forms.TextBox txtC3;
		private System.Windows.Forms.TextBox txtC1;
		private System.Windows.Forms.Label C5;
		private System.Windows.Forms.Label C3;
		private System.Windows.Forms.Label C7;
		private System.Windows.Forms.Label C8;
		private System.Windows.Forms.Label C2;
		private System.Windows.Forms.Label C4;
		private System.Windows.Forms.Label C6;
		private System.Windows.Forms.Label C1;
		private System.Windows.Forms.GroupBox groupBox9;
		private System.Windows.Forms.TextBox txtP10;
		private System.Windows.Forms.TextBox txtP11;
		private System.Windows.Forms.TextBox txtP9;
		private System.Windows.Forms.TextBox txtP12;
		private System.Windows.Forms.TextBox txtP2;
		private System.Windows.Forms.TextBox txtP8;
		private System.Windows.Forms.TextBox txtP6;
		private System.Windows.Forms.TextBox txtP4;
		private System.Windows.Forms.TextBox txtP1;
		private System.Windows.Forms.TextBox txtP7;
		private System.Windows.Forms.TextBox txtP5;
		private System.Windows.Forms.TextBox txtP3;
		private System.Windows.Forms.Label P12;
		private System.Windows.Forms.Label P6;
		private System.Windows.Forms.Label P8;
		private System.Windows.Forms.Label P10;
		private System.Windows.Forms.Label P7;
		private System.Windows.Forms.Label P1;
		private System.Windows.Forms.Label P5;
		private System.Windows.Forms.Label P3;
		private System.Windows.Forms.Label P9;
		private System.Windows.Forms.Label P2;
		private System.Windows.Forms.Label P4;
		private System.Windows.Forms.Label P11;
		private System.Windows.Forms.TextBox txtCnote;
		private System.Windows.Forms.Label label67;
		private System.Windows.Forms.Label label68;
		private System.Windows.Forms.Label label69;
		private System.Windows.Forms.Label label70;
		private System.Windows.Forms.Label label71;
		private System.Windows.Forms.Label label72;
		private System.Windows.Forms.Label label73;
		private System.Windows.Forms.TextBox txtDesign;
		private System.Windows.Forms.TextBox txtPdate;
		private System.Windows.Forms.TextBox txtDesigner;
		private System.Windows.Forms.TextBox txtLc;
		private System.Windows.Forms.TextBox txtBGhs;
		private System.Windows.Forms.TextBox txtBGnameE;
		/// <summary>
		/// Drawn only 20 pixels wide, so just its drop-down arrow shows; its text is copied into
		/// txtPdate by the two dateTimePicker1 handlers.
		/// </summary>
		private System.Windows.Forms.DateTimePicker dateTimePicker1;
		private System.Windows.Forms.Button button20;
		private System.Windows.Forms.TextBox txtPrd_Note;
		private System.Windows.Forms.Label label74;
		private System.Windows.Forms.Label label76;
		private System.Windows.Forms.Label label75;
		private System.Windows.Forms.GroupBox groupBox10;
		private System.Windows.Forms.PictureBox pictureBox1;
		private System.Windows.Forms.ListBox listBox1;
		private System.Windows.Forms.Label SetSL;
		/// <summary>
		/// Removes the selected picture from listBox1, and in edit mode can also delete the stored
		/// file; see btnRemovePic_Click.
		/// </summary>
		private System.Windows.Forms.Button btnRemovePic;
		private System.Windows.Forms.GroupBox groupBox11;
		private System.Windows.Forms.TextBox txtTermParm;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.TextBox txtPrd_BarCode;
		private System.Windows.Forms.Label label7;
		private System.Windows.Forms.TextBox txtPlace;
		private System.Windows.Forms.Label label8;
		private System.Windows.Forms.TabPage tabPage5;
		private System.Windows.Forms.GroupBox groupBox7;
		private System.Windows.Forms.Button button19;
		private System.Windows.Forms.TextBox txtClass8E;
		private System.Windows.Forms.TextBox txtClass8;
		private System.Windows.Forms.Label Class8;
		private System.Windows.Forms.Button button18;
		private System.Windows.Forms.TextBox txtClass7E;
		private System.Windows.Forms.TextBox txtClass7;
		private System.Windows.Forms.Label Class7;
		private System.Windows.Forms.Button button17;
		private System.Windows.Forms.TextBox txtClass6E;
		private System.Windows.Forms.TextBox txtClass6;
		private System.Windows.Forms.Label Class6;
		private System.Windows.Forms.Button button16;
		private System.Windows.Forms.TextBox txtClass5E;
		private System.Windows.Forms.TextBox txtClass5;
		private System.Windows.Forms.Label Class5;
		private System.Windows.Forms.Button button15;
		private System.Windows.Forms.TextBox txtClass4E;
		private System.Windows.Forms.TextBox txtClass4;
		private System.Windows.Forms.Label Class4;
		private System.Windows.Forms.Button button14;
		private System.Windows.Forms.TextBox txtClass3E;
		private System.Windows.Forms.TextBox txtClass3;
		private System.Windows.Forms.Label Class3;
		private System.Windows.Forms.Button button13;
		private System.Windows.Forms.TextBox txtClass2E;
		private System.Windows.Forms.TextBox txtClass2;
		private System.Windows.Forms.Label Class2;
		private System.Windows.Forms.Button button12;
		private System.Windows.Forms.TextBox txtClass1E;
		private System.Windows.Forms.TextBox txtClass1;
		private System.Windows.Forms.Label Class1;
		private System.Windows.Forms.GroupBox groupBox13;
		private System.Windows.Forms.RadioButton radioButton2;
		private System.Windows.Forms.RadioButton radioButton1;
		private System.Windows.Forms.GroupBox groupBox12;
		private System.Windows.Forms.Button btnLiner;
		/// <summary>
		/// Read-only at design time, so only btnLiner_Click and bindProduct write it; in add mode
		/// its being non-empty is what btnSave_Click uses to pick the linear picture folder.
		/// </summary>
		private System.Windows.Forms.TextBox txtTreeId;
		/// <summary>
		/// These boxes are public, unlike the rest, so code outside this form can read or set them.
		/// </summary>
		public System.Windows.Forms.TextBox txtPrd_EUnit;
		public System.Windows.Forms.TextBox txtPrd_CUnit;
		public System.Windows.Forms.TextBox txtPrd_EName;
		public System.Windows.Forms.TextBox txtPrd_CName;
		public System.Windows.Forms.TextBox txtCapacity_UnitE;
		public System.Windows.Forms.TextBox txtCapacity_Unit;
		public System.Windows.Forms.TextBox txtIPackingTypeE;
		public System.Windows.Forms.TextBox txtIPackingType;
		public System.Windows.Forms.TextBox txtPrd_InnerUnitE;
		public System.Windows.Forms.TextBox txtPrd_InnerUnit;
		public System.Windows.Forms.TextBox txtPackingTypeE;
		public System.Windows.Forms.TextBox txtPackingType;
		public System.Windows.Forms.TextBox txtMPackingTypeE;
		public System.Windows.Forms.TextBox txtMPackingType;
		public System.Windows.Forms.TextBox txtBGname;
		private System.Windows.Forms.Button button1;
		private System.Windows.Forms.Label label9;
		private System.Windows.Forms.TextBox txtFactories2;
		private System.Windows.Forms.TextBox txtFactories1;
		private System.Windows.Forms.Button button3;
		private System.Windows.Forms.Button button2;
		private System.Windows.Forms.TextBox txtType;
		private System.Windows.Forms.TextBox txtTerm;
		private System.Windows.Forms.Button button4;
		private System.Windows.Forms.Button button5;
		private System.Windows.Forms.Label lbExpression;
		private System.Windows.Forms.TextBox txtBoxSize;
		private System.Windows.Forms.Label lbBoxSize;
		private System.Windows.Forms.Button button6;
		private System.Windows.Forms.TextBox txtExpression;
		private System.Windows.Forms.TextBox txtInnerLoadge;
		private System.Windows.Forms.Label label10;
		private System.Windows.Forms.Label label40;
		private System.Windows.Forms.Label label39;
		private System.Windows.Forms.Label label38;
		private System.Windows.Forms.Label label37;
		/// <summary>
		/// Despite the txt prefix these four are Labels; bindProduct writes the category name,
		/// category id, registration date and modification date into them for display only, and
		/// btnSave_Click never reads them.
		/// </summary>
		private System.Windows.Forms.Label txtSHDate;
		private System.Windows.Forms.Label txtInDate;
		private System.Windows.Forms.Label txtDXTreeId;
		private System.Windows.Forms.Label txtDXTreeName;

		/// <summary>
		/// 0 view, 1 add, 2 edit; Load picks title and visibility from it, btnRemovePic_Click
		/// deletes stored files only when it is 2, and btnSave_Click picks Add or Update from it.
		/// </summary>
		private int inType;
		/// <summary>
		/// Product id passed to Product.View in bindProduct and sent as Prd_ID when saving in edit
		/// mode; it is not read in add mode.
		/// </summary>
		private int inId;
		private System.ComponentModel.IContainer components = null;
		/// <summary>
		/// Id of the chosen linear category, saved as TreeId; bindProduct and btnLiner_Click are
		/// the only writers, and btnSave_Click refuses to save while it is empty.
		/// </summary>
		private string sid = "";
		/// <summary>
		/// Folder path of the category picked in AddTree, appended to "Picture\" to form the
		/// picture folder when a new product is saved.
		/// </summary>
		private string Epath="";
		/// <summary>
		/// Folder of the product's pictures relative to SetInfo.PictureDir; bindProduct replaces it
		/// with the stored value, and btnSave_Click recomputes it only in add mode.
		/// </summary>
		private string PicturePath="Picture";
		/// <summary>
		/// Comma-separated picture file names, for example "a.jpg,b.jpg"; loaded by bindProduct,
		/// trimmed by btnRemovePic_Click, extended by btnSave_Click and saved as PictureName.
		/// </summary>
		private string PictureName="";
		private Expressions eps=new Expressions();
		/// <summary>
		/// 类型 0查看 1添加 2修改
		/// </summary>
		/// <param name="type"></param>
		/// <param name="id"></param>
		public Addproduct(int type,int id) {
			//
			// Required for Windows Form Designer support
			//
			inType=type;
			// Both values are only read once the form loads and when buttons are pressed, so they
			// are stored here and InitializeComponent runs afterwards; no data is fetched in the
			// constructor.
			inId=id;
			InitializeComponent();
		}

		/// <summary>
		/// Disposes the designer component container only for an explicit dispose and only when one
		/// was created, then lets the base Form release its controls.
		/// </summary>
		protected override void Dispose(bool disposing) {
			if( disposing && components!=null ) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Designer-built layout: five group boxes and a five-page tab control hold the input
		/// boxes, each "..." button is wired to its picker handler, numeric boxes get Leave
		/// handlers, and the three sample dimension boxes also get TextChanged handlers that
		/// rebuild the size text. The class boxes carry Tag values CField1 to CField8 that match
		/// the field names their picker buttons pass to AddCommon.
		/// </summary>
		private void InitializeComponent() {
			System.ComponentModel.ComponentResourceManager resources=new System.ComponentModel.ComponentResourceManager(typeof(Addproduct));
			this.groupBox1=new System.Windows.Forms.GroupBox();
			this.button4=new System.Windows.Forms.Button();
			this.txtType=new System.Windows.Forms.TextBox();
			this.txtPrd_BarCode=new System.Windows.Forms.TextBox();
			this.label7=new System.Windows.Forms.Label();
			this.btnCapacity_Unit=new System.Windows.Forms.Button();
			this.btnPrd_Unit=new System.Windows.Forms.Button();
			this.tbnPrd_name=new System.Windows.Forms.Button();
			this.groupBox3=new System.Windows.Forms.GroupBox();
			this.button6=new System.Windows.Forms.Button();
			this.txtExpression=new System.Windows.Forms.TextBox();
			this.lbExpression=new System.Windows.Forms.Label();
			this.txtBoxSize=new System.Windows.Forms.TextBox();
			this.lbBoxSize=new System.Windows.Forms.Label();
			this.txtPrd_GG=new System.Windows.Forms.TextBox();
			this.txtPrd_Size=new System.Windows.Forms.TextBox();
			this.txtPrd_cp_h=new System.Windows.Forms.TextBox();
			this.txtPrd_cp_w=new System.Windows.Forms.TextBox();
			this.txtPrd_cp_l=new System.Windows.Forms.TextBox();
			this.label13=new System.Windows.Forms.Label();
			this.label12=new System.Windows.Forms.Label();
			this.label11=new System.Windows.Forms.Label();
			this.Prd_Type=new System.Windows.Forms.Label();
			this.Prd_itemNO3=new System.Windows.Forms.Label();
			this.Prd_itemNO2=new System.Windows.Forms.Label();
			this.Prd_itemNO1=new System.Windows.Forms.Label();
			this.label6=new System.Windows.Forms.Label();
			this.label5=new System.Windows.Forms.Label();
			this.label4=new System.Windows.Forms.Label();
			this.label3=new System.Windows.Forms.Label();
			this.Prd_EName=new System.Windows.Forms.Label();
			this.Prd_CName=new System.Windows.Forms.Label();
			this.txtCapacity_UnitE=new System.Windows.Forms.TextBox();
			this.txtCapacity_Unit=new System.Windows.Forms.TextBox();
			this.txtCapacity=new System.Windows.Forms.TextBox();
			this.txtPrd_EUnit=new System.Windows.Forms.TextBox();
			this.txtPrd_CUnit=new System.Windows.Forms.TextBox();
			this.txtPrd_EName=new System.Windows.Forms.TextBox();
			this.txtPrd_CName=new System.Windows.Forms.TextBox();
			this.txtPrd_cp_nw=new System.Windows.Forms.TextBox();
			this.txtSetSL=new System.Windows.Forms.TextBox();
			this.txtPrd_itemNO3=new System.Windows.Forms.TextBox();
			this.txtPrd_itemNO2=new System.Windows.Forms.TextBox();
			this.txtPrd_itemNO1=new System.Windows.Forms.TextBox();
			this.txtPrd_itemNO=new System.Windows.Forms.TextBox();
			this.SetSL=new System.Windows.Forms.Label();
			this.groupBox2=new System.Windows.Forms.GroupBox();
			this.tabControl1=new System.Windows.Forms.TabControl();
			this.tabPage1=new System.Windows.Forms.TabPage();
			this.groupBox6=new System.Windows.Forms.GroupBox();
			this.txtInnerLoadge=new System.Windows.Forms.TextBox();
			this.label10=new System.Windows.Forms.Label();
			this.label36=new System.Windows.Forms.Label();
			this.label35=new System.Windows.Forms.Label();
			this.label34=new System.Windows.Forms.Label();
			this.label33=new System.Windows.Forms.Label();
			this.label32=new System.Windows.Forms.Label();
			this.label31=new System.Windows.Forms.Label();
			this.label30=new System.Windows.Forms.Label();
			this.txtPrd_NW=new System.Windows.Forms.TextBox();
			this.txtPrd_GW=new System.Windows.Forms.TextBox();
			this.txtPrd_Ctn=new System.Windows.Forms.TextBox();
			this.txtPrd_Middle=new System.Windows.Forms.TextBox();
			this.txtPrd_Inner=new System.Windows.Forms.TextBox();
			this.label29=new System.Windows.Forms.Label();
			this.txtPrd_Vol=new System.Windows.Forms.TextBox();
			this.label28=new System.Windows.Forms.Label();
			this.label24=new System.Windows.Forms.Label();
			this.label25=new System.Windows.Forms.Label();
			this.txtPrd_h=new System.Windows.Forms.TextBox();
			this.txtPrd_w=new System.Windows.Forms.TextBox();
			this.txtPrd_l=new System.Windows.Forms.TextBox();
			this.label26=new System.Windows.Forms.Label();
			this.button11=new System.Windows.Forms.Button();
			this.txtPackingTypeE=new System.Windows.Forms.TextBox();
			this.txtPackingType=new System.Windows.Forms.TextBox();
			this.label27=new System.Windows.Forms.Label();
			this.groupBox5=new System.Windows.Forms.GroupBox();
			this.label19=new System.Windows.Forms.Label();
			this.label20=new System.Windows.Forms.Label();
			this.button9=new System.Windows.Forms.Button();
			this.txtPrd_MiddleUnitE=new System.Windows.Forms.TextBox();
			this.txtPrd_MiddleUnit=new System.Windows.Forms.TextBox();
			this.label21=new System.Windows.Forms.Label();
			this.txtMBox_h=new System.Windows.Forms.TextBox();
			this.txtMBox_w=new System.Windows.Forms.TextBox();
			this.txtMBox_l=new System.Windows.Forms.TextBox();
			this.label22=new System.Windows.Forms.Label();
			this.button10=new System.Windows.Forms.Button();
			this.txtMPackingTypeE=new System.Windows.Forms.TextBox();
			this.txtMPackingType=new System.Windows.Forms.TextBox();
			this.label23=new System.Windows.Forms.Label();
			this.groupBox4=new System.Windows.Forms.GroupBox();
			this.label18=new System.Windows.Forms.Label();
			this.label17=new System.Windows.Forms.Label();
			this.button8=new System.Windows.Forms.Button();
			this.txtPrd_InnerUnitE=new System.Windows.Forms.TextBox();
			this.txtPrd_InnerUnit=new System.Windows.Forms.TextBox();
			this.label16=new System.Windows.Forms.Label();
			this.txtBox_h=new System.Windows.Forms.TextBox();
			this.txtBox_w=new System.Windows.Forms.TextBox();
			this.txtBox_l=new System.Windows.Forms.TextBox();
			this.label15=new System.Windows.Forms.Label();
			this.button7=new System.Windows.Forms.Button();
			this.txtIPackingTypeE=new System.Windows.Forms.TextBox();
			this.txtIPackingType=new System.Windows.Forms.TextBox();
			this.label14=new System.Windows.Forms.Label();
			this.tabPage5=new System.Windows.Forms.TabPage();
			this.groupBox13=new System.Windows.Forms.GroupBox();
			this.radioButton2=new System.Windows.Forms.RadioButton();
			this.radioButton1=new System.Windows.Forms.RadioButton();
			this.groupBox12=new System.Windows.Forms.GroupBox();
			this.label9=new System.Windows.Forms.Label();
			this.btnLiner=new System.Windows.Forms.Button();
			this.txtTreeId=new System.Windows.Forms.TextBox();
			this.groupBox7=new System.Windows.Forms.GroupBox();
			this.button19=new System.Windows.Forms.Button();
			this.txtClass8E=new System.Windows.Forms.TextBox();
			this.txtClass8=new System.Windows.Forms.TextBox();
			this.Class8=new System.Windows.Forms.Label();
			this.button18=new System.Windows.Forms.Button();
			this.txtClass7E=new System.Windows.Forms.TextBox();
			this.txtClass7=new System.Windows.Forms.TextBox();
			this.Class7=new System.Windows.Forms.Label();
			this.button17=new System.Windows.Forms.Button();
			this.txtClass6E=new System.Windows.Forms.TextBox();
			this.txtClass6=new System.Windows.Forms.TextBox();
			this.Class6=new System.Windows.Forms.Label();
			this.button16=new System.Windows.Forms.Button();
			this.txtClass5E=new System.Windows.Forms.TextBox();
			this.txtClass5=new System.Windows.Forms.TextBox();
			this.Class5=new System.Windows.Forms.Label();
			this.button15=new System.Windows.Forms.Button();
			this.txtClass4E=new System.Windows.Forms.TextBox();
			this.txtClass4=new System.Windows.Forms.TextBox();
			this.Class4=new System.Windows.Forms.Label();
			this.button14=new System.Windows.Forms.Button();
			this.txtClass3E=new System.Windows.Forms.TextBox();
			this.txtClass3=new System.Windows.Forms.TextBox();
			this.Class3=new System.Windows.Forms.Label();
			this.button13=new System.Windows.Forms.Button();
			this.txtClass2E=new System.Windows.Forms.TextBox();
			this.txtClass2=new System.Windows.Forms.TextBox();
			this.Class2=new System.Windows.Forms.Label();
			this.button12=new System.Windows.Forms.Button();
			this.txtClass1E=new System.Windows.Forms.TextBox();
			this.txtClass1=new System.Windows.Forms.TextBox();
			this.Class1=new System.Windows.Forms.Label();
			this.tabPage2=new System.Windows.Forms.TabPage();
			this.groupBox11=new System.Windows.Forms.GroupBox();
			this.button5=new System.Windows.Forms.Button();
			this.txtTerm=new System.Windows.Forms.TextBox();
			this.txtTermParm=new System.Windows.Forms.TextBox();
			this.label2=new System.Windows.Forms.Label();
			this.label1=new System.Windows.Forms.Label();
			this.groupBox9=new System.Windows.Forms.GroupBox();
			this.txtP10=new System.Windows.Forms.TextBox();
			this.txtP11=new System.Windows.Forms.TextBox();
			this.txtP9=new System.Windows.Forms.TextBox();
			this.txtP12=new System.Windows.Forms.TextBox();
			this.txtP2=new System.Windows.Forms.TextBox();
			this.txtP8=new System.Windows.Forms.TextBox();
			this.txtP6=new System.Windows.Forms.TextBox();
			this.txtP4=new System.Windows.Forms.TextBox();
			this.txtP1=new System.Windows.Forms.TextBox();
			this.txtP7=new System.Windows.Forms.TextBox();
			this.txtP5=new System.Windows.Forms.TextBox();
			this.txtP3=new System.Windows.Forms.TextBox();
			this.P12=new System.Windows.Forms.Label();
			this.P6=new System.Windows.Forms.Label();
			this.P8=new System.Windows.Forms.Label();
			this.P10=new System.Windows.Forms.Label();
			this.P7=new System.Windows.Forms.Label();
			this.P1=new System.Windows.Forms.Label();
			this.P5=new System.Windows.Forms.Label();
			this.P3=new System.Windows.Forms.Label();
			this.P9=new System.Windows.Forms.Label();
			this.P2=new System.Windows.Forms.Label();
			this.P4=new System.Windows.Forms.Label();
			this.P11=new System.Windows.Forms.Label();
			this.txtCnote=new System.Windows.Forms.TextBox();
			this.Cmeno=new System.Windows.Forms.Label();
			this.txtCsum=new System.Windows.Forms.TextBox();
			this.Csum=new System.Windows.Forms.Label();
			this.groupBox8=new System.Windows.Forms.GroupBox();
			this.txtC2=new System.Windows.Forms.TextBox();
			this.txtC8=new System.Windows.Forms.TextBox();
			this.txtC7=new System.Windows.Forms.TextBox();
			this.txtC5=new System.Windows.Forms.TextBox();
			this.txtC6=new System.Windows.Forms.TextBox();
			this.txtC4=new System.Windows.Forms.TextBox();
			this.txtC3=new System.Windows.Forms.TextBox();
			this.txtC1=new System.Windows.Forms.TextBox();
			this.C5=new System.Windows.Forms.Label();
			this.C3=new System.Windows.Forms.Label();
			this.C7=new System.Windows.Forms.Label();
			this.C8=new System.Windows.Forms.Label();
			this.C2=new System.Windows.Forms.Label();
			this.C4=new System.Windows.Forms.Label();
			this.C6=new System.Windows.Forms.Label();
			this.C1=new System.Windows.Forms.Label();
			this.tabPage3=new System.Windows.Forms.TabPage();
			this.button1=new System.Windows.Forms.Button();
			this.txtPlace=new System.Windows.Forms.TextBox();
			this.label8=new System.Windows.Forms.Label();
			this.txtPrd_Note=new System.Windows.Forms.TextBox();
			this.label74=new System.Windows.Forms.Label();
			this.dateTimePicker1=new System.Windows.Forms.DateTimePicker();
			this.button20=new System.Windows.Forms.Button();
			this.label67=new System.Windows.Forms.Label();
			this.label68=new System.Windows.Forms.Label();
			this.label69=new System.Windows.Forms.Label();
			this.label70=new System.Windows.Forms.Label();
			this.label71=new System.Windows.Forms.Label();
			this.label72=new System.Windows.Forms.Label();
			this.label73=new System.Windows.Forms.Label();
			this.txtDesign=new System.Windows.Forms.TextBox();
			this.txtPdate=new System.Windows.Forms.TextBox();
			this.txtDesigner=new System.Windows.Forms.TextBox();
			this.txtBGname=new System.Windows.Forms.TextBox();
			this.txtLc=new System.Windows.Forms.TextBox();
			this.txtBGhs=new System.Windows.Forms.TextBox();
			this.txtBGnameE=new System.Windows.Forms.TextBox();
			this.tabPage4=new System.Windows.Forms.TabPage();
			this.button3=new System.Windows.Forms.Button();
			this.button2=new System.Windows.Forms.Button();
			this.txtFactories2=new System.Windows.Forms.TextBox();
			this.txtFactories1=new System.Windows.Forms.TextBox();
			this.label76=new System.Windows.Forms.Label();
			this.label75=new System.Windows.Forms.Label();
			this.btnSave=new System.Windows.Forms.Button();
			this.btnCancel=new System.Windows.Forms.Button();
			this.btnChoicePic=new System.Windows.Forms.Button();
			this.groupBox10=new System.Windows.Forms.GroupBox();
			this.btnRemovePic=new System.Windows.Forms.Button();
			this.listBox1=new System.Windows.Forms.ListBox();
			this.pictureBox1=new System.Windows.Forms.PictureBox();
			this.label37=new System.Windows.Forms.Label();
			this.label38=new System.Windows.Forms.Label();
			this.label39=new System.Windows.Forms.Label();
			this.label40=new System.Windows.Forms.Label();
			this.txtDXTreeName=new System.Windows.Forms.Label();
			this.txtDXTreeId=new System.Windows.Forms.Label();
			this.txtInDate=new System.Windows.Forms.Label();
			this.txtSHDate=new System.Windows.Forms.Label();
			this.groupBox1.SuspendLayout();
			this.groupBox3.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.tabControl1.SuspendLayout();
			this.tabPage1.SuspendLayout();
			this.groupBox6.SuspendLayout();
			this.groupBox5.SuspendLayout();
			this.groupBox4.SuspendLayout();
			this.tabPage5.SuspendLayout();
			this.groupBox13.SuspendLayout();
			this.groupBox12.SuspendLayout();
			this.groupBox7.SuspendLayout();
			this.tabPage2.SuspendLayout();
			this.groupBox11.SuspendLayout();
			this.groupBox9.SuspendLayout();
			this.groupBox8.SuspendLayout();
			this.tabPage3.SuspendLayout();
			this.tabPage4.SuspendLayout();
			this.groupBox10.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
			this.SuspendLayout();
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.button4);
			this.groupBox1.Controls.Add(this.txtType);
			this.groupBox1.Controls.Add(this.txtPrd_BarCode);
			this.groupBox1.Controls.Add(this.label7);
			this.groupBox1.Controls.Add(this.btnCapacity_Unit);
			this.groupBox1.Controls.Add(this.btnPrd_Unit);
			this.groupBox1.Controls.Add(this.tbnPrd_name);
			this.groupBox1.Controls.Add(this.groupBox3);
			this.groupBox1.Controls.Add(this.Prd_Type);
			this.groupBox1.Controls.Add(this.Prd_itemNO3);
			this.groupBox1.Controls.Add(this.Prd_itemNO2);
			this.groupBox1.Controls.Add(this.Prd_itemNO1);
			this.groupBox1.Controls.Add(this.label6);
			this.groupBox1.Controls.Add(this.label5);
			this.groupBox1.Controls.Add(this.label4);
			this.groupBox1.Controls.Add(this.label3);
			this.groupBox1.Controls.Add(this.Prd_EName);
			this.groupBox1.Controls.Add(this.Prd_CName);
			this.groupBox1.Controls.Add(this.txtCapacity_UnitE);
			this.groupBox1.Controls.Add(this.txtCapacity_Unit);
			this.groupBox1.Controls.Add(this.txtCapacity);
			this.groupBox1.Controls.Add(this.txtPrd_EUnit);
			this.groupBox1.Controls.Add(this.txtPrd_CUnit);
			this.groupBox1.Controls.Add(this.txtPrd_EName);
			this.groupBox1.Controls.Add(this.txtPrd_CName);
			this.groupBox1.Controls.Add(this.txtPrd_cp_nw);
			this.groupBox1.Controls.Add(this.txtSetSL);
			this.groupBox1.Controls.Add(this.txtPrd_itemNO3);
			this.groupBox1.Controls.Add(this.txtPrd_itemNO2);
			this.groupBox1.Controls.Add(this.txtPrd_itemNO1);
			this.groupBox1.Controls.Add(this.txtPrd_itemNO);
			this.groupBox1.Controls.Add(this.SetSL);
			this.groupBox1.Location=new System.Drawing.Point(12,12);
			this.groupBox1.Name="groupBox1";
			this.groupBox1.Size=new System.Drawing.Size(818,203);
			this.groupBox1.TabIndex=0;
			this.groupBox1.TabStop=false;
			this.groupBox1.Text="基础资料录入";
			// 
			// button4
			// 
			this.button4.Location=new System.Drawing.Point(108,127);
			this.button4.Name="button4";
			this.button4.Size=new System.Drawing.Size(23,23);
			this.button4.TabIndex=34;
			this.button4.Text="...";
			this.button4.UseVisualStyleBackColor=true;
			this.button4.Click+=new System.EventHandler(this.button4_Click);
			// 
			// txtType
			// 
			this.txtType.Location=new System.Drawing.Point(65,127);
			this.txtType.Name="txtType";
			this.txtType.Size=new System.Drawing.Size(39,21);
			this.txtType.TabIndex=9;
			// 
			// txtPrd_BarCode
			// 
			this.txtPrd_BarCode.Location=new System.Drawing.Point(64,170);
			this.txtPrd_BarCode.Name="txtPrd_BarCode";
			this.txtPrd_BarCode.Size=new System.Drawing.Size(100,21);
			this.txtPrd_BarCode.TabIndex=14;
			// 
			// label7
			// 
			this.label7.AutoSize=true;
			this.label7.Location=new System.Drawing.Point(6,179);
			this.label7.Name="label7";
			this.label7.Size=new System.Drawing.Size(41,12);
			this.label7.TabIndex=31;
			this.label7.Text="条形码";
			// 
			// btnCapacity_Unit
			// 
			this.btnCapacity_Unit.Location=new System.Drawing.Point(421,127);
			this.btnCapacity_Unit.Name="btnCapacity_Unit";
			this.btnCapacity_Unit.Size=new System.Drawing.Size(23,23);
			this.btnCapacity_Unit.TabIndex=29;
			this.btnCapacity_Unit.Text="...";
			this.btnCapacity_Unit.UseVisualStyleBackColor=true;
			this.btnCapacity_Unit.Click+=new System.EventHandler(this.btnCapacity_Unit_Click);
			// 
			// btnPrd_Unit
			// 
			this.btnPrd_Unit.Location=new System.Drawing.Point(421,71);
			this.btnPrd_Unit.Name="btnPrd_Unit";
			this.btnPrd_Unit.Size=new System.Drawing.Size(23,23);
			this.btnPrd_Unit.TabIndex=28;
			this.btnPrd_Unit.Text="...";
			this.btnPrd_Unit.UseVisualStyleBackColor=true;
			this.btnPrd_Unit.Click+=new System.EventHandler(this.btnPrd_Unit_Click);
			// 
			// tbnPrd_name
			// 
			this.tbnPrd_name.Location=new System.Drawing.Point(421,19);
			this.tbnPrd_name.Name="tbnPrd_name";
			this.tbnPrd_name.Size=new System.Drawing.Size(23,23);
			this.tbnPrd_name.TabIndex=27;
			this.tbnPrd_name.Text="...";
			this.tbnPrd_name.UseVisualStyleBackColor=true;
			this.tbnPrd_name.Click+=new System.EventHandler(this.tbnPrd_name_Click);
			// 
			// groupBox3
			// 
			this.groupBox3.Controls.Add(this.button6);
			this.groupBox3.Controls.Add(this.txtExpression);
			this.groupBox3.Controls.Add(this.lbExpression);
			this.groupBox3.Controls.Add(this.txtBoxSize);
			this.groupBox3.Controls.Add(this.lbBoxSize);
			this.groupBox3.Controls.Add(this.txtPrd_GG);
			this.groupBox3.Controls.Add(this.txtPrd_Size);
			this.groupBox3.Controls.Add(this.txtPrd_cp_h);
			this.groupBox3.Controls.Add(this.txtPrd_cp_w);
			this.groupBox3.Controls.Add(this.txtPrd_cp_l);
			this.groupBox3.Controls.Add(this.label13);
			this.groupBox3.Controls.Add(this.label12);
			this.groupBox3.Controls.Add(this.label11);
			this.groupBox3.Location=new System.Drawing.Point(465,19);
			this.groupBox3.Name="groupBox3";
			this.groupBox3.Size=new System.Drawing.Size(346,178);
			this.groupBox3.TabIndex=26;
			this.groupBox3.TabStop=false;
			this.groupBox3.Text="样品规格";
			// 
			// button6
			// 
			this.button6.Location=new System.Drawing.Point(305,124);
			this.button6.Name="button6";
			this.button6.Size=new System.Drawing.Size(25,25);
			this.button6.TabIndex=10;
			this.button6.Text="...";
			this.button6.UseVisualStyleBackColor=true;
			this.button6.Click+=new System.EventHandler(this.button6_Click);
			// 
			// txtExpression
			// 
			this.txtExpression.Location=new System.Drawing.Point(205,127);
			this.txtExpression.Name="txtExpression";
			this.txtExpression.Size=new System.Drawing.Size(100,21);
			this.txtExpression.TabIndex=9;
			// 
			// lbExpression
			// 
			this.lbExpression.AutoSize=true;
			this.lbExpression.Location=new System.Drawing.Point(170,136);
			this.lbExpression.Name="lbExpression";
			this.lbExpression.Size=new System.Drawing.Size(29,12);
			this.lbExpression.TabIndex=8;
			this.lbExpression.Text="公式";
			// 
			// txtBoxSize
			// 
			this.txtBoxSize.Location=new System.Drawing.Point(62,127);
			this.txtBoxSize.Name="txtBoxSize";
			this.txtBoxSize.Size=new System.Drawing.Size(100,21);
			this.txtBoxSize.TabIndex=7;
			// 
			// lbBoxSize
			// 
			this.lbBoxSize.AutoSize=true;
			this.lbBoxSize.Location=new System.Drawing.Point(17,136);
			this.lbBoxSize.Name="lbBoxSize";
			this.lbBoxSize.Size=new System.Drawing.Size(41,12);
			this.lbBoxSize.TabIndex=6;
			this.lbBoxSize.Text="箱休积";
			// 
			// txtPrd_GG
			// 
			this.txtPrd_GG.Location=new System.Drawing.Point(62,64);
			this.txtPrd_GG.Multiline=true;
			this.txtPrd_GG.Name="txtPrd_GG";
			this.txtPrd_GG.Size=new System.Drawing.Size(278,47);
			this.txtPrd_GG.TabIndex=5;
			// 
			// txtPrd_Size
			// 
			this.txtPrd_Size.Location=new System.Drawing.Point(241,24);
			this.txtPrd_Size.Name="txtPrd_Size";
			this.txtPrd_Size.Size=new System.Drawing.Size(99,21);
			this.txtPrd_Size.TabIndex=4;
			// 
			// txtPrd_cp_h
			// 
			this.txtPrd_cp_h.Location=new System.Drawing.Point(160,24);
			this.txtPrd_cp_h.Name="txtPrd_cp_h";
			this.txtPrd_cp_h.Size=new System.Drawing.Size(39,21);
			this.txtPrd_cp_h.TabIndex=3;
			this.txtPrd_cp_h.TextChanged+=new System.EventHandler(this.txtPrd_cp_h_TextChanged);
			this.txtPrd_cp_h.Leave+=new System.EventHandler(this.txtPrd_cp_h_Leave);
			// 
			// txtPrd_cp_w
			// 
			this.txtPrd_cp_w.Location=new System.Drawing.Point(111,24);
			this.txtPrd_cp_w.Name="txtPrd_cp_w";
			this.txtPrd_cp_w.Size=new System.Drawing.Size(39,21);
			this.txtPrd_cp_w.TabIndex=2;
			this.txtPrd_cp_w.TextChanged+=new System.EventHandler(this.txtPrd_cp_w_TextChanged);
			this.txtPrd_cp_w.Leave+=new System.EventHandler(this.txtPrd_cp_w_Leave);
			// 
			// txtPrd_cp_l
			// 
			this.txtPrd_cp_l.Location=new System.Drawing.Point(62,24);
			this.txtPrd_cp_l.Name="txtPrd_cp_l";
			this.txtPrd_cp_l.Size=new System.Drawing.Size(39,21);
			this.txtPrd_cp_l.TabIndex=1;
			this.txtPrd_cp_l.TextChanged+=new System.EventHandler(this.txtPrd_cp_l_TextChanged);
			this.txtPrd_cp_l.Leave+=new System.EventHandler(this.txtPrd_cp_l_Leave);
			// 
			// label13
			// 
			this.label13.AutoSize=true;
			this.label13.Location=new System.Drawing.Point(15,82);
			this.label13.Name="label13";
			this.label13.Size=new System.Drawing.Size(29,12);
			this.label13.TabIndex=2;
			this.label13.Text="规格";
			// 
			// label12
			// 
			this.label12.AutoSize=true;
			this.label12.Location=new System.Drawing.Point(206,28);
			this.label12.Name="label12";
			this.label12.Size=new System.Drawing.Size(29,12);
			this.label12.TabIndex=1;
			this.label12.Text="尺寸";
			// 
			// label11
			// 
			this.label11.AutoSize=true;
			this.label11.Location=new System.Drawing.Point(15,28);
			this.label11.Name="label11";
			this.label11.Size=new System.Drawing.Size(41,12);
			this.label11.TabIndex=0;
			this.label11.Text="长宽高";
			// 
			// Prd_Type
			// 
			this.Prd_Type.AutoSize=true;
			this.Prd_Type.Location=new System.Drawing.Point(5,137);
			this.Prd_Type.Name="Prd_Type";
			this.Prd_Type.Size=new System.Drawing.Size(53,12);
			this.Prd_Type.TabIndex=24;
			this.Prd_Type.Text="样品类型";
			// 
			// Prd_itemNO3
			// 
			this.Prd_itemNO3.AutoSize=true;
			this.Prd_itemNO3.Location=new System.Drawing.Point(5,110);
			this.Prd_itemNO3.Name="Prd_itemNO3";
			this.Prd_itemNO3.Size=new System.Drawing.Size(53,12);
			this.Prd_itemNO3.TabIndex=23;
			this.Prd_itemNO3.Text="厂家货号";
			// 
			// Prd_itemNO2
			// 
			this.Prd_itemNO2.AutoSize=true;
			this.Prd_itemNO2.Location=new System.Drawing.Point(5,83);
			this.Prd_itemNO2.Name="Prd_itemNO2";
			this.Prd_itemNO2.Size=new System.Drawing.Size(53,12);
			this.Prd_itemNO2.TabIndex=22;
			this.Prd_itemNO2.Text="客户货号";
			// 
			// Prd_itemNO1
			// 
			this.Prd_itemNO1.AutoSize=true;
			this.Prd_itemNO1.Location=new System.Drawing.Point(5,56);
			this.Prd_itemNO1.Name="Prd_itemNO1";
			this.Prd_itemNO1.Size=new System.Drawing.Size(41,12);
			this.Prd_itemNO1.TabIndex=21;
			this.Prd_itemNO1.Text="旧货号";
			// 
			// label6
			// 
			this.label6.AutoSize=true;
			this.label6.Location=new System.Drawing.Point(5,28);
			this.label6.Name="label6";
			this.label6.Size=new System.Drawing.Size(29,12);
			this.label6.TabIndex=20;
			this.label6.Text="货号";
			// 
			// label5
			// 
			this.label5.AutoSize=true;
			this.label5.Location=new System.Drawing.Point(208,137);
			this.label5.Name="label5";
			this.label5.Size=new System.Drawing.Size(29,12);
			this.label5.TabIndex=19;
			this.label5.Text="容量";
			// 
			// label4
			// 
			this.label4.AutoSize=true;
			this.label4.Location=new System.Drawing.Point(208,110);
			this.label4.Name="label4";
			this.label4.Size=new System.Drawing.Size(29,12);
			this.label4.TabIndex=18;
			this.label4.Text="净重";
			// 
			// label3
			// 
			this.label3.AutoSize=true;
			this.label3.Location=new System.Drawing.Point(208,83);
			this.label3.Name="label3";
			this.label3.Size=new System.Drawing.Size(53,12);
			this.label3.TabIndex=17;
			this.label3.Text="中英单位";
			// 
			// Prd_EName
			// 
			this.Prd_EName.AutoSize=true;
			this.Prd_EName.Location=new System.Drawing.Point(208,56);
			this.Prd_EName.Name="Prd_EName";
			this.Prd_EName.Size=new System.Drawing.Size(53,12);
			this.Prd_EName.TabIndex=16;
			this.Prd_EName.Text="英文名称";
			// 
			// Prd_CName
			// 
			this.Prd_CName.AutoSize=true;
			this.Prd_CName.Location=new System.Drawing.Point(208,29);
			this.Prd_CName.Name="Prd_CName";
			this.Prd_CName.Size=new System.Drawing.Size(53,12);
			this.Prd_CName.TabIndex=15;
			this.Prd_CName.Text="中文名称";
			// 
			// txtCapacity_UnitE
			// 
			this.txtCapacity_UnitE.Location=new System.Drawing.Point(365,128);
			this.txtCapacity_UnitE.Name="txtCapacity_UnitE";
			this.txtCapacity_UnitE.Size=new System.Drawing.Size(53,21);
			this.txtCapacity_UnitE.TabIndex=13;
			// 
			// txtCapacity_Unit
			// 
			this.txtCapacity_Unit.Location=new System.Drawing.Point(316,128);
			this.txtCapacity_Unit.Name="txtCapacity_Unit";
			this.txtCapacity_Unit.Size=new System.Drawing.Size(48,21);
			this.txtCapacity_Unit.TabIndex=12;
			// 
			// txtCapacity
			// 
			this.txtCapacity.Location=new System.Drawing.Point(278,128);
			this.txtCapacity.Name="txtCapacity";
			this.txtCapacity.Size=new System.Drawing.Size(32,21);
			this.txtCapacity.TabIndex=11;
			this.txtCapacity.Leave+=new System.EventHandler(this.txtCapacity_Leave);
			// 
			// txtPrd_EUnit
			// 
			this.txtPrd_EUnit.Location=new System.Drawing.Point(347,73);
			this.txtPrd_EUnit.Margin=new System.Windows.Forms.Padding(0);
			this.txtPrd_EUnit.Name="txtPrd_EUnit";
			this.txtPrd_EUnit.Size=new System.Drawing.Size(68,21);
			this.txtPrd_EUnit.TabIndex=6;
			// 
			// txtPrd_CUnit
			// 
			this.txtPrd_CUnit.Location=new System.Drawing.Point(278,73);
			this.txtPrd_CUnit.Margin=new System.Windows.Forms.Padding(0);
			this.txtPrd_CUnit.Name="txtPrd_CUnit";
			this.txtPrd_CUnit.Size=new System.Drawing.Size(68,21);
			this.txtPrd_CUnit.TabIndex=5;
			// 
			// txtPrd_EName
			// 
			this.txtPrd_EName.Location=new System.Drawing.Point(278,46);
			this.txtPrd_EName.Name="txtPrd_EName";
			this.txtPrd_EName.Size=new System.Drawing.Size(137,21);
			this.txtPrd_EName.TabIndex=3;
			// 
			// txtPrd_CName
			// 
			this.txtPrd_CName.Location=new System.Drawing.Point(278,19);
			this.txtPrd_CName.Name="txtPrd_CName";
			this.txtPrd_CName.Size=new System.Drawing.Size(137,21);
			this.txtPrd_CName.TabIndex=1;
			// 
			// txtPrd_cp_nw
			// 
			this.txtPrd_cp_nw.Location=new System.Drawing.Point(278,101);
			this.txtPrd_cp_nw.Name="txtPrd_cp_nw";
			this.txtPrd_cp_nw.Size=new System.Drawing.Size(79,21);
			this.txtPrd_cp_nw.TabIndex=8;
			this.txtPrd_cp_nw.Leave+=new System.EventHandler(this.txtPrd_cp_nw_Leave);
			// 
			// txtSetSL
			// 
			this.txtSetSL.Location=new System.Drawing.Point(161,127);
			this.txtSetSL.Name="txtSetSL";
			this.txtSetSL.Size=new System.Drawing.Size(32,21);
			this.txtSetSL.TabIndex=10;
			this.txtSetSL.Leave+=new System.EventHandler(this.txtSetSL_Leave);
			// 
			// txtPrd_itemNO3
			// 
			this.txtPrd_itemNO3.Location=new System.Drawing.Point(64,101);
			this.txtPrd_itemNO3.Name="txtPrd_itemNO3";
			this.txtPrd_itemNO3.Size=new System.Drawing.Size(125,21);
			this.txtPrd_itemNO3.TabIndex=7;
			// 
			// txtPrd_itemNO2
			// 
			this.txtPrd_itemNO2.Location=new System.Drawing.Point(64,74);
			this.txtPrd_itemNO2.Name="txtPrd_itemNO2";
			this.txtPrd_itemNO2.Size=new System.Drawing.Size(125,21);
			this.txtPrd_itemNO2.TabIndex=4;
			// 
			// txtPrd_itemNO1
			// 
			this.txtPrd_itemNO1.Location=new System.Drawing.Point(64,47);
			this.txtPrd_itemNO1.Name="txtPrd_itemNO1";
			this.txtPrd_itemNO1.Size=new System.Drawing.Size(125,21);
			this.txtPrd_itemNO1.TabIndex=2;
			this.txtPrd_itemNO1.TextChanged+=new System.EventHandler(this.txtPrd_itemNO1_TextChanged);
			// 
			// txtPrd_itemNO
			// 
			this.txtPrd_itemNO.Location=new System.Drawing.Point(64,20);
			this.txtPrd_itemNO.Name="txtPrd_itemNO";
			this.txtPrd_itemNO.Size=new System.Drawing.Size(125,21);
			this.txtPrd_itemNO.TabIndex=0;
			// 
			// SetSL
			// 
			this.SetSL.AutoSize=true;
			this.SetSL.Location=new System.Drawing.Point(131,137);
			this.SetSL.Name="SetSL";
			this.SetSL.Size=new System.Drawing.Size(29,12);
			this.SetSL.TabIndex=30;
			this.SetSL.Text="套数";
			// 
			// groupBox2
			// 
			this.groupBox2.Controls.Add(this.tabControl1);
			this.groupBox2.Location=new System.Drawing.Point(12,221);
			this.groupBox2.Name="groupBox2";
			this.groupBox2.Size=new System.Drawing.Size(615,346);
			this.groupBox2.TabIndex=1;
			this.groupBox2.TabStop=false;
			this.groupBox2.Text="信息录入";
			// 
			// tabControl1
			// 
			this.tabControl1.Controls.Add(this.tabPage1);
			this.tabControl1.Controls.Add(this.tabPage5);
			this.tabControl1.Controls.Add(this.tabPage2);
			this.tabControl1.Controls.Add(this.tabPage3);
			this.tabControl1.Controls.Add(this.tabPage4);
			this.tabControl1.Dock=System.Windows.Forms.DockStyle.Fill;
			this.tabControl1.Location=new System.Drawing.Point(3,17);
			this.tabControl1.Name="tabControl1";
			this.tabControl1.SelectedIndex=0;
			this.tabControl1.Size=new System.Drawing.Size(609,326);
			this.tabControl1.TabIndex=0;
			this.tabControl1.Tag="";
			// 
			// tabPage1
			// 
			this.tabPage1.Controls.Add(this.txtSHDate);
			this.tabPage1.Controls.Add(this.txtInDate);
			this.tabPage1.Controls.Add(this.txtDXTreeId);
			this.tabPage1.Controls.Add(this.txtDXTreeName);
			this.tabPage1.Controls.Add(this.label40);
			this.tabPage1.Controls.Add(this.label39);
			this.tabPage1.Controls.Add(this.label38);
			this.tabPage1.Controls.Add(this.label37);
			this.tabPage1.Controls.Add(this.groupBox6);
			this.tabPage1.Controls.Add(this.groupBox5);
			this.tabPage1.Controls.Add(this.groupBox4);
			this.tabPage1.Location=new System.Drawing.Point(4,21);
			this.tabPage1.Name="tabPage1";
			this.tabPage1.Padding=new System.Windows.Forms.Padding(3);
			this.tabPage1.Size=new System.Drawing.Size(601,301);
			this.tabPage1.TabIndex=0;
			this.tabPage1.Text="包装与属性";
			this.tabPage1.UseVisualStyleBackColor=true;
			// 
			// groupBox6
			// 
			this.groupBox6.Controls.Add(this.txtInnerLoadge);
			this.groupBox6.Controls.Add(this.label10);
			this.groupBox6.Controls.Add(this.label36);
			this.groupBox6.Controls.Add(this.label35);
			this.groupBox6.Controls.Add(this.label34);
			this.groupBox6.Controls.Add(this.label33);
			this.groupBox6.Controls.Add(this.label32);
			this.groupBox6.Controls.Add(this.label31);
			this.groupBox6.Controls.Add(this.label30);
			this.groupBox6.Controls.Add(this.txtPrd_NW);
			this.groupBox6.Controls.Add(this.txtPrd_GW);
			this.groupBox6.Controls.Add(this.txtPrd_Ctn);
			this.groupBox6.Controls.Add(this.txtPrd_Middle);
			this.groupBox6.Controls.Add(this.txtPrd_Inner);
			this.groupBox6.Controls.Add(this.label29);
			this.groupBox6.Controls.Add(this.txtPrd_Vol);
			this.groupBox6.Controls.Add(this.label28);
			this.groupBox6.Controls.Add(this.label24);
			this.groupBox6.Controls.Add(this.label25);
			this.groupBox6.Controls.Add(this.txtPrd_h);
			this.groupBox6.Controls.Add(this.txtPrd_w);
			this.groupBox6.Controls.Add(this.txtPrd_l);
			this.groupBox6.Controls.Add(this.label26);
			this.groupBox6.Controls.Add(this.button11);
			this.groupBox6.Controls.Add(this.txtPackingTypeE);
			this.groupBox6.Controls.Add(this.txtPackingType);
			this.groupBox6.Controls.Add(this.label27);
			this.groupBox6.Location=new System.Drawing.Point(9,163);
			this.groupBox6.Name="groupBox6";
			this.groupBox6.Size=new System.Drawing.Size(348,132);
			this.groupBox6.TabIndex=2;
			this.groupBox6.TabStop=false;
			this.groupBox6.Text="外盒";
			// 
			// txtInnerLoadge
			// 
			this.txtInnerLoadge.Location=new System.Drawing.Point(281,103);
			this.txtInnerLoadge.Name="txtInnerLoadge";
			this.txtInnerLoadge.Size=new System.Drawing.Size(54,21);
			this.txtInnerLoadge.TabIndex=54;
			// 
			// label10
			// 
			this.label10.Location=new System.Drawing.Point(245,101);
			this.label10.Name="label10";
			this.label10.Size=new System.Drawing.Size(29,28);
			this.label10.TabIndex=53;
			this.label10.Text="内盒装量";
			// 
			// label36
			// 
			this.label36.AutoSize=true;
			this.label36.Location=new System.Drawing.Point(224,105);
			this.label36.Name="label36";
			this.label36.Size=new System.Drawing.Size(17,12);
			this.label36.TabIndex=52;
			this.label36.Text="kg";
			// 
			// label35
			// 
			this.label35.AutoSize=true;
			this.label35.Location=new System.Drawing.Point(104,105);
			this.label35.Name="label35";
			this.label35.Size=new System.Drawing.Size(17,12);
			this.label35.TabIndex=51;
			this.label35.Text="kg";
			// 
			// label34
			// 
			this.label34.AutoSize=true;
			this.label34.Location=new System.Drawing.Point(135,105);
			this.label34.Name="label34";
			this.label34.Size=new System.Drawing.Size(29,12);
			this.label34.TabIndex=50;
			this.label34.Text="净重";
			// 
			// label33
			// 
			this.label33.AutoSize=true;
			this.label33.Location=new System.Drawing.Point(9,105);
			this.label33.Name="label33";
			this.label33.Size=new System.Drawing.Size(29,12);
			this.label33.TabIndex=49;
			this.label33.Text="毛重";
			// 
			// label32
			// 
			this.label32.Location=new System.Drawing.Point(234,75);
			this.label32.Name="label32";
			this.label32.Size=new System.Drawing.Size(29,26);
			this.label32.TabIndex=48;
			this.label32.Text="外箱\r\n装量";
			// 
			// label31
			// 
			this.label31.AutoSize=true;
			this.label31.Location=new System.Drawing.Point(135,80);
			this.label31.Name="label31";
			this.label31.Size=new System.Drawing.Size(29,12);
			this.label31.TabIndex=47;
			this.label31.Text="中盒";
			// 
			// label30
			// 
			this.label30.Location=new System.Drawing.Point(7,73);
			this.label30.Name="label30";
			this.label30.Size=new System.Drawing.Size(29,32);
			this.label30.TabIndex=46;
			this.label30.Text="每箱\r\n内盒数";
			// 
			// txtPrd_NW
			// 
			this.txtPrd_NW.Location=new System.Drawing.Point(166,101);
			this.txtPrd_NW.Name="txtPrd_NW";
			this.txtPrd_NW.Size=new System.Drawing.Size(55,21);
			this.txtPrd_NW.TabIndex=45;
			this.txtPrd_NW.Leave+=new System.EventHandler(this.txtPrd_NW_Leave);
			// 
			// txtPrd_GW
			// 
			this.txtPrd_GW.Location=new System.Drawing.Point(47,101);
			this.txtPrd_GW.Name="txtPrd_GW";
			this.txtPrd_GW.Size=new System.Drawing.Size(54,21);
			this.txtPrd_GW.TabIndex=44;
			this.txtPrd_GW.Leave+=new System.EventHandler(this.txtPrd_GW_Leave);
			// 
			// txtPrd_Ctn
			// 
			this.txtPrd_Ctn.Location=new System.Drawing.Point(269,76);
			this.txtPrd_Ctn.Name="txtPrd_Ctn";
			this.txtPrd_Ctn.Size=new System.Drawing.Size(65,21);
			this.txtPrd_Ctn.TabIndex=43;
			// 
			// txtPrd_Middle
			// 
			this.txtPrd_Middle.Location=new System.Drawing.Point(166,76);
			this.txtPrd_Middle.Name="txtPrd_Middle";
			this.txtPrd_Middle.Size=new System.Drawing.Size(55,21);
			this.txtPrd_Middle.TabIndex=42;
			// 
			// txtPrd_Inner
			// 
			this.txtPrd_Inner.Location=new System.Drawing.Point(47,76);
			this.txtPrd_Inner.Name="txtPrd_Inner";
			this.txtPrd_Inner.Size=new System.Drawing.Size(54,21);
			this.txtPrd_Inner.TabIndex=41;
			// 
			// label29
			// 
			this.label29.AutoSize=true;
			this.label29.Location=new System.Drawing.Point(279,48);
			this.label29.Name="label29";
			this.label29.Size=new System.Drawing.Size(41,12);
			this.label29.TabIndex=40;
			this.label29.Text="立方米";
			// 
			// txtPrd_Vol
			// 
			this.txtPrd_Vol.Location=new System.Drawing.Point(205,45);
			this.txtPrd_Vol.Name="txtPrd_Vol";
			this.txtPrd_Vol.Size=new System.Drawing.Size(66,21);
			this.txtPrd_Vol.TabIndex=39;
			this.txtPrd_Vol.Leave+=new System.EventHandler(this.txtPrd_Vol_Leave);
			// 
			// label28
			// 
			this.label28.AutoSize=true;
			this.label28.Location=new System.Drawing.Point(183,48);
			this.label28.Name="label28";
			this.label28.Size=new System.Drawing.Size(11,12);
			this.label28.TabIndex=38;
			this.label28.Text="=";
			// 
			// label24
			// 
			this.label24.AutoSize=true;
			this.label24.Location=new System.Drawing.Point(135,48);
			this.label24.Name="label24";
			this.label24.Size=new System.Drawing.Size(11,12);
			this.label24.TabIndex=37;
			this.label24.Text="X";
			// 
			// label25
			// 
			this.label25.AutoSize=true;
			this.label25.Location=new System.Drawing.Point(90,48);
			this.label25.Name="label25";
			this.label25.Size=new System.Drawing.Size(11,12);
			this.label25.TabIndex=36;
			this.label25.Text="X";
			// 
			// txtPrd_h
			// 
			this.txtPrd_h.Location=new System.Drawing.Point(149,44);
			this.txtPrd_h.Name="txtPrd_h";
			this.txtPrd_h.Size=new System.Drawing.Size(28,21);
			this.txtPrd_h.TabIndex=35;
			this.txtPrd_h.Leave+=new System.EventHandler(this.txtPrd_h_Leave);
			// 
			// txtPrd_w
			// 
			this.txtPrd_w.Location=new System.Drawing.Point(104,44);
			this.txtPrd_w.Name="txtPrd_w";
			this.txtPrd_w.Size=new System.Drawing.Size(28,21);
			this.txtPrd_w.TabIndex=34;
			this.txtPrd_w.Leave+=new System.EventHandler(this.txtPrd_w_Leave);
			// 
			// txtPrd_l
			// 
			this.txtPrd_l.Location=new System.Drawing.Point(59,44);
			this.txtPrd_l.Name="txtPrd_l";
			this.txtPrd_l.Size=new System.Drawing.Size(28,21);
			this.txtPrd_l.TabIndex=33;
			this.txtPrd_l.Leave+=new System.EventHandler(this.txtPrd_l_Leave);
			// 
			// label26
			// 
			this.label26.AutoSize=true;
			this.label26.Location=new System.Drawing.Point(5,48);
			this.label26.Name="label26";
			this.label26.Size=new System.Drawing.Size(53,12);
			this.label26.TabIndex=32;
			this.label26.Text="长宽高CM";
			// 
			// button11
			// 
			this.button11.Location=new System.Drawing.Point(311,14);
			this.button11.Margin=new System.Windows.Forms.Padding(0);
			this.button11.Name="button11";
			this.button11.Size=new System.Drawing.Size(23,23);
			this.button11.TabIndex=31;
			this.button11.Text="...";
			this.button11.UseVisualStyleBackColor=true;
			this.button11.Click+=new System.EventHandler(this.button11_Click);
			// 
			// txtPackingTypeE
			// 
			this.txtPackingTypeE.Location=new System.Drawing.Point(180,14);
			this.txtPackingTypeE.Name="txtPackingTypeE";
			this.txtPackingTypeE.Size=new System.Drawing.Size(125,21);
			this.txtPackingTypeE.TabIndex=30;
			// 
			// txtPackingType
			// 
			this.txtPackingType.Location=new System.Drawing.Point(59,14);
			this.txtPackingType.Name="txtPackingType";
			this.txtPackingType.Size=new System.Drawing.Size(120,21);
			this.txtPackingType.TabIndex=29;
			// 
			// label27
			// 
			this.label27.AutoSize=true;
			this.label27.Location=new System.Drawing.Point(6,17);
			this.label27.Name="label27";
			this.label27.Size=new System.Drawing.Size(53,12);
			this.label27.TabIndex=28;
			this.label27.Text="包装方式";
			// 
			// groupBox5
			// 
			this.groupBox5.Controls.Add(this.label19);
			this.groupBox5.Controls.Add(this.label20);
			this.groupBox5.Controls.Add(this.button9);
			this.groupBox5.Controls.Add(this.txtPrd_MiddleUnitE);
			this.groupBox5.Controls.Add(this.txtPrd_MiddleUnit);
			this.groupBox5.Controls.Add(this.label21);
			this.groupBox5.Controls.Add(this.txtMBox_h);
			this.groupBox5.Controls.Add(this.txtMBox_w);
			this.groupBox5.Controls.Add(this.txtMBox_l);
			this.groupBox5.Controls.Add(this.label22);
			this.groupBox5.Controls.Add(this.button10);
			this.groupBox5.Controls.Add(this.txtMPackingTypeE);
			this.groupBox5.Controls.Add(this.txtMPackingType);
			this.groupBox5.Controls.Add(this.label23);
			this.groupBox5.Location=new System.Drawing.Point(9,85);
			this.groupBox5.Name="groupBox5";
			this.groupBox5.Size=new System.Drawing.Size(348,72);
			this.groupBox5.TabIndex=1;
			this.groupBox5.TabStop=false;
			this.groupBox5.Text="中盒";
			// 
			// label19
			// 
			this.label19.AutoSize=true;
			this.label19.Location=new System.Drawing.Point(136,50);
			this.label19.Name="label19";
			this.label19.Size=new System.Drawing.Size(11,12);
			this.label19.TabIndex=27;
			this.label19.Text="X";
			// 
			// label20
			// 
			this.label20.AutoSize=true;
			this.label20.Location=new System.Drawing.Point(91,50);
			this.label20.Name="label20";
			this.label20.Size=new System.Drawing.Size(11,12);
			this.label20.TabIndex=26;
			this.label20.Text="X";
			// 
			// button9
			// 
			this.button9.Location=new System.Drawing.Point(312,45);
			this.button9.Name="button9";
			this.button9.Size=new System.Drawing.Size(23,23);
			this.button9.TabIndex=25;
			this.button9.Text="...";
			this.button9.UseVisualStyleBackColor=true;
			this.button9.Click+=new System.EventHandler(this.button9_Click);
			// 
			// txtPrd_MiddleUnitE
			// 
			this.txtPrd_MiddleUnitE.Location=new System.Drawing.Point(271,46);
			this.txtPrd_MiddleUnitE.Margin=new System.Windows.Forms.Padding(0);
			this.txtPrd_MiddleUnitE.Name="txtPrd_MiddleUnitE";
			this.txtPrd_MiddleUnitE.Size=new System.Drawing.Size(35,21);
			this.txtPrd_MiddleUnitE.TabIndex=24;
			// 
			// txtPrd_MiddleUnit
			// 
			this.txtPrd_MiddleUnit.Location=new System.Drawing.Point(236,46);
			this.txtPrd_MiddleUnit.Margin=new System.Windows.Forms.Padding(0);
			this.txtPrd_MiddleUnit.Name="txtPrd_MiddleUnit";
			this.txtPrd_MiddleUnit.Size=new System.Drawing.Size(35,21);
			this.txtPrd_MiddleUnit.TabIndex=23;
			// 
			// label21
			// 
			this.label21.AutoSize=true;
			this.label21.Location=new System.Drawing.Point(183,50);
			this.label21.Margin=new System.Windows.Forms.Padding(0);
			this.label21.Name="label21";
			this.label21.Size=new System.Drawing.Size(53,12);
			this.label21.TabIndex=22;
			this.label21.Text="中英单位";
			// 
			// txtMBox_h
			// 
			this.txtMBox_h.Location=new System.Drawing.Point(150,46);
			this.txtMBox_h.Name="txtMBox_h";
			this.txtMBox_h.Size=new System.Drawing.Size(28,21);
			this.txtMBox_h.TabIndex=21;
			this.txtMBox_h.Leave+=new System.EventHandler(this.txtMBox_h_Leave);
			// 
			// txtMBox_w
			// 
			this.txtMBox_w.Location=new System.Drawing.Point(105,46);
			this.txtMBox_w.Name="txtMBox_w";
			this.txtMBox_w.Size=new System.Drawing.Size(28,21);
			this.txtMBox_w.TabIndex=20;
			this.txtMBox_w.Leave+=new System.EventHandler(this.txtMBox_w_Leave);
			// 
			// txtMBox_l
			// 
			this.txtMBox_l.Location=new System.Drawing.Point(60,46);
			this.txtMBox_l.Name="txtMBox_l";
			this.txtMBox_l.Size=new System.Drawing.Size(28,21);
			this.txtMBox_l.TabIndex=19;
			this.txtMBox_l.Leave+=new System.EventHandler(this.txtMBox_l_Leave);
			// 
			// label22
			// 
			this.label22.AutoSize=true;
			this.label22.Location=new System.Drawing.Point(6,50);
			this.label22.Name="label22";
			this.label22.Size=new System.Drawing.Size(53,12);
			this.label22.TabIndex=18;
			this.label22.Text="长宽高CM";
			// 
			// button10
			// 
			this.button10.Location=new System.Drawing.Point(312,16);
			this.button10.Margin=new System.Windows.Forms.Padding(0);
			this.button10.Name="button10";
			this.button10.Size=new System.Drawing.Size(23,23);
			this.button10.TabIndex=17;
			this.button10.Text="...";
			this.button10.UseVisualStyleBackColor=true;
			this.button10.Click+=new System.EventHandler(this.button10_Click);
			// 
			// txtMPackingTypeE
			// 
			this.txtMPackingTypeE.Location=new System.Drawing.Point(181,16);
			this.txtMPackingTypeE.Name="txtMPackingTypeE";
			this.txtMPackingTypeE.Size=new System.Drawing.Size(125,21);
			this.txtMPackingTypeE.TabIndex=16;
			// 
			// txtMPackingType
			// 
			this.txtMPackingType.Location=new System.Drawing.Point(60,16);
			this.txtMPackingType.Name="txtMPackingType";
			this.txtMPackingType.Size=new System.Drawing.Size(120,21);
			this.txtMPackingType.TabIndex=15;
			// 
			// label23
			// 
			this.label23.AutoSize=true;
			this.label23.Location=new System.Drawing.Point(7,19);
			this.label23.Name="label23";
			this.label23.Size=new System.Drawing.Size(53,12);
			this.label23.TabIndex=14;
			this.label23.Text="包装方式";
			// 
			// groupBox4
			// 
			this.groupBox4.Controls.Add(this.label18);
			this.groupBox4.Controls.Add(this.label17);
			this.groupBox4.Controls.Add(this.button8);
			this.groupBox4.Controls.Add(this.txtPrd_InnerUnitE);
			this.groupBox4.Controls.Add(this.txtPrd_InnerUnit);
			this.groupBox4.Controls.Add(this.label16);
			this.groupBox4.Controls.Add(this.txtBox_h);
			this.groupBox4.Controls.Add(this.txtBox_w);
			this.groupBox4.Controls.Add(this.txtBox_l);
			this.groupBox4.Controls.Add(this.label15);
			this.groupBox4.Controls.Add(this.button7);
			this.groupBox4.Controls.Add(this.txtIPackingTypeE);
			this.groupBox4.Controls.Add(this.txtIPackingType);
			this.groupBox4.Controls.Add(this.label14);
			this.groupBox4.Location=new System.Drawing.Point(9,6);
			this.groupBox4.Name="groupBox4";
			this.groupBox4.Size=new System.Drawing.Size(348,73);
			this.groupBox4.TabIndex=0;
			this.groupBox4.TabStop=false;
			this.groupBox4.Text="内盒";
			// 
			// label18
			// 
			this.label18.AutoSize=true;
			this.label18.Location=new System.Drawing.Point(136,52);
			this.label18.Name="label18";
			this.label18.Size=new System.Drawing.Size(11,12);
			this.label18.TabIndex=13;
			this.label18.Text="X";
			// 
			// label17
			// 
			this.label17.AutoSize=true;
			this.label17.Location=new System.Drawing.Point(91,52);
			this.label17.Name="label17";
			this.label17.Size=new System.Drawing.Size(11,12);
			this.label17.TabIndex=12;
			this.label17.Text="X";
			// 
			// button8
			// 
			this.button8.Location=new System.Drawing.Point(312,47);
			this.button8.Name="button8";
			this.button8.Size=new System.Drawing.Size(23,23);
			this.button8.TabIndex=11;
			this.button8.Text="...";
			this.button8.UseVisualStyleBackColor=true;
			this.button8.Click+=new System.EventHandler(this.button8_Click);
			// 
			// txtPrd_InnerUnitE
			// 
			this.txtPrd_InnerUnitE.Location=new System.Drawing.Point(271,48);
			this.txtPrd_InnerUnitE.Margin=new System.Windows.Forms.Padding(0);
			this.txtPrd_InnerUnitE.Name="txtPrd_InnerUnitE";
			this.txtPrd_InnerUnitE.Size=new System.Drawing.Size(35,21);
			this.txtPrd_InnerUnitE.TabIndex=10;
			// 
			// txtPrd_InnerUnit
			// 
			this.txtPrd_InnerUnit.Location=new System.Drawing.Point(236,48);
			this.txtPrd_InnerUnit.Margin=new System.Windows.Forms.Padding(0);
			this.txtPrd_InnerUnit.Name="txtPrd_InnerUnit";
			this.txtPrd_InnerUnit.Size=new System.Drawing.Size(35,21);
			this.txtPrd_InnerUnit.TabIndex=9;
			// 
			// label16
			// 
			this.label16.AutoSize=true;
			this.label16.Location=new System.Drawing.Point(183,52);
			this.label16.Margin=new System.Windows.Forms.Padding(0);
			this.label16.Name="label16";
			this.label16.Size=new System.Drawing.Size(53,12);
			this.label16.TabIndex=8;
			this.label16.Text="中英单位";
			// 
			// txtBox_h
			// 
			this.txtBox_h.Location=new System.Drawing.Point(150,48);
			this.txtBox_h.Name="txtBox_h";
			this.txtBox_h.Size=new System.Drawing.Size(28,21);
			this.txtBox_h.TabIndex=7;
			this.txtBox_h.Leave+=new System.EventHandler(this.txtBox_h_Leave);
			// 
			// txtBox_w
			// 
			this.txtBox_w.Location=new System.Drawing.Point(105,48);
			this.txtBox_w.Name="txtBox_w";
			this.txtBox_w.Size=new System.Drawing.Size(28,21);
			this.txtBox_w.TabIndex=6;
			this.txtBox_w.Leave+=new System.EventHandler(this.txtBox_w_Leave);
			// 
			// txtBox_l
			// 
			this.txtBox_l.Location=new System.Drawing.Point(60,48);
			this.txtBox_l.Name="txtBox_l";
			this.txtBox_l.Size=new System.Drawing.Size(28,21);
			this.txtBox_l.TabIndex=5;
			this.txtBox_l.Leave+=new System.EventHandler(this.txtBox_l_Leave);
			// 
			// label15
			// 
			this.label15.AutoSize=true;
			this.label15.Location=new System.Drawing.Point(6,52);
			this.label15.Name="label15";
			this.label15.Size=new System.Drawing.Size(53,12);
			this.label15.TabIndex=4;
			this.label15.Text="长宽高CM";
			// 
			// button7
			// 
			this.button7.Location=new System.Drawing.Point(312,18);
			this.button7.Margin=new System.Windows.Forms.Padding(0);
			this.button7.Name="button7";
			this.button7.Size=new System.Drawing.Size(23,23);
			this.button7.TabIndex=3;
			this.button7.Text="...";
			this.button7.UseVisualStyleBackColor=true;
			this.button7.Click+=new System.EventHandler(this.button7_Click);
			// 
			// txtIPackingTypeE
			// 
			this.txtIPackingTypeE.Location=new System.Drawing.Point(181,18);
			this.txtIPackingTypeE.Name="txtIPackingTypeE";
			this.txtIPackingTypeE.Size=new System.Drawing.Size(125,21);
			this.txtIPackingTypeE.TabIndex=2;
			// 
			// txtIPackingType
			// 
			this.txtIPackingType.Location=new System.Drawing.Point(60,18);
			this.txtIPackingType.Name="txtIPackingType";
			this.txtIPackingType.Size=new System.Drawing.Size(120,21);
			this.txtIPackingType.TabIndex=1;
			// 
			// label14
			// 
			this.label14.AutoSize=true;
			this.label14.Location=new System.Drawing.Point(7,21);
			this.label14.Name="label14";
			this.label14.Size=new System.Drawing.Size(53,12);
			this.label14.TabIndex=0;
			this.label14.Text="包装方式";
			// 
			// tabPage5
			// 
			this.tabPage5.Controls.Add(this.groupBox13);
			this.tabPage5.Controls.Add(this.groupBox12);
			this.tabPage5.Controls.Add(this.groupBox7);
			this.tabPage5.Location=new System.Drawing.Point(4,21);
			this.tabPage5.Name="tabPage5";
			this.tabPage5.Padding=new System.Windows.Forms.Padding(3);
			this.tabPage5.Size=new System.Drawing.Size(601,301);
			this.tabPage5.TabIndex=4;
			this.tabPage5.Text="类别";
			this.tabPage5.UseVisualStyleBackColor=true;
			// 
			// groupBox13
			// 
			this.groupBox13.Controls.Add(this.radioButton2);
			this.groupBox13.Controls.Add(this.radioButton1);
			this.groupBox13.Location=new System.Drawing.Point(6,9);
			this.groupBox13.Name="groupBox13";
			this.groupBox13.Size=new System.Drawing.Size(82,100);
			this.groupBox13.TabIndex=6;
			this.groupBox13.TabStop=false;
			this.groupBox13.Text="类型";
			// 
			// radioButton2
			// 
			this.radioButton2.AutoSize=true;
			this.radioButton2.Location=new System.Drawing.Point(6,60);
			this.radioButton2.Name="radioButton2";
			this.radioButton2.Size=new System.Drawing.Size(71,16);
			this.radioButton2.TabIndex=1;
			this.radioButton2.TabStop=true;
			this.radioButton2.Text="线性类型";
			this.radioButton2.UseVisualStyleBackColor=true;
			this.radioButton2.CheckedChanged+=new System.EventHandler(this.radioButton2_CheckedChanged);
			// 
			// radioButton1
			// 
			this.radioButton1.AutoSize=true;
			this.radioButton1.Location=new System.Drawing.Point(6,25);
			this.radioButton1.Name="radioButton1";
			this.radioButton1.Size=new System.Drawing.Size(71,16);
			this.radioButton1.TabIndex=0;
			this.radioButton1.TabStop=true;
			this.radioButton1.Text="交叉类型";
			this.radioButton1.UseVisualStyleBackColor=true;
			this.radioButton1.CheckedChanged+=new System.EventHandler(this.radioButton1_CheckedChanged);
			// 
			// groupBox12
			// 
			this.groupBox12.Controls.Add(this.label9);
			this.groupBox12.Controls.Add(this.btnLiner);
			this.groupBox12.Controls.Add(this.txtTreeId);
			this.groupBox12.Location=new System.Drawing.Point(390,12);
			this.groupBox12.Name="groupBox12";
			this.groupBox12.Size=new System.Drawing.Size(200,289);
			this.groupBox12.TabIndex=5;
			this.groupBox12.TabStop=false;
			this.groupBox12.Text="线性分类";
			// 
			// label9
			// 
			this.label9.AutoSize=true;
			this.label9.Location=new System.Drawing.Point(9,126);
			this.label9.Name="label9";
			this.label9.Size=new System.Drawing.Size(0,12);
			this.label9.TabIndex=2;
			this.label9.Visible=false;
			// 
			// btnLiner
			// 
			this.btnLiner.Location=new System.Drawing.Point(169,78);
			this.btnLiner.Name="btnLiner";
			this.btnLiner.Size=new System.Drawing.Size(25,23);
			this.btnLiner.TabIndex=1;
			this.btnLiner.Text="...";
			this.btnLiner.UseVisualStyleBackColor=true;
			this.btnLiner.Click+=new System.EventHandler(this.btnLiner_Click);
			// 
			// txtTreeId
			// 
			this.txtTreeId.Location=new System.Drawing.Point(6,79);
			this.txtTreeId.Name="txtTreeId";
			this.txtTreeId.ReadOnly=true;
			this.txtTreeId.Size=new System.Drawing.Size(163,21);
			this.txtTreeId.TabIndex=0;
			// 
			// groupBox7
			// 
			this.groupBox7.Controls.Add(this.button19);
			this.groupBox7.Controls.Add(this.txtClass8E);
			this.groupBox7.Controls.Add(this.txtClass8);
			this.groupBox7.Controls.Add(this.Class8);
			this.groupBox7.Controls.Add(this.button18);
			this.groupBox7.Controls.Add(this.txtClass7E);
			this.groupBox7.Controls.Add(this.txtClass7);
			this.groupBox7.Controls.Add(this.Class7);
			this.groupBox7.Controls.Add(this.button17);
			this.groupBox7.Controls.Add(this.txtClass6E);
			this.groupBox7.Controls.Add(this.txtClass6);
			this.groupBox7.Controls.Add(this.Class6);
			this.groupBox7.Controls.Add(this.button16);
			this.groupBox7.Controls.Add(this.txtClass5E);
			this.groupBox7.Controls.Add(this.txtClass5);
			this.groupBox7.Controls.Add(this.Class5);
			this.groupBox7.Controls.Add(this.button15);
			this.groupBox7.Controls.Add(this.txtClass4E);
			this.groupBox7.Controls.Add(this.txtClass4);
			this.groupBox7.Controls.Add(this.Class4);
			this.groupBox7.Controls.Add(this.button14);
			this.groupBox7.Controls.Add(this.txtClass3E);
			this.groupBox7.Controls.Add(this.txtClass3);
			this.groupBox7.Controls.Add(this.Class3);
			this.groupBox7.Controls.Add(this.button13);
			this.groupBox7.Controls.Add(this.txtClass2E);
			this.groupBox7.Controls.Add(this.txtClass2);
			this.groupBox7.Controls.Add(this.Class2);
			this.groupBox7.Controls.Add(this.button12);
			this.groupBox7.Controls.Add(this.txtClass1E);
			this.groupBox7.Controls.Add(this.txtClass1);
			this.groupBox7.Controls.Add(this.Class1);
			this.groupBox7.Location=new System.Drawing.Point(94,9);
			this.groupBox7.Name="groupBox7";
			this.groupBox7.Size=new System.Drawing.Size(290,289);
			this.groupBox7.TabIndex=4;
			this.groupBox7.TabStop=false;
			this.groupBox7.Text="交叉分类";
			// 
			// button19
			// 
			this.button19.Location=new System.Drawing.Point(261,256);
			this.button19.Margin=new System.Windows.Forms.Padding(0);
			this.button19.Name="button19";
			this.button19.Size=new System.Drawing.Size(23,23);
			this.button19.TabIndex=31;
			this.button19.Text="...";
			this.button19.UseVisualStyleBackColor=true;
			this.button19.Click+=new System.EventHandler(this.button19_Click);
			// 
			// txtClass8E
			// 
			this.txtClass8E.Location=new System.Drawing.Point(171,257);
			this.txtClass8E.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass8E.Name="txtClass8E";
			this.txtClass8E.Size=new System.Drawing.Size(90,21);
			this.txtClass8E.TabIndex=30;
			this.txtClass8E.Tag="CField8";
			// 
			// txtClass8
			// 
			this.txtClass8.Location=new System.Drawing.Point(81,257);
			this.txtClass8.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass8.Name="txtClass8";
			this.txtClass8.Size=new System.Drawing.Size(90,21);
			this.txtClass8.TabIndex=29;
			this.txtClass8.Tag="CField8";
			// 
			// Class8
			// 
			this.Class8.AutoSize=true;
			this.Class8.Location=new System.Drawing.Point(6,261);
			this.Class8.Name="Class8";
			this.Class8.Size=new System.Drawing.Size(29,12);
			this.Class8.TabIndex=28;
			this.Class8.Text="类型";
			// 
			// button18
			// 
			this.button18.Location=new System.Drawing.Point(261,222);
			this.button18.Margin=new System.Windows.Forms.Padding(0);
			this.button18.Name="button18";
			this.button18.Size=new System.Drawing.Size(23,23);
			this.button18.TabIndex=27;
			this.button18.Text="...";
			this.button18.UseVisualStyleBackColor=true;
			this.button18.Click+=new System.EventHandler(this.button18_Click);
			// 
			// txtClass7E
			// 
			this.txtClass7E.Location=new System.Drawing.Point(171,223);
			this.txtClass7E.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass7E.Name="txtClass7E";
			this.txtClass7E.Size=new System.Drawing.Size(90,21);
			this.txtClass7E.TabIndex=26;
			this.txtClass7E.Tag="CField7";
			// 
			// txtClass7
			// 
			this.txtClass7.Location=new System.Drawing.Point(81,223);
			this.txtClass7.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass7.Name="txtClass7";
			this.txtClass7.Size=new System.Drawing.Size(90,21);
			this.txtClass7.TabIndex=25;
			this.txtClass7.Tag="CField7";
			// 
			// Class7
			// 
			this.Class7.AutoSize=true;
			this.Class7.Location=new System.Drawing.Point(6,227);
			this.Class7.Name="Class7";
			this.Class7.Size=new System.Drawing.Size(29,12);
			this.Class7.TabIndex=24;
			this.Class7.Text="类型";
			// 
			// button17
			// 
			this.button17.Location=new System.Drawing.Point(261,188);
			this.button17.Margin=new System.Windows.Forms.Padding(0);
			this.button17.Name="button17";
			this.button17.Size=new System.Drawing.Size(23,23);
			this.button17.TabIndex=23;
			this.button17.Text="...";
			this.button17.UseVisualStyleBackColor=true;
			this.button17.Click+=new System.EventHandler(this.button17_Click);
			// 
			// txtClass6E
			// 
			this.txtClass6E.Location=new System.Drawing.Point(171,189);
			this.txtClass6E.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass6E.Name="txtClass6E";
			this.txtClass6E.Size=new System.Drawing.Size(90,21);
			this.txtClass6E.TabIndex=22;
			this.txtClass6E.Tag="CField6";
			// 
			// txtClass6
			// 
			this.txtClass6.Location=new System.Drawing.Point(81,189);
			this.txtClass6.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass6.Name="txtClass6";
			this.txtClass6.Size=new System.Drawing.Size(90,21);
			this.txtClass6.TabIndex=21;
			this.txtClass6.Tag="CField6";
			// 
			// Class6
			// 
			this.Class6.AutoSize=true;
			this.Class6.Location=new System.Drawing.Point(6,193);
			this.Class6.Name="Class6";
			this.Class6.Size=new System.Drawing.Size(29,12);
			this.Class6.TabIndex=20;
			this.Class6.Text="类型";
			// 
			// button16
			// 
			this.button16.Location=new System.Drawing.Point(261,154);
			this.button16.Margin=new System.Windows.Forms.Padding(0);
			this.button16.Name="button16";
			this.button16.Size=new System.Drawing.Size(23,23);
			this.button16.TabIndex=19;
			this.button16.Text="...";
			this.button16.UseVisualStyleBackColor=true;
			this.button16.Click+=new System.EventHandler(this.button16_Click);
			// 
			// txtClass5E
			// 
			this.txtClass5E.Location=new System.Drawing.Point(171,155);
			this.txtClass5E.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass5E.Name="txtClass5E";
			this.txtClass5E.Size=new System.Drawing.Size(90,21);
			this.txtClass5E.TabIndex=18;
			this.txtClass5E.Tag="CField5";
			// 
			// txtClass5
			// 
			this.txtClass5.Location=new System.Drawing.Point(81,155);
			this.txtClass5.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass5.Name="txtClass5";
			this.txtClass5.Size=new System.Drawing.Size(90,21);
			this.txtClass5.TabIndex=17;
			this.txtClass5.Tag="CField5";
			// 
			// Class5
			// 
			this.Class5.AutoSize=true;
			this.Class5.Location=new System.Drawing.Point(6,159);
			this.Class5.Name="Class5";
			this.Class5.Size=new System.Drawing.Size(29,12);
			this.Class5.TabIndex=16;
			this.Class5.Text="类型";
			// 
			// button15
			// 
			this.button15.Location=new System.Drawing.Point(261,120);
			this.button15.Margin=new System.Windows.Forms.Padding(0);
			this.button15.Name="button15";
			this.button15.Size=new System.Drawing.Size(23,23);
			this.button15.TabIndex=15;
			this.button15.Text="...";
			this.button15.UseVisualStyleBackColor=true;
			this.button15.Click+=new System.EventHandler(this.button15_Click);
			// 
			// txtClass4E
			// 
			this.txtClass4E.Location=new System.Drawing.Point(171,121);
			this.txtClass4E.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass4E.Name="txtClass4E";
			this.txtClass4E.Size=new System.Drawing.Size(90,21);
			this.txtClass4E.TabIndex=14;
			this.txtClass4E.Tag="CField4";
			// 
			// txtClass4
			// 
			this.txtClass4.Location=new System.Drawing.Point(81,121);
			this.txtClass4.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass4.Name="txtClass4";
			this.txtClass4.Size=new System.Drawing.Size(90,21);
			this.txtClass4.TabIndex=13;
			this.txtClass4.Tag="CField4";
			// 
			// Class4
			// 
			this.Class4.AutoSize=true;
			this.Class4.Location=new System.Drawing.Point(6,125);
			this.Class4.Name="Class4";
			this.Class4.Size=new System.Drawing.Size(29,12);
			this.Class4.TabIndex=12;
			this.Class4.Text="类型";
			// 
			// button14
			// 
			this.button14.Location=new System.Drawing.Point(261,86);
			this.button14.Margin=new System.Windows.Forms.Padding(0);
			this.button14.Name="button14";
			this.button14.Size=new System.Drawing.Size(23,23);
			this.button14.TabIndex=11;
			this.button14.Text="...";
			this.button14.UseVisualStyleBackColor=true;
			this.button14.Click+=new System.EventHandler(this.button14_Click);
			// 
			// txtClass3E
			// 
			this.txtClass3E.Location=new System.Drawing.Point(171,87);
			this.txtClass3E.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass3E.Name="txtClass3E";
			this.txtClass3E.Size=new System.Drawing.Size(90,21);
			this.txtClass3E.TabIndex=10;
			this.txtClass3E.Tag="CField3";
			// 
			// txtClass3
			// 
			this.txtClass3.Location=new System.Drawing.Point(81,87);
			this.txtClass3.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass3.Name="txtClass3";
			this.txtClass3.Size=new System.Drawing.Size(90,21);
			this.txtClass3.TabIndex=9;
			this.txtClass3.Tag="CField3";
			// 
			// Class3
			// 
			this.Class3.AutoSize=true;
			this.Class3.Location=new System.Drawing.Point(6,91);
			this.Class3.Name="Class3";
			this.Class3.Size=new System.Drawing.Size(29,12);
			this.Class3.TabIndex=8;
			this.Class3.Text="类型";
			// 
			// button13
			// 
			this.button13.Location=new System.Drawing.Point(261,53);
			this.button13.Margin=new System.Windows.Forms.Padding(0);
			this.button13.Name="button13";
			this.button13.Size=new System.Drawing.Size(23,23);
			this.button13.TabIndex=7;
			this.button13.Text="...";
			this.button13.UseVisualStyleBackColor=true;
			this.button13.Click+=new System.EventHandler(this.button13_Click);
			// 
			// txtClass2E
			// 
			this.txtClass2E.Location=new System.Drawing.Point(171,54);
			this.txtClass2E.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass2E.Name="txtClass2E";
			this.txtClass2E.Size=new System.Drawing.Size(90,21);
			this.txtClass2E.TabIndex=6;
			this.txtClass2E.Tag="CField2";
			// 
			// txtClass2
			// 
			this.txtClass2.Location=new System.Drawing.Point(81,54);
			this.txtClass2.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass2.Name="txtClass2";
			this.txtClass2.Size=new System.Drawing.Size(90,21);
			this.txtClass2.TabIndex=5;
			this.txtClass2.Tag="CField2";
			// 
			// Class2
			// 
			this.Class2.AutoSize=true;
			this.Class2.Location=new System.Drawing.Point(6,58);
			this.Class2.Name="Class2";
			this.Class2.Size=new System.Drawing.Size(29,12);
			this.Class2.TabIndex=4;
			this.Class2.Text="类型";
			// 
			// button12
			// 
			this.button12.Location=new System.Drawing.Point(261,18);
			this.button12.Margin=new System.Windows.Forms.Padding(0);
			this.button12.Name="button12";
			this.button12.Size=new System.Drawing.Size(23,23);
			this.button12.TabIndex=3;
			this.button12.Text="...";
			this.button12.UseVisualStyleBackColor=true;
			this.button12.Click+=new System.EventHandler(this.button12_Click);
			// 
			// txtClass1E
			// 
			this.txtClass1E.Location=new System.Drawing.Point(171,19);
			this.txtClass1E.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass1E.Name="txtClass1E";
			this.txtClass1E.Size=new System.Drawing.Size(90,21);
			this.txtClass1E.TabIndex=2;
			this.txtClass1E.Tag="CField1";
			// 
			// txtClass1
			// 
			this.txtClass1.Location=new System.Drawing.Point(81,19);
			this.txtClass1.Margin=new System.Windows.Forms.Padding(0);
			this.txtClass1.Name="txtClass1";
			this.txtClass1.Size=new System.Drawing.Size(90,21);
			this.txtClass1.TabIndex=1;
			this.txtClass1.Tag="CField1";
			// 
			// Class1
			// 
			this.Class1.AutoSize=true;
			this.Class1.Location=new System.Drawing.Point(6,23);
			this.Class1.Name="Class1";
			this.Class1.Size=new System.Drawing.Size(29,12);
			this.Class1.TabIndex=0;
			this.Class1.Text="类型";
			// 
			// tabPage2
			// 
			this.tabPage2.Controls.Add(this.groupBox11);
			this.tabPage2.Controls.Add(this.groupBox9);
			this.tabPage2.Controls.Add(this.txtCnote);
			this.tabPage2.Controls.Add(this.Cmeno);
			this.tabPage2.Controls.Add(this.txtCsum);
			this.tabPage2.Controls.Add(this.Csum);
			this.tabPage2.Controls.Add(this.groupBox8);
			this.tabPage2.Location=new System.Drawing.Point(4,21);
			this.tabPage2.Name="tabPage2";
			this.tabPage2.Padding=new System.Windows.Forms.Padding(3);
			this.tabPage2.Size=new System.Drawing.Size(601,301);
			this.tabPage2.TabIndex=1;
			this.tabPage2.Text="价格与成本";
			this.tabPage2.UseVisualStyleBackColor=true;
			// 
			// groupBox11
			// 
			this.groupBox11.Controls.Add(this.button5);
			this.groupBox11.Controls.Add(this.txtTerm);
			this.groupBox11.Controls.Add(this.txtTermParm);
			this.groupBox11.Controls.Add(this.label2);
			this.groupBox11.Controls.Add(this.label1);
			this.groupBox11.Location=new System.Drawing.Point(309,12);
			this.groupBox11.Name="groupBox11";
			this.groupBox11.Size=new System.Drawing.Size(299,77);
			this.groupBox11.TabIndex=6;
			this.groupBox11.TabStop=false;
			this.groupBox11.Text="条约类型及参数";
			// 
			// button5
			// 
			this.button5.Location=new System.Drawing.Point(105,29);
			this.button5.Name="button5";
			this.button5.Size=new System.Drawing.Size(23,23);
			this.button5.TabIndex=5;
			this.button5.Text="...";
			this.button5.UseVisualStyleBackColor=true;
			this.button5.Click+=new System.EventHandler(this.button5_Click);
			// 
			// txtTerm
			// 
			this.txtTerm.Location=new System.Drawing.Point(28,31);
			this.txtTerm.Name="txtTerm";
			this.txtTerm.Size=new System.Drawing.Size(71,21);
			this.txtTerm.TabIndex=3;
			// 
			// txtTermParm
			// 
			this.txtTermParm.Location=new System.Drawing.Point(200,31);
			this.txtTermParm.Name="txtTermParm";
			this.txtTermParm.Size=new System.Drawing.Size(85,21);
			this.txtTermParm.TabIndex=4;
			// 
			// label2
			// 
			this.label2.AutoSize=true;
			this.label2.Location=new System.Drawing.Point(150,34);
			this.label2.Name="label2";
			this.label2.Size=new System.Drawing.Size(29,12);
			this.label2.TabIndex=2;
			this.label2.Text="参数";
			// 
			// label1
			// 
			this.label1.AutoSize=true;
			this.label1.Location=new System.Drawing.Point(1,34);
			this.label1.Name="label1";
			this.label1.Size=new System.Drawing.Size(29,12);
			this.label1.TabIndex=1;
			this.label1.Text="条约";
			// 
			// groupBox9
			// 
			this.groupBox9.Controls.Add(this.txtP10);
			this.groupBox9.Controls.Add(this.txtP11);
			this.groupBox9.Controls.Add(this.txtP9);
			this.groupBox9.Controls.Add(this.txtP12);
			this.groupBox9.Controls.Add(this.txtP2);
			this.groupBox9.Controls.Add(this.txtP8);
			this.groupBox9.Controls.Add(this.txtP6);
			this.groupBox9.Controls.Add(this.txtP4);
			this.groupBox9.Controls.Add(this.txtP1);
			this.groupBox9.Controls.Add(this.txtP7);
			this.groupBox9.Controls.Add(this.txtP5);
			this.groupBox9.Controls.Add(this.txtP3);
			this.groupBox9.Controls.Add(this.P12);
			this.groupBox9.Controls.Add(this.P6);
			this.groupBox9.Controls.Add(this.P8);
			this.groupBox9.Controls.Add(this.P10);
			this.groupBox9.Controls.Add(this.P7);
			this.groupBox9.Controls.Add(this.P1);
			this.groupBox9.Controls.Add(this.P5);
			this.groupBox9.Controls.Add(this.P3);
			this.groupBox9.Controls.Add(this.P9);
			this.groupBox9.Controls.Add(this.P2);
			this.groupBox9.Controls.Add(this.P4);
			this.groupBox9.Controls.Add(this.P11);
			this.groupBox9.Location=new System.Drawing.Point(309,95);
			this.groupBox9.Name="groupBox9";
			this.groupBox9.Size=new System.Drawing.Size(299,200);
			this.groupBox9.TabIndex=5;
			this.groupBox9.TabStop=false;
			this.groupBox9.Text="价格";
			// 
			// txtP10
			// 
			this.txtP10.Location=new System.Drawing.Point(231,137);
			this.txtP10.Name="txtP10";
			this.txtP10.Size=new System.Drawing.Size(54,21);
			this.txtP10.TabIndex=29;
			this.txtP10.Leave+=new System.EventHandler(this.txtP10_Leave);
			// 
			// txtP11
			// 
			this.txtP11.Location=new System.Drawing.Point(90,167);
			this.txtP11.Name="txtP11";
			this.txtP11.Size=new System.Drawing.Size(54,21);
			this.txtP11.TabIndex=30;
			this.txtP11.Leave+=new System.EventHandler(this.txtP11_Leave);
			// 
			// txtP9
			// 
			this.txtP9.Location=new System.Drawing.Point(90,137);
			this.txtP9.Name="txtP9";
			this.txtP9.Size=new System.Drawing.Size(54,21);
			this.txtP9.TabIndex=28;
			this.txtP9.Leave+=new System.EventHandler(this.txtP9_Leave);
			// 
			// txtP12
			// 
			this.txtP12.Location=new System.Drawing.Point(231,167);
			this.txtP12.Name="txtP12";
			this.txtP12.Size=new System.Drawing.Size(54,21);
			this.txtP12.TabIndex=31;
			this.txtP12.Leave+=new System.EventHandler(this.txtP12_Leave);
			// 
			// txtP2
			// 
			this.txtP2.Location=new System.Drawing.Point(231,17);
			this.txtP2.Name="txtP2";
			this.txtP2.Size=new System.Drawing.Size(54,21);
			this.txtP2.TabIndex=21;
			this.txtP2.Leave+=new System.EventHandler(this.txtP2_Leave);
			// 
			// txtP8
			// 
			this.txtP8.Location=new System.Drawing.Point(231,107);
			this.txtP8.Name="txtP8";
			this.txtP8.Size=new System.Drawing.Size(54,21);
			this.txtP8.TabIndex=27;
			this.txtP8.Leave+=new System.EventHandler(this.txtP8_Leave);
			// 
			// txtP6
			// 
			this.txtP6.Location=new System.Drawing.Point(231,77);
			this.txtP6.Name="txtP6";
			this.txtP6.Size=new System.Drawing.Size(54,21);
			this.txtP6.TabIndex=25;
			this.txtP6.Leave+=new System.EventHandler(this.txtP6_Leave);
			// 
			// txtP4
			// 
			this.txtP4.Location=new System.Drawing.Point(231,47);
			this.txtP4.Name="txtP4";
			this.txtP4.Size=new System.Drawing.Size(54,21);
			this.txtP4.TabIndex=23;
			this.txtP4.Leave+=new System.EventHandler(this.txtP4_Leave);
			// 
			// txtP1
			// 
			this.txtP1.Location=new System.Drawing.Point(90,17);
			this.txtP1.Name="txtP1";
			this.txtP1.Size=new System.Drawing.Size(54,21);
			this.txtP1.TabIndex=20;
			this.txtP1.Leave+=new System.EventHandler(this.txtP1_Leave);
			// 
			// txtP7
			// 
			this.txtP7.Location=new System.Drawing.Point(90,107);
			this.txtP7.Name="txtP7";
			this.txtP7.Size=new System.Drawing.Size(54,21);
			this.txtP7.TabIndex=26;
			this.txtP7.Leave+=new System.EventHandler(this.txtP7_Leave);
			// 
			// txtP5
			// 
			this.txtP5.Location=new System.Drawing.Point(90,77);
			this.txtP5.Name="txtP5";
			this.txtP5.Size=new System.Drawing.Size(54,21);
			this.txtP5.TabIndex=24;
			this.txtP5.Leave+=new System.EventHandler(this.txtP5_Leave);
			// 
			// txtP3
			// 
			this.txtP3.Location=new System.Drawing.Point(90,47);
			this.txtP3.Name="txtP3";
			this.txtP3.Size=new System.Drawing.Size(54,21);
			this.txtP3.TabIndex=22;
			this.txtP3.Leave+=new System.EventHandler(this.txtP3_Leave);
			// 
			// P12
			// 
			this.P12.AutoSize=true;
			this.P12.Location=new System.Drawing.Point(150,170);
			this.P12.Name="P12";
			this.P12.Size=new System.Drawing.Size(29,12);
			this.P12.TabIndex=16;
			this.P12.Text="价格";
			// 
			// P6
			// 
			this.P6.AutoSize=true;
			this.P6.Location=new System.Drawing.Point(150,80);
			this.P6.Name="P6";
			this.P6.Size=new System.Drawing.Size(29,12);
			this.P6.TabIndex=15;
			this.P6.Text="价格";
			// 
			// P8
			// 
			this.P8.AutoSize=true;
			this.P8.Location=new System.Drawing.Point(150,110);
			this.P8.Name="P8";
			this.P8.Size=new System.Drawing.Size(29,12);
			this.P8.TabIndex=14;
			this.P8.Text="价格";
			// 
			// P10
			// 
			this.P10.AutoSize=true;
			this.P10.Location=new System.Drawing.Point(150,140);
			this.P10.Name="P10";
			this.P10.Size=new System.Drawing.Size(29,12);
			this.P10.TabIndex=13;
			this.P10.Text="价格";
			// 
			// P7
			// 
			this.P7.AutoSize=true;
			this.P7.Location=new System.Drawing.Point(1,110);
			this.P7.Name="P7";
			this.P7.Size=new System.Drawing.Size(29,12);
			this.P7.TabIndex=12;
			this.P7.Text="价格";
			// 
			// P1
			// 
			this.P1.AutoSize=true;
			this.P1.Location=new System.Drawing.Point(1,20);
			this.P1.Name="P1";
			this.P1.Size=new System.Drawing.Size(29,12);
			this.P1.TabIndex=11;
			this.P1.Text="价格";
			// 
			// P5
			// 
			this.P5.AutoSize=true;
			this.P5.Location=new System.Drawing.Point(1,80);
			this.P5.Name="P5";
			this.P5.Size=new System.Drawing.Size(29,12);
			this.P5.TabIndex=10;
			this.P5.Text="价格";
			// 
			// P3
			// 
			this.P3.AutoSize=true;
			this.P3.Location=new System.Drawing.Point(1,50);
			this.P3.Name="P3";
			this.P3.Size=new System.Drawing.Size(29,12);
			this.P3.TabIndex=9;
			this.P3.Text="价格";
			// 
			// P9
			// 
			this.P9.AutoSize=true;
			this.P9.Location=new System.Drawing.Point(1,140);
			this.P9.Name="P9";
			this.P9.Size=new System.Drawing.Size(29,12);
			this.P9.TabIndex=8;
			this.P9.Text="价格";
			// 
			// P2
			// 
			this.P2.AutoSize=true;
			this.P2.Location=new System.Drawing.Point(150,20);
			this.P2.Name="P2";
			this.P2.Size=new System.Drawing.Size(29,12);
			this.P2.TabIndex=7;
			this.P2.Text="价格";
			// 
			// P4
			// 
			this.P4.AutoSize=true;
			this.P4.Location=new System.Drawing.Point(150,50);
			this.P4.Name="P4";
			this.P4.Size=new System.Drawing.Size(29,12);
			this.P4.TabIndex=6;
			this.P4.Text="价格";
			// 
			// P11
			// 
			this.P11.AutoSize=true;
			this.P11.Location=new System.Drawing.Point(1,170);
			this.P11.Name="P11";
			this.P11.Size=new System.Drawing.Size(29,12);
			this.P11.TabIndex=5;
			this.P11.Text="价格";
			// 
			// txtCnote
			// 
			this.txtCnote.Location=new System.Drawing.Point(75,191);
			this.txtCnote.Multiline=true;
			this.txtCnote.Name="txtCnote";
			this.txtCnote.ScrollBars=System.Windows.Forms.ScrollBars.Vertical;
			this.txtCnote.Size=new System.Drawing.Size(228,104);
			this.txtCnote.TabIndex=17;
			// 
			// Cmeno
			// 
			this.Cmeno.AutoSize=true;
			this.Cmeno.Location=new System.Drawing.Point(12,194);
			this.Cmeno.Name="Cmeno";
			this.Cmeno.Size=new System.Drawing.Size(53,12);
			this.Cmeno.TabIndex=3;
			this.Cmeno.Text="成本备注";
			// 
			// txtCsum
			// 
			this.txtCsum.Location=new System.Drawing.Point(89,154);
			this.txtCsum.Name="txtCsum";
			this.txtCsum.Size=new System.Drawing.Size(68,21);
			this.txtCsum.TabIndex=16;
			this.txtCsum.Leave+=new System.EventHandler(this.txtCsum_Leave);
			// 
			// Csum
			// 
			this.Csum.AutoSize=true;
			this.Csum.Location=new System.Drawing.Point(10,157);
			this.Csum.Name="Csum";
			this.Csum.Size=new System.Drawing.Size(41,12);
			this.Csum.TabIndex=1;
			this.Csum.Text="总成本";
			// 
			// groupBox8
			// 
			this.groupBox8.Controls.Add(this.txtC2);
			this.groupBox8.Controls.Add(this.txtC8);
			this.groupBox8.Controls.Add(this.txtC7);
			this.groupBox8.Controls.Add(this.txtC5);
			this.groupBox8.Controls.Add(this.txtC6);
			this.groupBox8.Controls.Add(this.txtC4);
			this.groupBox8.Controls.Add(this.txtC3);
			this.groupBox8.Controls.Add(this.txtC1);
			this.groupBox8.Controls.Add(this.C5);
			this.groupBox8.Controls.Add(this.C3);
			this.groupBox8.Controls.Add(this.C7);
			this.groupBox8.Controls.Add(this.C8);
			this.groupBox8.Controls.Add(this.C2);
			this.groupBox8.Controls.Add(this.C4);
			this.groupBox8.Controls.Add(this.C6);
			this.groupBox8.Controls.Add(this.C1);
			this.groupBox8.Location=new System.Drawing.Point(6,6);
			this.groupBox8.Name="groupBox8";
			this.groupBox8.Size=new System.Drawing.Size(297,142);
			this.groupBox8.TabIndex=0;
			this.groupBox8.TabStop=false;
			this.groupBox8.Text="成本明细";
			// 
			// txtC2
			// 
			this.txtC2.Location=new System.Drawing.Point(232,23);
			this.txtC2.Name="txtC2";
			this.txtC2.Size=new System.Drawing.Size(54,21);
			this.txtC2.TabIndex=9;
			this.txtC2.Leave+=new System.EventHandler(this.txtC2_Leave);
			// 
			// txtC8
			// 
			this.txtC8.Location=new System.Drawing.Point(232,113);
			this.txtC8.Name="txtC8";
			this.txtC8.Size=new System.Drawing.Size(54,21);
			this.txtC8.TabIndex=15;
			this.txtC8.Leave+=new System.EventHandler(this.txtC8_Leave);
			// 
			// txtC7
			// 
			this.txtC7.Location=new System.Drawing.Point(83,113);
			this.txtC7.Name="txtC7";
			this.txtC7.Size=new System.Drawing.Size(54,21);
			this.txtC7.TabIndex=14;
			this.txtC7.Leave+=new System.EventHandler(this.txtC7_Leave);
			// 
			// txtC5
			// 
			this.txtC5.Location=new System.Drawing.Point(83,83);
			this.txtC5.Name="txtC5";
			this.txtC5.Size=new System.Drawing.Size(54,21);
			this.txtC5.TabIndex=12;
			this.txtC5.Leave+=new System.EventHandler(this.txtC5_Leave);
			// 
			// txtC6
			// 
			this.txtC6.Location=new System.Drawing.Point(232,83);
			this.txtC6.Name="txtC6";
			this.txtC6.Size=new System.Drawing.Size(54,21);
			this.txtC6.TabIndex=13;
			this.txtC6.Leave+=new System.EventHandler(this.txtC6_Leave);
			// 
			// txtC4
			// 
			this.txtC4.Location=new System.Drawing.Point(232,53);
			this.txtC4.Name="txtC4";
			this.txtC4.Size=new System.Drawing.Size(54,21);
			this.txtC4.TabIndex=11;
			this.txtC4.Leave+=new System.EventHandler(this.txtC4_Leave);
			// 
			// txtC3
			// 
			this.txtC3.Location=new System.Drawing.Point(83,53);
			this.txtC3.Name="txtC3";
			this.txtC3.Size=new System.Drawing.Size(54,21);
			this.txtC3.TabIndex=10;
			this.txtC3.Leave+=new System.EventHandler(this.txtC3_Leave);
			// 
			// txtC1
			// 
			this.txtC1.Location=new System.Drawing.Point(83,23);
			this.txtC1.Name="txtC1";
			this.txtC1.Size=new System.Drawing.Size(54,21);
			this.txtC1.TabIndex=8;
			this.txtC1.Leave+=new System.EventHandler(this.txtC1_Leave);
			// 
			// C5
			// 
			this.C5.AutoSize=true;
			this.C5.Location=new System.Drawing.Point(6,86);
			this.C5.Name="C5";
			this.C5.Size=new System.Drawing.Size(29,12);
			this.C5.TabIndex=7;
			this.C5.Text="成本";
			// 
			// C3
			// 
			this.C3.AutoSize=true;
			this.C3.Location=new System.Drawing.Point(6,56);
			this.C3.Name="C3";
			this.C3.Size=new System.Drawing.Size(29,12);
			this.C3.TabIndex=6;
			this.C3.Text="成本";
			// 
			// C7
			// 
			this.C7.AutoSize=true;
			this.C7.Location=new System.Drawing.Point(6,116);
			this.C7.Name="C7";
			this.C7.Size=new System.Drawing.Size(29,12);
			this.C7.TabIndex=5;
			this.C7.Text="成本";
			// 
			// C8
			// 
			this.C8.AutoSize=true;
			this.C8.Location=new System.Drawing.Point(143,116);
			this.C8.Name="C8";
			this.C8.Size=new System.Drawing.Size(29,12);
			this.C8.TabIndex=4;
			this.C8.Text="成本";
			// 
			// C2
			// 
			this.C2.AutoSize=true;
			this.C2.Location=new System.Drawing.Point(143,26);
			this.C2.Name="C2";
			this.C2.Size=new System.Drawing.Size(29,12);
			this.C2.TabIndex=3;
			this.C2.Text="成本";
			// 
			// C4
			// 
			this.C4.AutoSize=true;
			this.C4.Location=new System.Drawing.Point(143,56);
			this.C4.Name="C4";
			this.C4.Size=new System.Drawing.Size(29,12);
			this.C4.TabIndex=2;
			this.C4.Text="成本";
			// 
			// C6
			// 
			this.C6.AutoSize=true;
			this.C6.Location=new System.Drawing.Point(143,86);
			this.C6.Name="C6";
			this.C6.Size=new System.Drawing.Size(29,12);
			this.C6.TabIndex=1;
			this.C6.Text="成本";
			// 
			// C1
			// 
			this.C1.AutoSize=true;
			this.C1.Location=new System.Drawing.Point(6,26);
			this.C1.Name="C1";
			this.C1.Size=new System.Drawing.Size(29,12);
			this.C1.TabIndex=0;
			this.C1.Text="成本";
			// 
			// tabPage3
			// 
			this.tabPage3.Controls.Add(this.button1);
			this.tabPage3.Controls.Add(this.txtPlace);
			this.tabPage3.Controls.Add(this.label8);
			this.tabPage3.Controls.Add(this.txtPrd_Note);
			this.tabPage3.Controls.Add(this.label74);
			this.tabPage3.Controls.Add(this.dateTimePicker1);
			this.tabPage3.Controls.Add(this.button20);
			this.tabPage3.Controls.Add(this.label67);
			this.tabPage3.Controls.Add(this.label68);
			this.tabPage3.Controls.Add(this.label69);
			this.tabPage3.Controls.Add(this.label70);
			this.tabPage3.Controls.Add(this.label71);
			this.tabPage3.Controls.Add(this.label72);
			this.tabPage3.Controls.Add(this.label73);
			this.tabPage3.Controls.Add(this.txtDesign);
			this.tabPage3.Controls.Add(this.txtPdate);
			this.tabPage3.Controls.Add(this.txtDesigner);
			this.tabPage3.Controls.Add(this.txtBGname);
			this.tabPage3.Controls.Add(this.txtLc);
			this.tabPage3.Controls.Add(this.txtBGhs);
			this.tabPage3.Controls.Add(this.txtBGnameE);
			this.tabPage3.Location=new System.Drawing.Point(4,21);
			this.tabPage3.Name="tabPage3";
			this.tabPage3.Size=new System.Drawing.Size(601,301);
			this.tabPage3.TabIndex=2;
			this.tabPage3.Text="备注与其他";
			this.tabPage3.UseVisualStyleBackColor=true;
			// 
			// button1
			// 
			this.button1.Location=new System.Drawing.Point(275,211);
			this.button1.Name="button1";
			this.button1.Size=new System.Drawing.Size(23,23);
			this.button1.TabIndex=48;
			this.button1.Text="...";
			this.button1.UseVisualStyleBackColor=true;
			this.button1.Click+=new System.EventHandler(this.button1_Click);
			// 
			// txtPlace
			// 
			this.txtPlace.Location=new System.Drawing.Point(311,206);
			this.txtPlace.Name="txtPlace";
			this.txtPlace.Size=new System.Drawing.Size(287,21);
			this.txtPlace.TabIndex=38;
			this.txtPlace.Visible=false;
			// 
			// label8
			// 
			this.label8.AutoSize=true;
			this.label8.Location=new System.Drawing.Point(316,184);
			this.label8.Name="label8";
			this.label8.Size=new System.Drawing.Size(29,12);
			this.label8.TabIndex=46;
			this.label8.Text="产地";
			this.label8.Visible=false;
			// 
			// txtPrd_Note
			// 
			this.txtPrd_Note.Location=new System.Drawing.Point(309,47);
			this.txtPrd_Note.Multiline=true;
			this.txtPrd_Note.Name="txtPrd_Note";
			this.txtPrd_Note.ScrollBars=System.Windows.Forms.ScrollBars.Vertical;
			this.txtPrd_Note.Size=new System.Drawing.Size(294,125);
			this.txtPrd_Note.TabIndex=37;
			// 
			// label74
			// 
			this.label74.AutoSize=true;
			this.label74.Location=new System.Drawing.Point(312,32);
			this.label74.Name="label74";
			this.label74.Size=new System.Drawing.Size(53,12);
			this.label74.TabIndex=44;
			this.label74.Text="产品备注";
			// 
			// dateTimePicker1
			// 
			this.dateTimePicker1.CustomFormat="yyyy-MM-dd hh:mm:ss";
			this.dateTimePicker1.Format=System.Windows.Forms.DateTimePickerFormat.Custom;
			this.dateTimePicker1.Location=new System.Drawing.Point(271,175);
			this.dateTimePicker1.Name="dateTimePicker1";
			this.dateTimePicker1.Size=new System.Drawing.Size(20,21);
			this.dateTimePicker1.TabIndex=43;
			this.dateTimePicker1.ValueChanged+=new System.EventHandler(this.dateTimePicker1_ValueChanged);
			this.dateTimePicker1.MouseDown+=new System.Windows.Forms.MouseEventHandler(this.dateTimePicker1_MouseDown);
			// 
			// button20
			// 
			this.button20.Location=new System.Drawing.Point(275,27);
			this.button20.Name="button20";
			this.button20.Size=new System.Drawing.Size(23,23);
			this.button20.TabIndex=42;
			this.button20.Text="...";
			this.button20.UseVisualStyleBackColor=true;
			this.button20.Click+=new System.EventHandler(this.button20_Click);
			// 
			// label67
			// 
			this.label67.AutoSize=true;
			this.label67.Location=new System.Drawing.Point(31,252);
			this.label67.Name="label67";
			this.label67.Size=new System.Drawing.Size(41,12);
			this.label67.TabIndex=41;
			this.label67.Text="设计者";
			// 
			// label68
			// 
			this.label68.AutoSize=true;
			this.label68.Location=new System.Drawing.Point(31,141);
			this.label68.Name="label68";
			this.label68.Size=new System.Drawing.Size(53,12);
			this.label68.TabIndex=40;
			this.label68.Text="存放位置";
			// 
			// label69
			// 
			this.label69.AutoSize=true;
			this.label69.Location=new System.Drawing.Point(31,30);
			this.label69.Name="label69";
			this.label69.Size=new System.Drawing.Size(65,12);
			this.label69.TabIndex=39;
			this.label69.Text="报关中文名";
			// 
			// label70
			// 
			this.label70.AutoSize=true;
			this.label70.Location=new System.Drawing.Point(31,104);
			this.label70.Name="label70";
			this.label70.Size=new System.Drawing.Size(65,12);
			this.label70.TabIndex=38;
			this.label70.Text="HS海关编码";
			// 
			// label71
			// 
			this.label71.AutoSize=true;
			this.label71.Location=new System.Drawing.Point(31,67);
			this.label71.Name="label71";
			this.label71.Size=new System.Drawing.Size(65,12);
			this.label71.TabIndex=37;
			this.label71.Text="报关英文名";
			// 
			// label72
			// 
			this.label72.AutoSize=true;
			this.label72.Location=new System.Drawing.Point(31,178);
			this.label72.Name="label72";
			this.label72.Size=new System.Drawing.Size(53,12);
			this.label72.TabIndex=36;
			this.label72.Text="发布日期";
			// 
			// label73
			// 
			this.label73.AutoSize=true;
			this.label73.Location=new System.Drawing.Point(31,215);
			this.label73.Name="label73";
			this.label73.Size=new System.Drawing.Size(53,12);
			this.label73.TabIndex=35;
			this.label73.Text="设计类型";
			// 
			// txtDesign
			// 
			this.txtDesign.Location=new System.Drawing.Point(119,212);
			this.txtDesign.Name="txtDesign";
			this.txtDesign.Size=new System.Drawing.Size(154,21);
			this.txtDesign.TabIndex=35;
			// 
			// txtPdate
			// 
			this.txtPdate.Location=new System.Drawing.Point(119,175);
			this.txtPdate.Name="txtPdate";
			this.txtPdate.Size=new System.Drawing.Size(154,21);
			this.txtPdate.TabIndex=34;
			// 
			// txtDesigner
			// 
			this.txtDesigner.Location=new System.Drawing.Point(119,249);
			this.txtDesigner.Name="txtDesigner";
			this.txtDesigner.Size=new System.Drawing.Size(154,21);
			this.txtDesigner.TabIndex=36;
			// 
			// txtBGname
			// 
			this.txtBGname.Location=new System.Drawing.Point(119,27);
			this.txtBGname.Name="txtBGname";
			this.txtBGname.Size=new System.Drawing.Size(154,21);
			this.txtBGname.TabIndex=30;
			// 
			// txtLc
			// 
			this.txtLc.Location=new System.Drawing.Point(119,138);
			this.txtLc.Name="txtLc";
			this.txtLc.Size=new System.Drawing.Size(154,21);
			this.txtLc.TabIndex=33;
			// 
			// txtBGhs
			// 
			this.txtBGhs.Location=new System.Drawing.Point(119,101);
			this.txtBGhs.Name="txtBGhs";
			this.txtBGhs.Size=new System.Drawing.Size(154,21);
			this.txtBGhs.TabIndex=32;
			// 
			// txtBGnameE
			// 
			this.txtBGnameE.Location=new System.Drawing.Point(119,64);
			this.txtBGnameE.Name="txtBGnameE";
			this.txtBGnameE.Size=new System.Drawing.Size(154,21);
			this.txtBGnameE.TabIndex=31;
			// 
			// tabPage4
			// 
			this.tabPage4.Controls.Add(this.button3);
			this.tabPage4.Controls.Add(this.button2);
			this.tabPage4.Controls.Add(this.txtFactories2);
			this.tabPage4.Controls.Add(this.txtFactories1);
			this.tabPage4.Controls.Add(this.label76);
			this.tabPage4.Controls.Add(this.label75);
			this.tabPage4.Location=new System.Drawing.Point(4,21);
			this.tabPage4.Name="tabPage4";
			this.tabPage4.Size=new System.Drawing.Size(601,301);
			this.tabPage4.TabIndex=3;
			this.tabPage4.Text="厂家信息";
			this.tabPage4.UseVisualStyleBackColor=true;
			// 
			// button3
			// 
			this.button3.Location=new System.Drawing.Point(439,92);
			this.button3.Name="button3";
			this.button3.Size=new System.Drawing.Size(23,23);
			this.button3.TabIndex=5;
			this.button3.Text="...";
			this.button3.UseVisualStyleBackColor=true;
			this.button3.Click+=new System.EventHandler(this.button3_Click);
			// 
			// button2
			// 
			this.button2.Location=new System.Drawing.Point(439,34);
			this.button2.Name="button2";
			this.button2.Size=new System.Drawing.Size(23,23);
			this.button2.TabIndex=4;
			this.button2.Text="...";
			this.button2.UseVisualStyleBackColor=true;
			this.button2.Click+=new System.EventHandler(this.button2_Click);
			// 
			// txtFactories2
			// 
			this.txtFactories2.Location=new System.Drawing.Point(86,94);
			this.txtFactories2.Name="txtFactories2";
			this.txtFactories2.Size=new System.Drawing.Size(351,21);
			this.txtFactories2.TabIndex=3;
			// 
			// txtFactories1
			// 
			this.txtFactories1.Location=new System.Drawing.Point(86,34);
			this.txtFactories1.Name="txtFactories1";
			this.txtFactories1.Size=new System.Drawing.Size(351,21);
			this.txtFactories1.TabIndex=2;
			// 
			// label76
			// 
			this.label76.AutoSize=true;
			this.label76.Location=new System.Drawing.Point(33,97);
			this.label76.Name="label76";
			this.label76.Size=new System.Drawing.Size(41,12);
			this.label76.TabIndex=1;
			this.label76.Text="厂家二";
			// 
			// label75
			// 
			this.label75.AutoSize=true;
			this.label75.Location=new System.Drawing.Point(33,37);
			this.label75.Name="label75";
			this.label75.Size=new System.Drawing.Size(41,12);
			this.label75.TabIndex=0;
			this.label75.Text="厂家一";
			// 
			// btnSave
			// 
			this.btnSave.Location=new System.Drawing.Point(309,573);
			this.btnSave.Name="btnSave";
			this.btnSave.Size=new System.Drawing.Size(75,23);
			this.btnSave.TabIndex=2;
			this.btnSave.Text="保存";
			this.btnSave.UseVisualStyleBackColor=true;
			this.btnSave.Click+=new System.EventHandler(this.btnSave_Click);
			// 
			// btnCancel
			// 
			this.btnCancel.Location=new System.Drawing.Point(418,573);
			this.btnCancel.Name="btnCancel";
			this.btnCancel.Size=new System.Drawing.Size(75,23);
			this.btnCancel.TabIndex=3;
			this.btnCancel.Text="取消";
			this.btnCancel.UseVisualStyleBackColor=true;
			this.btnCancel.Click+=new System.EventHandler(this.btnCancel_Click);
			// 
			// btnChoicePic
			// 
			this.btnChoicePic.Location=new System.Drawing.Point(6,300);
			this.btnChoicePic.Name="btnChoicePic";
			this.btnChoicePic.Size=new System.Drawing.Size(62,23);
			this.btnChoicePic.TabIndex=27;
			this.btnChoicePic.Text="添加图片";
			this.btnChoicePic.UseVisualStyleBackColor=true;
			this.btnChoicePic.Click+=new System.EventHandler(this.btnChoicePic_Click);
			// 
			// groupBox10
			// 
			this.groupBox10.Controls.Add(this.btnRemovePic);
			this.groupBox10.Controls.Add(this.listBox1);
			this.groupBox10.Controls.Add(this.btnChoicePic);
			this.groupBox10.Controls.Add(this.pictureBox1);
			this.groupBox10.Location=new System.Drawing.Point(637,221);
			this.groupBox10.Name="groupBox10";
			this.groupBox10.Size=new System.Drawing.Size(193,343);
			this.groupBox10.TabIndex=29;
			this.groupBox10.TabStop=false;
			this.groupBox10.Text="上传图片";
			// 
			// btnRemovePic
			// 
			this.btnRemovePic.Location=new System.Drawing.Point(74,300);
			this.btnRemovePic.Name="btnRemovePic";
			this.btnRemovePic.Size=new System.Drawing.Size(62,23);
			this.btnRemovePic.TabIndex=28;
			this.btnRemovePic.Text="移除图片";
			this.btnRemovePic.UseVisualStyleBackColor=true;
			this.btnRemovePic.Click+=new System.EventHandler(this.btnRemovePic_Click);
			// 
			// listBox1
			// 
			this.listBox1.FormattingEnabled=true;
			this.listBox1.ItemHeight=12;
			this.listBox1.Location=new System.Drawing.Point(6,20);
			this.listBox1.Name="listBox1";
			this.listBox1.Size=new System.Drawing.Size(180,160);
			this.listBox1.TabIndex=0;
			this.listBox1.SelectedIndexChanged+=new System.EventHandler(this.listBox1_SelectedIndexChanged);
			this.listBox1.Click+=new System.EventHandler(this.listBox1_Click);
			// 
			// pictureBox1
			// 
			this.pictureBox1.Location=new System.Drawing.Point(6,186);
			this.pictureBox1.Name="pictureBox1";
			this.pictureBox1.Size=new System.Drawing.Size(180,102);
			this.pictureBox1.SizeMode=System.Windows.Forms.PictureBoxSizeMode.Zoom;
			this.pictureBox1.TabIndex=1;
			this.pictureBox1.TabStop=false;
			// 
			// label37
			// 
			this.label37.AutoSize=true;
			this.label37.Location=new System.Drawing.Point(387,244);
			this.label37.Name="label37";
			this.label37.Size=new System.Drawing.Size(53,12);
			this.label37.TabIndex=4;
			this.label37.Text="登记日期";
			// 
			// label38
			// 
			this.label38.AutoSize=true;
			this.label38.Location=new System.Drawing.Point(387,275);
			this.label38.Name="label38";
			this.label38.Size=new System.Drawing.Size(53,12);
			this.label38.TabIndex=6;
			this.label38.Text="修改日期";
			// 
			// label39
			// 
			this.label39.AutoSize=true;
			this.label39.Location=new System.Drawing.Point(387,208);
			this.label39.Name="label39";
			this.label39.Size=new System.Drawing.Size(53,12);
			this.label39.TabIndex=8;
			this.label39.Text="类别编号";
			// 
			// label40
			// 
			this.label40.AutoSize=true;
			this.label40.Location=new System.Drawing.Point(387,177);
			this.label40.Name="label40";
			this.label40.Size=new System.Drawing.Size(53,12);
			this.label40.TabIndex=10;
			this.label40.Text="所属类别";
			// 
			// txtDXTreeName
			// 
			this.txtDXTreeName.AutoSize=true;
			this.txtDXTreeName.Location=new System.Drawing.Point(446,177);
			this.txtDXTreeName.Name="txtDXTreeName";
			this.txtDXTreeName.Size=new System.Drawing.Size(83,12);
			this.txtDXTreeName.TabIndex=11;
			this.txtDXTreeName.Text="txtDXTreeName";
			// 
			// txtDXTreeId
			// 
			this.txtDXTreeId.AutoSize=true;
			this.txtDXTreeId.Location=new System.Drawing.Point(446,208);
			this.txtDXTreeId.Name="txtDXTreeId";
			this.txtDXTreeId.Size=new System.Drawing.Size(71,12);
			this.txtDXTreeId.TabIndex=11;
			this.txtDXTreeId.Text="txtDXTreeId";
			// 
			// txtInDate
			// 
			this.txtInDate.AutoSize=true;
			this.txtInDate.Location=new System.Drawing.Point(446,244);
			this.txtInDate.Name="txtInDate";
			this.txtInDate.Size=new System.Drawing.Size(59,12);
			this.txtInDate.TabIndex=11;
			this.txtInDate.Text="txtInDate";
			// 
			// txtSHDate
			// 
			this.txtSHDate.AutoSize=true;
			this.txtSHDate.Location=new System.Drawing.Point(446,275);
			this.txtSHDate.Name="txtSHDate";
			this.txtSHDate.Size=new System.Drawing.Size(59,12);
			this.txtSHDate.TabIndex=11;
			this.txtSHDate.Text="txtSHDate";
			// 
			// Addproduct
			// 
			this.AutoScaleDimensions=new System.Drawing.SizeF(6F,12F);
			this.AutoScaleMode=System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize=new System.Drawing.Size(842,604);
			this.Controls.Add(this.groupBox10);
			this.Controls.Add(this.btnCancel);
			this.Controls.Add(this.btnSave);
			this.Controls.Add(this.groupBox2);
			this.Controls.Add(this.groupBox1);
			this.FormBorderStyle=System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon=((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox=false;
			this.Name="Addproduct";
			this.StartPosition=System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text="添加产品";
			this.Load+=new System.EventHandler(this.Addproduct_Load);
			this.groupBox1.ResumeLayout(false);
			this.groupBox1.PerformLayout();
			this.groupBox3.ResumeLayout(false);
			this.groupBox3.PerformLayout();
			this.groupBox2.ResumeLayout(false);
			this.tabControl1.ResumeLayout(false);
			this.tabPage1.ResumeLayout(false);
			this.tabPage1.PerformLayout();
			this.groupBox6.ResumeLayout(false);
			this.groupBox6.PerformLayout();
			this.groupBox5.ResumeLayout(false);
			this.groupBox5.PerformLayout();
			this.groupBox4.ResumeLayout(false);
			this.groupBox4.PerformLayout();
			this.tabPage5.ResumeLayout(false);
			this.groupBox13.ResumeLayout(false);
			this.groupBox13.PerformLayout();
			this.groupBox12.ResumeLayout(false);
			this.groupBox12.PerformLayout();
			this.groupBox7.ResumeLayout(false);
			this.groupBox7.PerformLayout();
			this.tabPage2.ResumeLayout(false);
			this.tabPage2.PerformLayout();
			this.groupBox11.ResumeLayout(false);
			this.groupBox11.PerformLayout();
			this.groupBox9.ResumeLayout(false);
			this.groupBox9.PerformLayout();
			this.groupBox8.ResumeLayout(false);
			this.groupBox8.PerformLayout();
			this.tabPage3.ResumeLayout(false);
			this.tabPage3.PerformLayout();
			this.tabPage4.ResumeLayout(false);
			this.tabPage4.PerformLayout();
			this.groupBox10.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
			this.ResumeLayout(false);
		}

		/// <summary>
		/// 添加图片
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnChoicePic_Click(object sender, System.EventArgs e) {
			// Lets the user pick one or more JPEG files; nothing is copied yet, only the full
			// paths are listed, and btnSave_Click later copies any path outside the product's
			// picture folder.
			OpenFileDialog op=new OpenFileDialog();
			op.Multiselect=true;
			op.Filter="All files (*.jpg)|*.jpg|All files (*.jpg)|*.jpg";
			if(op.ShowDialog()==DialogResult.OK) {
				System.IO.FileInfo fii;
				string picName;
				foreach(string fn in op.FileNames) {
					picName=fn;
					fii=new System.IO.FileInfo(picName);
					// FileInfo.FullName turns each chosen name into a normalized absolute path, so
					// later comparisons with the target folder path match character for character.
					listBox1.Items.Add(fii.FullName);
				}
			}

		}

		/// <summary>
		/// Runs after InitializeComponent, so every control exists before bindProduct fills them.
		/// </summary>
		private void Addproduct_Load(object sender, System.EventArgs e) {
			switch( inType ) {
				// View mode hides both Save and Cancel, so the form can only be closed from its
				// title bar.
				case 0:
					btnSave.Visible=false;
					btnCancel.Visible=false;
					this.Text="查看";
					bindProduct();
					break;
				// Add mode loads nothing, so every box starts empty and sid stays "" until a
				// linear category is chosen.
				case 1:
					this.Text="添加";
					break;
				case 2:
					this.Text="修改";
					bindProduct();
					break;
			}
			// Any failure from here on, such as a missing INI file or a class table with fewer
			// than eight rows, is swallowed by the empty catch, and the remaining label texts,
			// radio choice and SwitchTree call are then skipped.
			try {
				// The INI file sits in the FormLayout folder under the application's startup
				// directory; the three item-number label captions come from its Prd_ItemNo1 to
				// Prd_ItemNo3 sections.
				LayerOut lo=new LayerOut(Application.StartupPath+"\\FormLayout\\列名设置.ini");
				this.Prd_itemNO1.Text=lo.IniReadValue("Prd_ItemNo1","Title");
				this.Prd_itemNO2.Text=lo.IniReadValue("Prd_ItemNo2","Title");
				this.Prd_itemNO3.Text=lo.IniReadValue("Prd_ItemNo3","Title");
				DataTable dt=new DataTable();
				// GetClassDef must return at least eight rows, one per cross-class row CField1 to
				// CField8, in that order.
				dt=FenreRex.BLL.Product.GetClassDef();
				// When SetInfo.Treelanguage is the string "1", column 1 of each row is used as the
				// caption, otherwise column 2; for example row 0 with columns {id, "颜色", "Color"}
				// and Treelanguage "2" gives Class1 the caption "Color".
				this.Class1.Text=SetInfo.Treelanguage==1.ToString() ? dt.Rows[0].ItemArray[1].ToString() : dt.Rows[0].ItemArray[2].ToString();
				this.Class2.Text=SetInfo.Treelanguage==1.ToString() ? dt.Rows[1].ItemArray[1].ToString() : dt.Rows[1].ItemArray[2].ToString();
				this.Class3.Text=SetInfo.Treelanguage==1.ToString() ? dt.Rows[2].ItemArray[1].ToString() : dt.Rows[2].ItemArray[2].ToString();
				this.Class4.Text=SetInfo.Treelanguage==1.ToString() ? dt.Rows[3].ItemArray[1].ToString() : dt.Rows[3].ItemArray[2].ToString();
				this.Class5.Text=SetInfo.Treelanguage==1.ToString() ? dt.Rows[4].ItemArray[1].ToString() : dt.Rows[4].ItemArray[2].ToString();
				this.Class6.Text=SetInfo.Treelanguage==1.ToString() ? dt.Rows[5].ItemArray[1].ToString() : dt.Rows[5].ItemArray[2].ToString();
				this.Class7.Text=SetInfo.Treelanguage==1.ToString() ? dt.Rows[6].ItemArray[1].ToString() : dt.Rows[6].ItemArray[2].ToString();
				this.Class8.Text=SetInfo.Treelanguage==1.ToString() ? dt.Rows[7].ItemArray[1].ToString() : dt.Rows[7].ItemArray[2].ToString();
			

				// TreeType "2" selects the linear radio; "1" and any other value select the cross
				// radio.
				switch(SetInfo.TreeType) {
					case "1":
						this.radioButton1.Checked=true;
						break;
					case "2":
						this.radioButton2.Checked=true;
						break;
					default:
						this.radioButton1.Checked=true;
						break;
				}
				// Setting Checked raises CheckedChanged, which already calls SwitchTree; this
				// direct call makes the group states match the radios even if no change event
				// fired.
				SwitchTree();
			}
			catch {
			}

		}
		/// <summary>
		/// 加载产品信息
		/// </summary>
		private void bindProduct() {
			// Starts as an empty array so the picture loop below has a defined value when there
			// are no picture names.
			string[] strPic=new string[]{};
			// Only row 0 is read; if the id matches no row, every box keeps its designer text and
			// sid stays "", so Save will refuse to run.
			DataTable dt=FenreRex.BLL.Product.View(inId.ToString());
			if( dt.Rows.Count > 0 ) {
				//基础资料录入部分
				this.txtPrd_itemNO.Text=dt.Rows[0]["Prd_itemNO"].ToString();
				this.txtPrd_itemNO1.Text=dt.Rows[0]["Prd_itemNO1"].ToString();
				this.txtPrd_itemNO2.Text=dt.Rows[0]["Prd_itemNO2"].ToString();
				this.txtPrd_itemNO3.Text=dt.Rows[0]["Prd_itemNO3"].ToString();
				this.txtPrd_CName.Text=dt.Rows[0]["Prd_CName"].ToString();
				this.txtPrd_EName.Text=dt.Rows[0]["Prd_EName"].ToString();
				this.txtBGname.Text=dt.Rows[0]["BG_CName"].ToString();
				this.txtBGnameE.Text=dt.Rows[0]["BG_EName"].ToString();
				this.txtPrd_BarCode.Text=dt.Rows[0]["Prd_BarCode"].ToString();
				this.txtBGhs.Text=dt.Rows[0]["HS"].ToString();
				// Prd_GG and Prd_Size are assigned before the three dimension boxes; each
				// dimension box whose text actually changes fires TextChanged and GetSize, which
				// overwrites these two with derived text.
				this.txtPrd_GG.Text=dt.Rows[0]["Prd_GG"].ToString();
				this.txtPrd_Size.Text=dt.Rows[0]["Prd_Size"].ToString();
				this.txtPrd_cp_l.Text=dt.Rows[0]["Prd_cp_l"].ToString();
				this.txtPrd_cp_w.Text=dt.Rows[0]["Prd_cp_w"].ToString();
				this.txtPrd_cp_h.Text=dt.Rows[0]["Prd_cp_h"].ToString();
				this.txtPrd_cp_nw.Text=dt.Rows[0]["Prd_cp_nw"].ToString();
				this.txtPrd_CUnit.Text=dt.Rows[0]["Prd_CUnit"].ToString();
				this.txtPrd_EUnit.Text=dt.Rows[0]["Prd_EUnit"].ToString();
				this.txtCapacity.Text=dt.Rows[0]["Capacity"].ToString();
				this.txtCapacity_Unit.Text=dt.Rows[0]["Capacity_Unit"].ToString();
				this.txtCapacity_UnitE.Text=dt.Rows[0]["Capacity_UnitE"].ToString();
				this.txtPrd_CUnit.Text=dt.Rows[0]["Prd_CUnit"].ToString();
				this.txtPrd_EUnit.Text=dt.Rows[0]["Prd_EUnit"].ToString();
				this.txtType.Text=dt.Rows[0]["Prd_Type"].ToString();
				this.txtSetSL.Text=dt.Rows[0]["SetSL"].ToString();
			
				this.txtPdate.Text=dt.Rows[0]["PublicDate"].ToString();
				this.txtLc.Text=dt.Rows[0]["Prd_Place"].ToString();
				this.txtPrd_Note.Text=dt.Rows[0]["Prd_Note"].ToString();
				this.txtDesign.Text=dt.Rows[0]["DesignType"].ToString();
				this.txtDesigner.Text=dt.Rows[0]["Design_Emp_Name"].ToString();
				#region 文件分类
				this.txtClass1.Text=dt.Rows[0]["CField1"].ToString();
				this.txtClass2.Text=dt.Rows[0]["CField2"].ToString();
				this.txtClass3.Text=dt.Rows[0]["CField3"].ToString();
				this.txtClass4.Text=dt.Rows[0]["CField4"].ToString();
				this.txtClass5.Text=dt.Rows[0]["CField5"].ToString();
				this.txtClass6.Text=dt.Rows[0]["CField6"].ToString();
				this.txtClass7.Text=dt.Rows[0]["CField7"].ToString();
				this.txtClass8.Text=dt.Rows[0]["CField8"].ToString();
				this.txtClass1E.Text=dt.Rows[0]["EField1"].ToString();
				this.txtClass2E.Text=dt.Rows[0]["EField2"].ToString();
				this.txtClass3E.Text=dt.Rows[0]["EField3"].ToString();
				this.txtClass4E.Text=dt.Rows[0]["EField4"].ToString();
				this.txtClass5E.Text=dt.Rows[0]["EField5"].ToString();
				this.txtClass6E.Text=dt.Rows[0]["EField6"].ToString();
				this.txtClass7E.Text=dt.Rows[0]["EField7"].ToString();
				this.txtClass8E.Text=dt.Rows[0]["EField8"].ToString();
				// sid keeps the raw TreeId for saving, while txtTreeId is overwritten below with a
				// display name when the id is not blank.
				sid=dt.Rows[0]["TreeId"].ToString();
				this.txtTreeId.Text=sid;
				#endregion
				this.txtPackingType.Text=dt.Rows[0]["PackingType"].ToString();
				this.txtPackingTypeE.Text=dt.Rows[0]["PackingTypeE"].ToString();
				this.txtPrd_Inner.Text=dt.Rows[0]["Prd_Inner"].ToString();
				this.txtPrd_InnerUnit.Text=dt.Rows[0]["Prd_InnerUnit"].ToString();
				this.txtPrd_InnerUnitE.Text=dt.Rows[0]["Prd_InnerUnitE"].ToString();
				this.txtIPackingType.Text=dt.Rows[0]["IPackingType"].ToString();
				this.txtIPackingTypeE.Text=dt.Rows[0]["IPackingTypeE"].ToString();
				this.txtPrd_Middle.Text=dt.Rows[0]["Prd_Middle"].ToString();
				this.txtPrd_MiddleUnit.Text=dt.Rows[0]["Prd_MiddleUnit"].ToString();
				this.txtPrd_MiddleUnitE.Text=dt.Rows[0]["Prd_MiddleUnitE"].ToString();
				this.txtMPackingType.Text=dt.Rows[0]["MPackingType"].ToString();
				this.txtMPackingTypeE.Text=dt.Rows[0]["MPackingTypeE"].ToString();
				this.txtPrd_Ctn.Text=dt.Rows[0]["Prd_Ctn"].ToString();
				this.txtBox_l.Text=dt.Rows[0]["Box_l"].ToString();
				this.txtBox_w.Text=dt.Rows[0]["Box_w"].ToString();
				this.txtBox_h.Text=dt.Rows[0]["Box_h"].ToString();
				this.txtMBox_l.Text=dt.Rows[0]["MBox_l"].ToString();
				this.txtMBox_w.Text=dt.Rows[0]["MBox_w"].ToString();
				this.txtMBox_h.Text=dt.Rows[0]["MBox_h"].ToString();
				this.txtPrd_l.Text=dt.Rows[0]["Prd_l"].ToString();
				this.txtPrd_w.Text=dt.Rows[0]["Prd_w"].ToString();
				this.txtPrd_h.Text=dt.Rows[0]["Prd_h"].ToString();
				this.txtPrd_Vol.Text=dt.Rows[0]["Prd_Vol"].ToString();
				this.txtPrd_GW.Text=dt.Rows[0]["Prd_GW"].ToString();
				this.txtPrd_NW.Text=dt.Rows[0]["Prd_NW"].ToString();
				this.txtInnerLoadge.Text=dt.Rows[0]["InnerLoadge"].ToString();
				// The label shows the raw category id, while txtDXTreeName below gets the resolved
				// name.
				this.txtDXTreeId.Text =dt.Rows[0]["treeId"].ToString();
				this.txtInDate.Text=dt.Rows[0]["InDate"].ToString();
				this.txtSHDate.Text=dt.Rows[0]["SHDate"].ToString();
				#region 价格与成本
				this.txtCsum.Text=dt.Rows[0]["Cost"].ToString();
				this.txtCnote.Text=dt.Rows[0]["Cost_Memos"].ToString();
				this.txtC1.Text=dt.Rows[0]["Cost1"].ToString();
				this.txtC2.Text=dt.Rows[0]["Cost2"].ToString();
				this.txtC3.Text=dt.Rows[0]["Cost3"].ToString();
				this.txtC4.Text=dt.Rows[0]["Cost4"].ToString();
				this.txtC5.Text=dt.Rows[0]["Cost5"].ToString();
				this.txtC6.Text=dt.Rows[0]["Cost6"].ToString();
				this.txtC7.Text=dt.Rows[0]["Cost7"].ToString();
				this.txtC8.Text=dt.Rows[0]["Cost8"].ToString();
				this.txtP1.Text=dt.Rows[0]["Price1"].ToString();
				this.txtP2.Text=dt.Rows[0]["Price2"].ToString();
				this.txtP3.Text=dt.Rows[0]["Price3"].ToString();
				this.txtP4.Text=dt.Rows[0]["Price4"].ToString();
				this.txtP5.Text=dt.Rows[0]["Price5"].ToString();
				this.txtP6.Text=dt.Rows[0]["Price6"].ToString();
				this.txtP7.Text=dt.Rows[0]["Price7"].ToString();
				this.txtP8.Text=dt.Rows[0]["Price8"].ToString();
				this.txtP9.Text=dt.Rows[0]["Price9"].ToString();
				this.txtP10.Text=dt.Rows[0]["Price10"].ToString();
				this.txtP11.Text=dt.Rows[0]["Price11"].ToString();
				this.txtP12.Text=dt.Rows[0]["Price12"].ToString();
				this.txtBoxSize.Text=dt.Rows[0]["BoxSize"].ToString();
				this.txtExpression.Text=dt.Rows[0]["Expression"].ToString();
				#endregion
				//图片
				PicturePath=dt.Rows[0]["PicturePath"].ToString();
				PictureName=dt.Rows[0]["PictureName"].ToString();
				// A non-blank TreeId is turned into display text by Product_tree2_value; the same
				// text goes to the hidden label9 and the category-name label.
				if( dt.Rows[0]["TreeId"].ToString().Trim() != "" ) {
					this.txtTreeId.Text=FenreRex.BLL.Product.Product_tree2_value(dt.Rows[0]["TreeId"].ToString());
					this.label9.Text=this.txtTreeId.Text;
					this.txtDXTreeName.Text =this.txtTreeId.Text;
				}
				this.txtFactories1.Text=dt.Rows[0]["Factories1"].ToString();
				this.txtFactories2.Text=dt.Rows[0]["Factories2"].ToString();
				this.txtTerm.Text=dt.Rows[0]["Term"].ToString();
				this.txtTermParm.Text=dt.Rows[0]["TermParm"].ToString();

				//加载图片列表
				if( dt.Rows[0]["PictureName"].ToString().Trim() != "" ) {
					// Stored names are split on commas, and each becomes
					// SetInfo.PictureDir\PicturePath\name; for example "a.jpg,b.jpg" under
					// "Picture\Toys" lists two full paths. btnRemovePic_Click and btnSave_Click
					// rely on this exact form when they compare paths.
					string Pns=dt.Rows[0]["PictureName"].ToString();
					strPic=Pns.Split(new char[]{','});
					if( strPic.Length>0 ) {
						for( int i=0;i<strPic.Length;i++ ) {
							
							this.listBox1.Items.Add(SetInfo.PictureDir+"\\"+dt.Rows[0]["PicturePath"].ToString()+"\\"+strPic[i]);
						}
					}
				}
			}
		}
		/// <summary>
		/// Enables only the group matching the selected radio, so either the eight cross-class rows
		/// or the linear tree picker can be edited, never both.
		/// </summary>
		private void SwitchTree() {
			if( this.radioButton1.Checked ) {
				this.groupBox12.Enabled=false;
				this.groupBox7.Enabled=true;
			}
			else {
				this.groupBox7.Enabled=false;
				this.groupBox12.Enabled=true;
			}
		}
		/// <summary>
		/// 移除图片
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnRemovePic_Click(object sender, System.EventArgs e) {
			// The outer catch shows any error, for example the NullReferenceException from
			// SelectedItem when nothing is selected in edit mode.
			try {
				// Only in edit mode, and only for a file already stored in the product's picture
				// folder, is the file itself deleted; any other entry is just dropped from the
				// list.
				if( inType==2 ) {
					System.IO.FileInfo fi=new System.IO.FileInfo(listBox1.SelectedItem.ToString());
					string temp=fi.FullName;
					// Both sides go through FileInfo.FullName, so a path that merely points into
					// the stored folder is still recognised when it differs only in form.
					if( temp==new System.IO.FileInfo(SetInfo.PictureDir+"\\"+this.PicturePath+"\\"+fi.Name).FullName ) {
						try {
							PictureCommon pc=new PictureCommon("确定移除已上传的图片?");
							DialogResult diar=pc.ShowDialog();
							if( diar==DialogResult.OK ) {
								// The file is deleted at once, before the product is saved; the
								// shortened PictureName is written to the database only if Save is
								// pressed afterwards.
								fi.Delete();
								// Rebuilds the name list without the removed file; for example
								// "a.jpg,b.jpg,c.jpg" minus b.jpg collects "a.jpg,c.jpg," and the
								// trailing comma is cut below.
								string[] img=this.PictureName.Split(new char[]{','});
								string newPictureNames="";
								for( int i=0;i<img.Length;i++ ) {
									if( img[i]==fi.Name ) {
										img[i].Remove(0);
									}
									else
										newPictureNames+=img[i]+",";

								}
								if( newPictureNames.Length>0 )
									newPictureNames=newPictureNames.Substring(0,newPictureNames.Length-1);
								this.PictureName=newPictureNames;
								
							}
							else {
								// If the user declines, the method returns before the list entry
								// is removed, so the entry and the file both stay.
								return;
							}
							
						}
						catch {
						}
					}
				}

				// After the removal the code selects SelectedIndex+1 while items remain; when the
				// list is empty it clears the preview.
				this.listBox1.Items.Remove(listBox1.SelectedItem);
				if( listBox1.Items.Count>0 ) {
					listBox1.SelectedIndex=listBox1.SelectedIndex+1;
				}
				else {
					pictureBox1.ImageLocation=null;
				}
			}
			catch( Exception err ) {
				MessageBox.Show(err.Message);
			}
		}

		/// <summary>
		/// Wired to the list's Click event but empty; the preview is driven by SelectedIndexChanged
		/// below.
		/// </summary>
		private void listBox1_Click(object sender, System.EventArgs e) {
		}

		private void listBox1_SelectedIndexChanged(object sender, System.EventArgs e) {
			// The preview loads from the listed path; backslashes are mapped to the platform
			// separator, which on Windows leaves the path unchanged.
			if( listBox1.SelectedItem!=null )
				pictureBox1.ImageLocation=listBox1.SelectedItem.ToString().Replace('\\',System.IO.Path.DirectorySeparatorChar);
		}

		/// <summary>
		/// 返回分类
		/// </summary>
		private string TheClass() {
			// Scans class rows 1 to 8 in order and returns the field name of the first row whose
			// Chinese or English box is non-blank; for example row 1 empty and row 2 "A" gives
			// "CField2", and all empty gives "".
			string classname="";
			if( this.txtClass1.Text.Trim()!="" || this.txtClass1E.Text.Trim()!="" )
				classname="CField1";
			else if( this.txtClass2.Text.Trim()!="" || this.txtClass2E.Text.Trim()!="" )
				classname="CField2";
			else if( this.txtClass3.Text.Trim()!="" || this.txtClass3E.Text.Trim()!="" )
				classname="CField3";
			else if( this.txtClass4.Text.Trim()!="" || this.txtClass4E.Text.Trim()!="" )
				classname="CField4";
			else if( this.txtClass5.Text.Trim()!="" || this.txtClass5E.Text.Trim()!="" )
				classname="CField5";
			else if( this.txtClass6.Text.Trim()!="" || this.txtClass6E.Text.Trim()!="" )
				classname="CField6";
			else if( this.txtClass7.Text.Trim()!="" || this.txtClass7E.Text.Trim()!="" )
				classname="CField7";
			else if( this.txtClass8.Text.Trim()!="" || this.txtClass8E.Text.Trim()!="" )
				classname="CField8";
			return classname;
		}
		/// <summary>
		/// 保存
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnSave_Click(object sender, System.EventArgs e) {
			// The linear category is checked before the item number, so a new product with neither
			// gets only the category message.
			if (sid == "")
			{
				MessageBox.Show("必须选择所属线性分类");
				return;
			}
			// RE is used only for its FileName call, which produces the name appended to
			// PictureName for each copied picture.
			RE re=new RE();

			if( txtPrd_itemNO.Text.Trim()=="" ) {
				MessageBox.Show("货号不能为空");
				return;
			}
			// Only a new product gets a fresh picture folder; in edit mode PicturePath keeps the
			// value bindProduct loaded, or stays "Picture" if none was loaded.
			if( inType==1 ) {

					// In add mode txtTreeId is filled only by btnLiner_Click, so a non-blank box
					// means a linear category was picked and Epath holds its path. Otherwise the
					// folder is named after the first filled cross-class field, or is just
					// "Picture\" when TheClass returns "".
					if (this.txtTreeId.Text.Trim() != "")
					{
					//线性分类为图片路径
					this.PicturePath="Picture\\"+Epath;
				}
					else
					{
					//交叉分类为图片路径
					this.PicturePath="Picture\\"+TheClass();
				}
			}
			
			#region "图片路径"

				// Copy failures are shown but do not stop the save; the record is still written
				// with whatever PictureName holds at that point.
				try {
					if( this.listBox1.Items.Count>0 ) {
						// Creates the picture folder on first use, so a new category folder needs
						// no setup.
						if( !System.IO.Directory.Exists(SetInfo.PictureDir+"\\"+this.PicturePath) )
							System.IO.Directory.CreateDirectory(SetInfo.PictureDir+"\\"+this.PicturePath);
						string fname="";
						for( int i=0;i<listBox1.Items.Count;i++ ) {
							System.IO.FileInfo spfi=new System.IO.FileInfo(listBox1.Items[i].ToString());
							fname=spfi.Name;
							// Entries already inside the target folder, such as those listed by
							// bindProduct, are skipped, so only newly added files are copied and
							// named.
							if( spfi.FullName!=new System.IO.FileInfo(SetInfo.PictureDir+"\\"+this.PicturePath+"\\"+spfi.Name).FullName ) {
								if( !System.IO.File.Exists(SetInfo.PictureDir+"\\"+this.PicturePath+"\\"+fname) ) {
									spfi.CopyTo(SetInfo.PictureDir+"\\"+this.PicturePath+"\\"+spfi.Name);
									// Names are appended with a comma separator; starting from ""
									// and copying a.jpg then b.jpg yields "a.jpg,b.jpg".
									if( this.PictureName.Trim()=="" )
										this.PictureName=re.FileName(listBox1.Items[i].ToString());
									else
										this.PictureName=this.PictureName+","+re.FileName(listBox1.Items[i].ToString());
								}
								else {
									// A file of the same name already in the folder is replaced
									// only after confirmation; if the user declines, the picture
									// is neither copied nor added to PictureName.
									PictureCommon pc=new PictureCommon(re.FileName(listBox1.Items[i].ToString())+"已存在是否覆盖?");
									DialogResult diar=pc.ShowDialog();
									if( diar==DialogResult.OK ) {
										System.IO.File.Delete(SetInfo.PictureDir+"\\"+this.PicturePath+"\\"+re.FileName(listBox1.Items[i].ToString()));
										spfi.CopyTo(SetInfo.PictureDir+"\\"+this.PicturePath+"\\"+spfi.Name);
										if( this.PictureName.Trim()=="" )
											this.PictureName=re.FileName(listBox1.Items[i].ToString());
										else
											this.PictureName=this.PictureName+","+re.FileName(listBox1.Items[i].ToString());
									}
								}

							}
						}
					}
					else {
						// An empty list means the product has no pictures, so the stored name list
						// is cleared even in edit mode.
						this.PictureName="";
					}
				}
				catch(Exception ee) {
					MessageBox.Show(ee.Message);
				}
				#endregion
				// The keys are the column names the BLL receives; each key is added once, since
				// Hashtable.Add throws on a duplicate key.
				System.Collections.Hashtable sh=new System.Collections.Hashtable();
				// The id is sent only in edit mode, where Product.Update needs it; a new record is
				// added without one.
				if( inType==2 )
					sh.Add("Prd_ID",inId);
				sh.Add("Prd_ItemNo",txtPrd_itemNO.Text.Trim());
				sh.Add("Prd_ItemNo1",txtPrd_itemNO1.Text.Trim());
				sh.Add("Prd_ItemNo2",txtPrd_itemNO2.Text.Trim());
				sh.Add("Prd_ItemNo3",txtPrd_itemNO3.Text.Trim());
				sh.Add("Prd_CName",txtPrd_CName.Text.Trim());
				sh.Add("Prd_EName",txtPrd_EName.Text.Trim());
				sh.Add("BG_CName",txtBGname.Text.Trim());
				sh.Add("BG_EName",txtBGnameE.Text.Trim());
				sh.Add("Prd_BarCode",txtPrd_BarCode.Text.Trim());
				sh.Add("HS",txtBGhs.Text.Trim());
				sh.Add("Prd_GG",txtPrd_GG.Text.Trim());
				// Blank numeric boxes are sent as "0" rather than "", while text-only fields may
				// be sent empty.
				sh.Add("Prd_Size",txtPrd_Size.Text.Trim()==""?"0":txtPrd_Size.Text.Trim());
				sh.Add("Prd_cp_l",txtPrd_cp_l.Text.Trim()=="" ? "0" : txtPrd_cp_l.Text.Trim());
				sh.Add("Prd_cp_w",txtPrd_cp_w.Text.Trim()=="" ? "0" : txtPrd_cp_w.Text.Trim());
				sh.Add("Prd_cp_h",txtPrd_cp_h.Text.Trim()=="" ? "0" : txtPrd_cp_h.Text.Trim());
				sh.Add("Prd_cp_nw",txtPrd_cp_nw.Text.Trim()=="" ? "0" : txtPrd_cp_nw.Text.Trim());
				sh.Add("Prd_cp_nwunit",txtPrd_CUnit.Text.Trim());
				sh.Add("Prd_cp_nwunitE",txtPrd_EUnit.Text.Trim());
				sh.Add("Capacity",txtCapacity.Text.Trim()=="" ? "0" : txtCapacity.Text.Trim());
				sh.Add("Capacity_Unit",txtCapacity_Unit.Text.Trim());
				sh.Add("Capacity_UnitE",txtCapacity_UnitE.Text.Trim());
				sh.Add("Prd_CUnit",txtPrd_CUnit.Text.Trim());
				sh.Add("Prd_EUnit",txtPrd_EUnit.Text.Trim());
				sh.Add("Prd_Type",txtType.Text.Trim());
				// Set count, like the other numeric boxes, is passed on as text; its format was
				// only checked by its Leave handler.
				sh.Add("SetSL",txtSetSL.Text.Trim()=="" ? "0" : txtSetSL.Text.Trim());
			
				// A blank publish date falls back to the current time as text, so the record
				// always has one.
				sh.Add("PublicDate",txtPdate.Text.Trim()=="" ? DateTime.Now.ToString() : txtPdate.Text.Trim());
				sh.Add("Prd_Place",txtLc.Text.Trim());
				sh.Add("Prd_Note",txtPrd_Note.Text.Trim());
				sh.Add("DesignType",txtDesign.Text.Trim());
				sh.Add("Design_Emp_Name",txtDesigner.Text.Trim());
				sh.Add("CField1",txtClass1.Text.Trim());
				sh.Add("CField2",txtClass2.Text.Trim());
				sh.Add("CField3",txtClass3.Text.Trim());
				sh.Add("CField4",txtClass4.Text.Trim());
				sh.Add("CField5",txtClass5.Text.Trim());
				sh.Add("CField6",txtClass6.Text.Trim());
				sh.Add("CField7",txtClass7.Text.Trim());
				sh.Add("CField8",txtClass8.Text.Trim());
				sh.Add("EField1",txtClass1E.Text.Trim());
				sh.Add("EField2",txtClass2E.Text.Trim());
				sh.Add("EField3",txtClass3E.Text.Trim());
				sh.Add("EField4",txtClass4E.Text.Trim());
				sh.Add("EField5",txtClass5E.Text.Trim());
				sh.Add("EField6",txtClass6E.Text.Trim());
				sh.Add("EField7",txtClass7E.Text.Trim());
				sh.Add("EField8",txtClass8E.Text.Trim());
				// The raw category id held in sid is saved, not the display name shown in
				// txtTreeId.
				sh.Add("TreeId",sid);
				sh.Add("PackingType",txtPackingType.Text.Trim());
				sh.Add("PackingTypeE",txtPackingTypeE.Text.Trim());
				sh.Add("Prd_Inner",txtPrd_Inner.Text.Trim()=="" ? "0" : txtPrd_Inner.Text.Trim());
				sh.Add("Prd_InnerUnit",txtPrd_InnerUnit.Text.Trim());
				sh.Add("Prd_InnerUnitE",txtPrd_InnerUnitE.Text.Trim());
				sh.Add("IPackingType",txtIPackingType.Text.Trim());
				sh.Add("IPackingTypeE",txtIPackingTypeE.Text.Trim());
				sh.Add("Prd_Middle",txtPrd_Middle.Text.Trim()=="" ? "0" : txtPrd_Middle.Text.Trim());
				sh.Add("Prd_MiddleUnit",txtPrd_MiddleUnit.Text.Trim());
				sh.Add("Prd_MiddleUnitE",txtPrd_MiddleUnitE.Text.Trim());
				sh.Add("MPackingType",txtMPackingType.Text.Trim());
				sh.Add("MPackingTypeE",txtMPackingTypeE.Text.Trim());
				sh.Add("Prd_Ctn",txtPrd_Ctn.Text.Trim()=="" ? "0" : txtPrd_Ctn.Text.Trim());
				sh.Add("Box_l",txtBox_l.Text.Trim()=="" ? "0" : txtBox_l.Text.Trim());
				sh.Add("Box_w",txtBox_w.Text.Trim()=="" ? "0" : txtBox_w.Text.Trim());
				sh.Add("Box_h",txtBox_h.Text.Trim()=="" ? "0" : txtBox_h.Text.Trim());
				sh.Add("MBox_l",txtMBox_l.Text.Trim()=="" ? "0" : txtMBox_l.Text.Trim());
				sh.Add("MBox_w",txtMBox_w.Text.Trim()=="" ? "0" : txtMBox_w.Text.Trim());
				sh.Add("MBox_h",txtMBox_h.Text.Trim()=="" ? "0" : txtMBox_h.Text.Trim());
				sh.Add("Prd_l",txtPrd_l.Text.Trim()=="" ? "0" : txtPrd_l.Text.Trim());
				sh.Add("Prd_w",txtPrd_w.Text.Trim()=="" ? "0" : txtPrd_w.Text.Trim());
				sh.Add("Prd_h",txtPrd_h.Text.Trim()=="" ? "0" : txtPrd_h.Text.Trim());
				sh.Add("Prd_Vol",txtPrd_Vol.Text.Trim()=="" ? "0" : txtPrd_Vol.Text.Trim());
				sh.Add("Prd_GW",txtPrd_GW.Text.Trim()=="" ? "0" : txtPrd_GW.Text.Trim());
				sh.Add("Prd_NW",txtPrd_NW.Text.Trim()=="" ? "0" : txtPrd_NW.Text.Trim());
				sh.Add("Cost",txtCsum.Text.Trim()=="" ? "0" : txtCsum.Text.Trim());
				sh.Add("Cost_Memos",txtCnote.Text.Trim());
				sh.Add("Cost1",txtC1.Text.Trim()=="" ? "0" : txtC1.Text.Trim());
				sh.Add("Cost2",txtC2.Text.Trim()=="" ? "0" : txtC2.Text.Trim());
				sh.Add("Cost3",txtC3.Text.Trim()=="" ? "0" : txtC3.Text.Trim());
				sh.Add("Cost4",txtC4.Text.Trim()=="" ? "0" : txtC4.Text.Trim());
				sh.Add("Cost5",txtC5.Text.Trim()=="" ? "0" : txtC5.Text.Trim());
				sh.Add("Cost6",txtC6.Text.Trim()=="" ? "0" : txtC6.Text.Trim());
				sh.Add("Cost7",txtC7.Text.Trim()=="" ? "0" : txtC7.Text.Trim());
				sh.Add("Cost8",txtC8.Text.Trim()=="" ? "0" : txtC8.Text.Trim());
				sh.Add("Price1",txtP1.Text.Trim()=="" ? "0" : txtP1.Text.Trim());
				sh.Add("Price2",txtP2.Text.Trim()=="" ? "0" : txtP2.Text.Trim());
				sh.Add("Price3",txtP3.Text.Trim()=="" ? "0" : txtP3.Text.Trim());
				sh.Add("Price4",txtP4.Text.Trim()=="" ? "0" : txtP4.Text.Trim());
				sh.Add("Price5",txtP5.Text.Trim()=="" ? "0" : txtP5.Text.Trim());
				sh.Add("Price6",txtP6.Text.Trim()=="" ? "0" : txtP6.Text.Trim());
				sh.Add("Price7",txtP7.Text.Trim()=="" ? "0" : txtP7.Text.Trim());
				sh.Add("Price8",txtP8.Text.Trim()=="" ? "0" : txtP8.Text.Trim());
				sh.Add("Price9",txtP9.Text.Trim()=="" ? "0" : txtP9.Text.Trim());
				sh.Add("Price10",txtP10.Text.Trim()=="" ? "0" : txtP10.Text.Trim());
				sh.Add("Price11",txtP11.Text.Trim()=="" ? "0" : txtP11.Text.Trim());
				sh.Add("Price12",txtP12.Text.Trim()=="" ? "0" : txtP12.Text.Trim());
				// Creator and modifier are fixed text, and InDate and SHDate both get the current
				// time on every save, including edits.
				sh.Add("In_Emp_Name","创建者");
				sh.Add("InDate",DateTime.Now.ToString());
				sh.Add("SH_Emp_Name","修改者");
				sh.Add("SHDate",DateTime.Now.ToString());
				sh.Add("ViewFlag","0");
				sh.Add("PrintFlag","0");
				// The barcode key gets the item number, separate from Prd_BarCode, which holds the
				// barcode box.
				sh.Add("barcode",txtPrd_itemNO.Text.Trim());
				sh.Add("ProviderId","0");
				sh.Add("PicturePath",this.PicturePath);
				sh.Add("PictureName",this.PictureName);
				sh.Add("Factories1",this.txtFactories1.Text.Trim());
				sh.Add("Factories2",this.txtFactories2.Text.Trim());
				sh.Add("Term",this.txtTerm.Text.Trim());
				sh.Add("TermParm",this.txtTermParm.Text.Trim());
				sh.Add("BoxSize",txtBoxSize.Text.Trim());
				sh.Add("Expression",txtExpression.Text.Trim());
				sh.Add("InnerLoadge",this.txtInnerLoadge.Text.Trim());
				// rev stays 0 unless Add or Update returns a positive count, so view mode, an
				// exception or a zero result all end in the failure message.
				int rev=0;
				try {
					switch( inType ) {
						case 1:
							rev=FenreRex.BLL.Product.Add(sh);
							break;
						case 2:
							rev=FenreRex.BLL.Product.Update(sh);
							break;
					}
				}
				catch( Exception ee ) {
					// After an exception is shown, rev is still 0, so the failure message follows
					// it.
					MessageBox.Show(ee.Message);
				}
				if( rev>0 ) {
					MessageBox.Show("操作成功");
					// Setting DialogResult closes a form shown with ShowDialog and lets the caller
					// see OK; on failure the form stays open for correction.
					this.DialogResult=DialogResult.OK;

				}
				else
					MessageBox.Show("操作失败");
				
		}

		/// <summary>
		/// 切换成线性分类
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void radioButton1_CheckedChanged(object sender, System.EventArgs e) {
			// Both radios share SwitchTree, and since either one changing fires an event, each
			// switch runs it twice; the result is the same either way.
			SwitchTree();
		}

		/// <summary>
		/// 切换成交叉分类
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void radioButton2_CheckedChanged(object sender, System.EventArgs e) {
			SwitchTree();
		}

		/// <summary>
		/// 按钮线性添加状态
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnLiner_Click(object sender, System.EventArgs e) {
			// The tree picker's results feed three values: the shown path text, the id saved as
			// TreeId, and Epath, which names the picture folder of a new product.
			AddTree f=new AddTree();
			DialogResult diar=f.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtTreeId.Text=f.path+f.selectedSortText;
				sid=f.selectedSortId.ToString();
				this.Epath=f.Epath+f.selectedSortName;
			}
		}
		/// <summary>
		/// 添加品名
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void tbnPrd_name_Click(object sender, System.EventArgs e) {
			// The names passed to AddCommon match the keys btnSave_Click saves, and on OK list[0]
			// and list[1] carry the Chinese and English values in that order.
			string[] fieldName=new string[]{"Prd_CName","Prd_EName"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtPrd_CName.Text=ac.list[0];
				this.txtPrd_EName.Text=ac.list[1];
			}

		}
		/// <summary>
		/// 单位
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnPrd_Unit_Click(object sender, System.EventArgs e) {
			// Same two-value pattern as the name picker, filling the Chinese and English unit
			// boxes that are saved as Prd_CUnit and Prd_EUnit.
			string[] fieldName=new string[]{"Prd_CUnit","Prd_EUnit"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtPrd_CUnit.Text=ac.list[0];
				this.txtPrd_EUnit.Text=ac.list[1];
			}
		}

		private void btnCapacity_Unit_Click(object sender, System.EventArgs e) {
			// Fills the capacity unit pair; the capacity number itself is typed into txtCapacity
			// and checked on Leave.
			string[] fieldName=new string[]{"Capacity_Unit","Capacity_UnitE"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtCapacity_Unit.Text=ac.list[0];
				this.txtCapacity_UnitE.Text=ac.list[1];
			}
		}
		/// <summary>
		/// 内盒包装
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void button7_Click(object sender, System.EventArgs e) {
			// Inner box packing type picker; only an OK result overwrites the two boxes, so a
			// cancel keeps what was there.
			string[] fieldName=new string[]{"IPackingType","IPackingTypeE"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtIPackingType.Text=ac.list[0];
				this.txtIPackingTypeE.Text=ac.list[1];
			}
		}

		private void button8_Click(object sender, System.EventArgs e) {
			// Inner box unit pair, saved as Prd_InnerUnit and Prd_InnerUnitE.
			string[] fieldName=new string[]{"Prd_InnerUnit","Prd_InnerUnitE"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtPrd_InnerUnit.Text=ac.list[0];
				this.txtPrd_InnerUnitE.Text=ac.list[1];
			}
		}

		private void button10_Click(object sender, System.EventArgs e) {
			// Middle box packing type pair, saved as MPackingType and MPackingTypeE.
			string[] fieldName=new string[]{"MPackingType","MPackingTypeE"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtMPackingType.Text=ac.list[0];
				this.txtMPackingTypeE.Text=ac.list[1];
			}
		}

		private void button9_Click(object sender, System.EventArgs e) {
			// Middle box unit pair, saved as Prd_MiddleUnit and Prd_MiddleUnitE.
			string[] fieldName=new string[]{"Prd_MiddleUnit","Prd_MiddleUnitE"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtPrd_MiddleUnit.Text=ac.list[0];
				this.txtPrd_MiddleUnitE.Text=ac.list[1];
			}
		}

		private void button11_Click(object sender, System.EventArgs e) {
			// Outer carton packing type pair, saved as PackingType and PackingTypeE.
			string[] fieldName=new string[]{"PackingType","PackingTypeE"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtPackingType.Text=ac.list[0];
				this.txtPackingTypeE.Text=ac.list[1];
			}
		}

		private void button20_Click(object sender, System.EventArgs e) {
			// Customs declaration name pair, saved as BG_CName and BG_EName.
			string[] fieldName=new string[]{"BG_CName","BG_EName"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtBGname.Text=ac.list[0];
				this.txtBGnameE.Text=ac.list[1];
			}
		}

		private void button1_Click(object sender, System.EventArgs e) {
			// Single-field variant: a count of 1 and one name, so only list[0] is read.
			string[] fieldName=new string[]{"DesignType"};
			string[] fieldTitle=new string[]{"内容"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,1);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtDesign.Text=ac.list[0];
			}
		}

		private void button12_Click(object sender, System.EventArgs e) {
			// Cross-class row 1; rows 2 to 8 below repeat this with CField2/EField2 through
			// CField8/EField8, and any filled row counts for TheClass.
			string[] fieldName=new string[]{"CField1","EField1"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtClass1.Text=ac.list[0];
				this.txtClass1E.Text=ac.list[1];
			}
		}

		private void button13_Click(object sender, System.EventArgs e) {
			// Cross-class row 2 picker.
			string[] fieldName=new string[]{"CField2","EField2"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtClass2.Text=ac.list[0];
				this.txtClass2E.Text=ac.list[1];
			}
		}

		private void button14_Click(object sender, System.EventArgs e) {
			// Cross-class row 3 picker.
			string[] fieldName=new string[]{"CField3","EField3"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtClass3.Text=ac.list[0];
				this.txtClass3E.Text=ac.list[1];
			}
		}

		private void button15_Click(object sender, System.EventArgs e) {
			// Cross-class row 4 picker.
			string[] fieldName=new string[]{"CField4","EField4"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtClass4.Text=ac.list[0];
				this.txtClass4E.Text=ac.list[1];
			}
		}

		private void button16_Click(object sender, System.EventArgs e) {
			// Cross-class row 5 picker.
			string[] fieldName=new string[]{"CField5","EField5"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtClass5.Text=ac.list[0];
				this.txtClass5E.Text=ac.list[1];
			}
		}

		private void button17_Click(object sender, System.EventArgs e) {
			// Cross-class row 6 picker.
			string[] fieldName=new string[]{"CField6","EField6"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtClass6.Text=ac.list[0];
				this.txtClass6E.Text=ac.list[1];
			}
		}

		private void button18_Click(object sender, System.EventArgs e) {
			// Cross-class row 7 picker.
			string[] fieldName=new string[]{"CField7","EField7"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtClass7.Text=ac.list[0];
				this.txtClass7E.Text=ac.list[1];
			}
		}

		private void button19_Click(object sender, System.EventArgs e) {
			// Cross-class row 8, the last one TheClass checks.
			string[] fieldName=new string[]{"CField8","EField8"};
			string[] fieldTitle=new string[]{"中文","英文"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtClass8.Text=ac.list[0];
				this.txtClass8E.Text=ac.list[1];
			}
		}

		/// <summary>
		/// 取消
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnCancel_Click(object sender, System.EventArgs e) {
			// Closes without saving; pictures already removed from disk by btnRemovePic_Click stay
			// deleted.
			this.Close();
		}

		private void button2_Click(object sender, System.EventArgs e) {
			// Opens the provider form in select mode and copies the chosen provider's name, not an
			// id, into the first factory box.
			FenreRex.BaseInfo.ProviderFrm pf=new FenreRex.BaseInfo.ProviderFrm();
			pf.bInSelectMode=true;
			if( pf.ShowDialog()==DialogResult.OK ) {
				this.txtFactories1.Text=pf.selectProviderName;
			}
		}

		private void button3_Click(object sender, System.EventArgs e) {
			// Same as button2_Click but fills the second factory box.
			FenreRex.BaseInfo.ProviderFrm pf=new FenreRex.BaseInfo.ProviderFrm();
			pf.bInSelectMode=true;
			if( pf.ShowDialog()==DialogResult.OK ) {
				this.txtFactories2.Text=pf.selectProviderName;
			}
		}

		private void button4_Click(object sender, System.EventArgs e) {
			// Product type picker, saved as Prd_Type.
			string[] fieldName=new string[]{"Prd_Type"};
			string[] fieldTitle=new string[]{"内容"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,1);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtType.Text=ac.list[0];
			}
		}

		private void button5_Click(object sender, System.EventArgs e) {
			// Term picker; the term's parameter is typed separately into txtTermParm.
			string[] fieldName=new string[]{"Term"};
			string[] fieldTitle=new string[]{"内容"};
			AddCommon ac=new AddCommon(fieldName,fieldTitle,1);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtTerm.Text=ac.list[0];
			}
		}

		private void dateTimePicker1_ValueChanged(object sender, System.EventArgs e) {
			// Copies the picker's display text in its custom "yyyy-MM-dd hh:mm:ss" format, which
			// uses a 12-hour clock, into the publish date box.
			txtPdate.Text=this.dateTimePicker1.Text;
		}

		private void dateTimePicker1_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e) {
			// Also copies on mouse down, so opening the picker fills the box even when the date is
			// left unchanged and ValueChanged never fires.
			txtPdate.Text=this.dateTimePicker1.Text;
		}
		#region  输入验证
		private void txtPrd_cp_l_TextChanged(object sender, System.EventArgs e) {
			// Each keystroke in a sample dimension rebuilds the size and spec text through
			// GetSize.
			GetSize();
		}

		private void txtPrd_cp_l_Leave(object sender, System.EventArgs e) {
			// The text is passed to Regular.MoneyRegular; if the result differs from the input,
			// the user is warned and the box takes the result. The same pattern repeats in every
			// Leave handler below.
			string numer=Regular.MoneyRegular(txtPrd_cp_l.Text);
			if( numer!=txtPrd_cp_l.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtPrd_cp_l.Text=numer;
			}
		}

		private void txtPrd_cp_w_Leave(object sender, System.EventArgs e) {
			// Sample width check, same pattern as length.
			string numer=Regular.MoneyRegular(txtPrd_cp_w.Text);
			if( numer!=txtPrd_cp_w.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtPrd_cp_w.Text=numer;
			}
		}

		private void txtPrd_cp_h_Leave(object sender, System.EventArgs e) {
			// Sample height check.
			string numer=Regular.MoneyRegular(txtPrd_cp_h.Text);
			if( numer!=txtPrd_cp_h.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtPrd_cp_h.Text=numer;
			}
		}

		private void txtCapacity_Leave(object sender, System.EventArgs e) {
			// Capacity number check.
			string numer=Regular.MoneyRegular(txtCapacity.Text);
			if( numer!=txtCapacity.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtCapacity.Text=numer;
			}
		}

		private void txtPrd_cp_nw_Leave(object sender, System.EventArgs e) {
			// Sample net weight check.
			string numer=Regular.MoneyRegular(txtPrd_cp_nw.Text);
			if( numer!=txtPrd_cp_nw.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtPrd_cp_nw.Text=numer;
			}
		}

		private void txtSetSL_Leave(object sender, System.EventArgs e) {
			// Set count check.
			string numer=Regular.MoneyRegular(txtSetSL.Text);
			if( numer!=txtSetSL.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtSetSL.Text=numer;
			}
		}

		private void txtBox_l_Leave(object sender, System.EventArgs e) {
			// Inner box length check.
			string numer=Regular.MoneyRegular(txtBox_l.Text);
			if( numer!=txtBox_l.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtBox_l.Text=numer;
			}
		}

		private void txtBox_w_Leave(object sender, System.EventArgs e) {
			// Inner box width check.
			string numer=Regular.MoneyRegular(txtBox_w.Text);
			if( numer!=txtBox_w.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtBox_w.Text=numer;
			}
		}

		private void txtBox_h_Leave(object sender, System.EventArgs e) {
			// Inner box height check.
			string numer=Regular.MoneyRegular(txtBox_h.Text);
			if( numer!=txtBox_h.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtBox_h.Text=numer;
			}
		}

		private void txtMBox_l_Leave(object sender, System.EventArgs e) {
			// Middle box length check.
			string numer=Regular.MoneyRegular(txtMBox_l.Text);
			if( numer!=txtMBox_l.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtMBox_l.Text=numer;
			}
		}

		private void txtMBox_w_Leave(object sender, System.EventArgs e) {
			// Middle box width check.
			string numer=Regular.MoneyRegular(txtMBox_w.Text);
			if( numer!=txtMBox_w.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtMBox_w.Text=numer;
			}
		}

		private void txtMBox_h_Leave(object sender, System.EventArgs e) {
			// Middle box height check.
			string numer=Regular.MoneyRegular(txtMBox_h.Text);
			if( numer!=txtMBox_h.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtMBox_h.Text=numer;
			}
		}

		private void txtPrd_l_Leave(object sender, System.EventArgs e) {
			// Outer carton length check; the volume box beside it is typed in and not computed
			// from these three.
			string numer=Regular.MoneyRegular(txtPrd_l.Text);
			if( numer!=txtPrd_l.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtPrd_l.Text=numer;
			}
		}

		private void txtPrd_w_Leave(object sender, System.EventArgs e) {
			// Outer carton width check.
			string numer=Regular.MoneyRegular(txtPrd_w.Text);
			if( numer!=txtPrd_w.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtPrd_w.Text=numer;
			}
		}

		private void txtPrd_h_Leave(object sender, System.EventArgs e) {
			// Outer carton height check.
			string numer=Regular.MoneyRegular(txtPrd_h.Text);
			if( numer!=txtPrd_h.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtPrd_h.Text=numer;
			}
		}

		private void txtPrd_Vol_Leave(object sender, System.EventArgs e) {
			// Volume check.
			string numer=Regular.MoneyRegular(txtPrd_Vol.Text);
			if( numer!=txtPrd_Vol.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtPrd_Vol.Text=numer;
			}
		}

		private void txtPrd_GW_Leave(object sender, System.EventArgs e) {
			// Gross weight check.
			string numer=Regular.MoneyRegular(txtPrd_GW.Text);
			if( numer!=txtPrd_GW.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtPrd_GW.Text=numer;
			}
		}

		private void txtPrd_NW_Leave(object sender, System.EventArgs e) {
			// Net weight check.
			string numer=Regular.MoneyRegular(txtPrd_NW.Text);
			if( numer!=txtPrd_NW.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtPrd_NW.Text=numer;
			}
		}

		private void txtC1_Leave(object sender, System.EventArgs e) {
			// Cost detail boxes 1 to 8 are each checked the same way; the total cost box is
			// entered and checked on its own, not summed from them.
			string numer=Regular.MoneyRegular(txtC1.Text);
			if( numer!=txtC1.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtC1.Text=numer;
			}
		}

		private void txtC2_Leave(object sender, System.EventArgs e) {
			// Cost 2 check.
			string numer=Regular.MoneyRegular(txtC2.Text);
			if( numer!=txtC2.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtC2.Text=numer;
			}
		}

		private void txtC3_Leave(object sender, System.EventArgs e) {
			// Cost 3 check.
			string numer=Regular.MoneyRegular(txtC3.Text);
			if( numer!=txtC3.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtC3.Text=numer;
			}
		}

		private void txtC4_Leave(object sender, System.EventArgs e) {
			// Cost 4 check.
			string numer=Regular.MoneyRegular(txtC4.Text);
			if( numer!=txtC4.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtC4.Text=numer;
			}
		}

		private void txtC5_Leave(object sender, System.EventArgs e) {
			// Cost 5 check.
			string numer=Regular.MoneyRegular(txtC5.Text);
			if( numer!=txtC5.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtC5.Text=numer;
			}
		}

		private void txtC6_Leave(object sender, System.EventArgs e) {
			// Cost 6 check.
			string numer=Regular.MoneyRegular(txtC6.Text);
			if( numer!=txtC6.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtC6.Text=numer;
			}
		}

		private void txtC7_Leave(object sender, System.EventArgs e) {
			// Cost 7 check.
			string numer=Regular.MoneyRegular(txtC7.Text);
			if( numer!=txtC7.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtC7.Text=numer;
			}
		}

		private void txtC8_Leave(object sender, System.EventArgs e) {
			// Cost 8 check.
			string numer=Regular.MoneyRegular(txtC8.Text);
			if( numer!=txtC8.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtC8.Text=numer;
			}
		}

		private void txtCsum_Leave(object sender, System.EventArgs e) {
			// Total cost check.
			string numer=Regular.MoneyRegular(txtCsum.Text);
			if( numer!=txtCsum.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtCsum.Text=numer;
			}
		}

		private void txtP1_Leave(object sender, System.EventArgs e) {
			// Price boxes 1 to 12 follow the same check; each is saved as Price1 to Price12.
			string numer=Regular.MoneyRegular(txtP1.Text);
			if( numer!=txtP1.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtP1.Text=numer;
			}
		}

		private void txtP2_Leave(object sender, System.EventArgs e) {
			// Price 2 check.
			string numer=Regular.MoneyRegular(txtP2.Text);
			if( numer!=txtP2.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtP2.Text=numer;
			}
		}

		private void txtP3_Leave(object sender, System.EventArgs e) {
			// Price 3 check.
			string numer=Regular.MoneyRegular(txtP3.Text);
			if( numer!=txtP3.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtP3.Text=numer;
			}
		}

		private void txtP4_Leave(object sender, System.EventArgs e) {
			// Price 4 check.
			string numer=Regular.MoneyRegular(txtP4.Text);
			if( numer!=txtP4.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtP4.Text=numer;
			}
		}

		private void txtP5_Leave(object sender, System.EventArgs e) {
			// Price 5 check.
			string numer=Regular.MoneyRegular(txtP5.Text);
			if( numer!=txtP5.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtP5.Text=numer;
			}
		}

		private void txtP6_Leave(object sender, System.EventArgs e) {
			// Price 6 check.
			string numer=Regular.MoneyRegular(txtP6.Text);
			if( numer!=txtP6.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtP6.Text=numer;
			}
		}

		private void txtP7_Leave(object sender, System.EventArgs e) {
			// Price 7 check.
			string numer=Regular.MoneyRegular(txtP7.Text);
			if( numer!=txtP7.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtP7.Text=numer;
			}
		}

		private void txtP8_Leave(object sender, System.EventArgs e) {
			// Price 8 check.
			string numer=Regular.MoneyRegular(txtP8.Text);
			if( numer!=txtP8.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtP8.Text=numer;
			}
		}

		private void txtP9_Leave(object sender, System.EventArgs e) {
			// Price 9 check.
			string numer=Regular.MoneyRegular(txtP9.Text);
			if( numer!=txtP9.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtP9.Text=numer;
			}
		}

		private void txtP10_Leave(object sender, System.EventArgs e) {
			// Price 10 check.
			string numer=Regular.MoneyRegular(txtP10.Text);
			if( numer!=txtP10.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtP10.Text=numer;
			}
		}

		private void txtP11_Leave(object sender, System.EventArgs e) {
			// Price 11 check.
			string numer=Regular.MoneyRegular(txtP11.Text);
			if( numer!=txtP11.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtP11.Text=numer;
			}
		}

		private void txtP12_Leave(object sender, System.EventArgs e) {
			// Price 12 check.
			string numer=Regular.MoneyRegular(txtP12.Text);
			if( numer!=txtP12.Text ) {
				MessageBox.Show("格式出错,重新输入");
				txtP12.Text=numer;
			}
		}
	
		/// <summary>
		/// Wired to the old item number box but empty, so typing there has no side effect.
		/// </summary>
		private void txtPrd_itemNO1_TextChanged(object sender, System.EventArgs e) {
		
		}
		#endregion
		/// <summary>
		/// The formula's name goes into txtExpression before GetBoxSize runs, because GetBoxSize
		/// looks up its parameter rows by that name; list[1] carries the formula text itself.
		/// </summary>
		private void button6_Click(object sender, System.EventArgs e) {
			string[] fieldName=new string[]{"ExpressionName","Expression"};
			string[] fieldTitle=new string[]{"公式名","公式"};
			ExpressionCommon ac=new ExpressionCommon(fieldName,fieldTitle,2);
			DialogResult diar=ac.ShowDialog();
			if( diar==DialogResult.OK ) {
				this.txtExpression.Text=ac.list[0];
				//带入到计算
				GetBoxSize(ac.list[1]);
			}
		}
		private void GetBoxSize(string expression) {
			try {
			double l=(txtPrd_cp_l.Text.Trim()=="" ? 0:Convert.ToDouble(txtPrd_cp_l.Text.Trim()));
			double w=(txtPrd_cp_w.Text.Trim()=="" ? 0:Convert.ToDouble(txtPrd_cp_w.Text.Trim()));
			double h=(txtPrd_cp_h.Text.Trim()=="" ? 0:Convert.ToDouble(txtPrd_cp_h.Text.Trim()));
			
			// Worked example: l=0.1, w=0.2, h=0.5 gives a product of 0.01, 0.06/0.01=6, and
			// 6/1.2=5. If any dimension is 0 the product is 0, nowV is positive infinity, and
			// Convert.ToInt32 below throws OverflowException, which is caught and shown.
			double nowV=(0.06/(l*w*h))/1.2;
			int[] zxl;
			double ezxl=0;//最小零售量
			// Rounds, then adds one if the rounded value is below nowV, which for non-negative
			// values gives the ceiling: 5 stays 5, and 2.4 rounds to 2 and becomes 3.
			int iezxl=Convert.ToInt32(Math.Round(nowV));
			if(iezxl<nowV){
				iezxl=iezxl+1;
			}
			DataTable dt = new DataTable();
			// Parameter rows are fetched by the formula name now in txtExpression, each row
			// holding a zxl and a zxlParam value.
			dt=FenreRex.BLL.Product.GetExpressionParam(txtExpression.Text.Trim());
			if(dt.Rows.Count>0){
				zxl=new int[dt.Rows.Count];
				for(int i=0;i<dt.Rows.Count;i++){
					// Each zxl must parse as an int, or int.Parse throws and the catch shows the
					// error.
					zxl[i]=int.Parse(dt.Rows[i]["zxl"].ToString());
				}
				DataRow[] DR = new DataRow[]{};
				// The row used is the one whose zxl equals the value Expressions.Near returns for
				// iezxl and the zxl list; if no row matches, ezxl stays 0.
				DR=dt.Select("zxl="+Expressions.Near(iezxl,zxl));
				if(DR.Length>0){
					ezxl=Double.Parse(DR[0]["zxlParam"].ToString());
				}
			}
			else{
				// With no parameter rows, a formula that still has the parameter placeholder only
				// gets a warning; the calculation continues with the parameter as 0.
				if(expression.IndexOf("参数")>=0)
				{
					MessageBox.Show("公式未完成");
				}
			
			}
			//替换长宽高
			expression=expression.Replace("长",l.ToString());
			expression=expression.Replace("宽",w.ToString());
			expression=expression.Replace("高",h.ToString());
			expression=expression.Replace("参数",ezxl.ToString());
			
			// The substituted string is evaluated by Expressions.EvaluateSimpleExpression1, and
			// its result is shown as the box size.
			txtBoxSize.Text=Expressions.EvaluateSimpleExpression1(expression).ToString();
			}catch(Exception exp){
			 MessageBox.Show(exp.Message);
			}
		}
		private void GetSize() {
			// For l=10, w=5, h=3 the size becomes "D:10X3" (width is not used) and the spec
			// becomes "10X5X3"; the raw box text is used, so blanks give results such as "D:X".
			txtPrd_Size.Text="D:"+txtPrd_cp_l.Text+"X"+txtPrd_cp_h.Text;
			txtPrd_GG.Text=txtPrd_cp_l.Text+"X"+txtPrd_cp_w.Text+"X"+txtPrd_cp_h.Text;
		}

		private void txtPrd_cp_w_TextChanged(object sender, System.EventArgs e) {
			// Width changes rebuild the spec text through GetSize.
			GetSize();
		}

		private void txtPrd_cp_h_TextChanged(object sender, System.EventArgs e) {
			// Height changes rebuild both the size and the spec text through GetSize.
			GetSize();
		}
	}
}
