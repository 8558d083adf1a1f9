/*
 * Lets the user pick a report template for a set of records and opens a RPTFrom.Thumbnails_Top
 * form with it. On load it lists the .rpt files in the RePort folder beside the executable. It
 * then builds the grid's columns from the Title and Visible entries of an ini file under
 * FormLayout. Only after that does it bind the grid to the table
 * FenreRex.BLL.PrintInfo.getPrintTable returns for the ids. The ids string given to the
 * constructor is kept in IDS and passed unchanged to that lookup and to the opened form.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.IO;

namespace FenreRex.RPT
{
    public partial class ChoiceRPT : Form
    {
        /// <summary>
        /// Ids of the records to print, held as one string exactly as the caller gave it. The form
        /// never parses or splits it; it only passes it to getPrintTable on load and to
        /// Thumbnails_Top on print, so its format is whatever those expect. The field is public, so
        /// a value set after construction but before Load or the print click is the one those calls
        /// receive.
        /// </summary>
        public string IDS;
        /// <summary>
        /// Load, which reads IDS, is wired up inside InitializeComponent and fires only when the
        /// form is first shown, so the id string is already stored when it is needed. A null or
        /// empty ids is stored as it is; nothing here checks it.
        /// </summary>
        public ChoiceRPT(string ids)
        {
            IDS = ids;
            InitializeComponent();
        }

        /// <summary>
        /// Runs once, when the form is first shown. Its three steps run in a fixed order inside one
        /// try block: fill the template list, build the columns, bind the data. If any step throws,
        /// the empty catch ends the handler with no message and skips the remaining steps. For
        /// example, if the RePort folder does not exist, GetFiles throws, the list stays empty, and
        /// the grid gets neither columns nor data.
        /// </summary>
        private void ChoiceRPT_Load(object sender, EventArgs e)
        {
            try
            {
                // The folder is found from the executable's own directory, so it depends on where
                // the program is installed and not on the current working directory.
                DirectoryInfo root = new DirectoryInfo(Application.StartupPath + "//RePort");
                // With no SearchOption given, only files directly in RePort match, not files in
                // subfolders. This code does not sort the result, so the list shows the files in
                // whatever order the file system returns them.
                FileInfo[] s = root.GetFiles("*.rpt");
                // The displayed name drops the extension, so Label.rpt is listed as Label. Replace
                // removes every occurrence of the extension text, so a.rpt.rpt is listed as a. The
                // print button later passes this shortened name on, not the full file name.
                foreach (FileInfo f in s)
                    listBox1.Items.Add(f.Name.Replace(f.Extension, ""));
                // Preselecting the first entry lets the print button work without a click on the
                // list whenever at least one template exists. With no .rpt files the index stays
                // at -1, and the button shows its prompt instead.
                if (listBox1.Items.Count > 0)
                    listBox1.SelectedIndex = 0;
                // The columns are built before DataSource is set. GetColumns turns
                // AutoGenerateColumns off, and binding first would let the grid add its own column
                // for every field of the table. GetColumns catches its own exceptions, so a bad
                // ini value cannot stop the binding on the next line.
                GetColumns();
                // Each grid column takes its cells from the table field whose name equals its
                // DataPropertyName. The table returned here must therefore use the same field
                // names that GetColumns assigns, or the affected columns show nothing.
                dataGridView1.DataSource = FenreRex.BLL.PrintInfo.getPrintTable(IDS);
                
            }
            catch (Exception)
            {
            }
            
        }

        /// <summary>
        /// Opens the selected template for the stored ids. The index is tested first because
        /// SelectedItem is null when SelectedIndex is -1, and the following ToString call would
        /// then throw.
        /// </summary>
        private void btnPrint_Click(object sender, EventArgs e)
        {
            if (listBox1.SelectedIndex == -1)
            {
                // The return after the prompt keeps the rest of the handler from running with no
                // selection.
                MessageBox.Show("请选择报表模板!");
                return;
            }
            // A blank name is skipped without any message. It can only come from a file whose name
            // is the extension alone or is blank before it. For example, .rpt is listed as an
            // empty string and a file named with two spaces before .rpt as two spaces; both are
            // empty after Trim.
            if (listBox1.SelectedItem.ToString().Trim() != "")
            {
                // The name passed is the untrimmed list text, which is the file name without its
                // extension, and IDS goes along unchanged. Show is not modal, so this form stays
                // open, and each click opens another Thumbnails_Top form.
                RPTFrom.Thumbnails_Top frm = new RPTFrom.Thumbnails_Top(listBox1.SelectedItem.ToString(), IDS);
                // The report form becomes an MDI child of the form that contains this one, not of
                // this form. When this form has no containing form, ParentForm is null and the
                // report form opens as an ordinary top-level window.
                frm.MdiParent = this.ParentForm;
                frm.Show();
            }
        }

        /// <summary>
        /// Rebuilds the grid's columns from the ini file. Three fixed columns come first. Then, for
        /// each field name in a fixed sequence, a read-only text column is added only when that
        /// field's Visible entry converts to a non-zero integer; its header comes from the field's
        /// Title entry. The order of the if blocks is the left-to-right order in the grid, so the
        /// ini can hide columns but cannot reorder them.
        /// </summary>
        private void GetColumns()
        {
            // The whole body shares one try block. A failing lookup or conversion partway through
            // leaves the columns added before it in place and skips every column after it.
            try
            {
                // The file path is fixed relative to the executable's folder. Every Title and
                // Visible lookup below goes through this one reader, keyed by a field name and the
                // word Title or Visible.
                FenreRex.Function.LayerOut layer = new FenreRex.Function.LayerOut(Application.StartupPath + "\\FormLayout\\列名设置.ini");
                // This must be false before Load binds the data; otherwise the grid would add its
                // own column for every table field on top of the ones built here.
                dataGridView1.AutoGenerateColumns = false;
                // Clearing first makes the method repeatable: a second call replaces the columns
                // instead of adding a second copy of each.
                dataGridView1.Columns.Clear();
                // This check box column is bound to ViewFlag. It is hidden but left editable and
                // frozen. Only its header comes from the ini file, under FCHECKED; its visibility
                // is fixed in code, and the file's Visible entry plays no part.
                DataGridViewCheckBoxColumn column = new DataGridViewCheckBoxColumn();
                column.HeaderText = layer.IniReadValue("FCHECKED", "Title");
                column.DataPropertyName = "ViewFlag";
                column.Visible = false;
                column.ReadOnly = false;
                column.Frozen = true;
                // The width of 40 only shows if the column is later made visible.
                column.Width = 40;
                dataGridView1.Columns.Add(column);
                // Prd_ID and the Prd_ItemNo column after it are always added, with headers set in
                // code rather than taken from the ini. Together with the check box column they are
                // frozen, and they are added before any unfrozen column. This keeps all three
                // together at the left edge while the other columns scroll.
                DataGridViewTextBoxColumn column1 = new DataGridViewTextBoxColumn();
                column1.HeaderText = "ID";
                column1.DataPropertyName = "Prd_ID";
                column1.Visible = true;
                column1.ReadOnly = true;
                column1.Frozen = true;
                this.dataGridView1.Columns.Add(column1);
                DataGridViewTextBoxColumn column2 = new DataGridViewTextBoxColumn();
                column2.HeaderText = "货号";
                column2.DataPropertyName = "Prd_ItemNo";
                column2.Visible = true;
                column2.ReadOnly = true;
                column2.Frozen = true;
                this.dataGridView1.Columns.Add(column2);
                // This is the pattern for every optional column below. The Visible text goes
                // through Convert.ToInt32 and then to bool: 1 adds the column, 0 skips it, and 2
                // or -1 also add it, since any non-zero integer is true. An empty or non-numeric
                // value such as yes throws FormatException. The catch then ends the method, so
                // this column and every later one are missing, while the columns already added
                // stay.
                if (Convert.ToBoolean(Convert.ToInt32( layer.IniReadValue("Prd_ItemNo1", "Visible"))))
                {
                    DataGridViewTextBoxColumn column3 = new DataGridViewTextBoxColumn();
                    column3.HeaderText = layer.IniReadValue("Prd_ItemNo1", "Title");
                    column3.DataPropertyName = "Prd_ItemNo1";
                    // Visible is read from the file a second time. Inside this block it has just
                    // converted to true, so the column is visible unless the file changes between
                    // the two reads. A hidden field therefore gets no column at all, not an
                    // invisible one.
                    column3.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_ItemNo1", "Visible")));
                    column3.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column3);
                }
                // Convert.ToInt32 accepts leading and trailing spaces, so a Visible value of
                // space, 1, space still adds this column. Values such as 1.0 or true throw and
                // stop every remaining column.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_ItemNo2", "Visible"))))
                {
                    DataGridViewTextBoxColumn column4 = new DataGridViewTextBoxColumn();
                    column4.HeaderText = layer.IniReadValue("Prd_ItemNo2", "Title");
                    column4.DataPropertyName = "Prd_ItemNo2";
                    column4.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_ItemNo2", "Visible")));
                    column4.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column4);
                }
                // Because only visible fields become columns, a column's index depends on the ini.
                // With Prd_ItemNo1 hidden and Prd_ItemNo2 shown, Prd_ItemNo2 sits at index 3,
                // right after the three fixed columns, instead of index 4.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_ItemNo3", "Visible"))))
                {
                    DataGridViewTextBoxColumn column5 = new DataGridViewTextBoxColumn();
                    column5.HeaderText = layer.IniReadValue("Prd_ItemNo3", "Title");
                    column5.DataPropertyName = "Prd_ItemNo3";
                    column5.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_ItemNo3", "Visible")));
                    column5.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column5);
                }
                // The header is taken straight from the Title entry, so an empty Title gives a
                // column with a blank header that still shows its data.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_CName", "Visible"))))
                {
                    DataGridViewTextBoxColumn column7 = new DataGridViewTextBoxColumn();
                    column7.HeaderText = layer.IniReadValue("Prd_CName", "Title");
                    column7.DataPropertyName = "Prd_CName";
                    column7.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_CName", "Visible")));
                    column7.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column7);
                }
                // None of these optional columns is given a Name until PictureName at the end.
                // Code that looks one up must therefore go by index or by its DataPropertyName,
                // and the index shifts with the ini as described above.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_EName", "Visible"))))
                {
                    DataGridViewTextBoxColumn column8 = new DataGridViewTextBoxColumn();
                    column8.HeaderText = layer.IniReadValue("Prd_EName", "Title");
                    column8.DataPropertyName = "Prd_EName";
                    column8.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_EName", "Visible")));
                    dataGridView1.Columns.Add(column8);

                }
                // The DataPropertyName must match the field name in the table from getPrintTable
                // exactly. If the field is renamed in the data but not here, the column stays in
                // the grid but is no longer filled from the table.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("BG_CName", "Visible"))))
                {
                    DataGridViewTextBoxColumn column11 = new DataGridViewTextBoxColumn();
                    column11.HeaderText = layer.IniReadValue("BG_CName", "Title");
                    column11.DataPropertyName = "BG_CName";
                    column11.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("BG_CName", "Visible")));
                    column11.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column11);
                }
                // Each block uses its field name four times: once as DataPropertyName and three
                // times as a lookup key. When a block is copied for a new field, all four must
                // change together; otherwise one field's data ends up under another field's header
                // or visibility setting.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("BG_EName", "Visible"))))
                {
                    DataGridViewTextBoxColumn column12 = new DataGridViewTextBoxColumn();
                    column12.HeaderText = layer.IniReadValue("BG_EName", "Title");
                    column12.DataPropertyName = "BG_EName";
                    column12.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("BG_EName", "Visible")));
                    column12.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column12);
                }
                // A shown field costs three reads of the ini and a hidden one costs one. A file
                // that shows every optional field is therefore read roughly three times per field
                // each time the form loads.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_BarCode", "Visible"))))
                {
                    DataGridViewTextBoxColumn column13 = new DataGridViewTextBoxColumn();
                    column13.HeaderText = layer.IniReadValue("Prd_BarCode", "Title");
                    column13.DataPropertyName = "Prd_BarCode";
                    column13.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_BarCode", "Visible")));
                    column13.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column13);
                }
                // Same rule as the others: a Visible of 0 leaves this field out. The data table
                // may still contain the field, but nothing in the grid displays it.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("HS", "Visible"))))
                {
                    DataGridViewTextBoxColumn column14 = new DataGridViewTextBoxColumn();
                    column14.HeaderText = layer.IniReadValue("HS", "Title");
                    column14.DataPropertyName = "HS";
                    column14.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("HS", "Visible")));
                    column14.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column14);
                }
                // ReadOnly stops the cells of this column from being edited in the grid, even
                // though the grid itself is not set to read-only.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_GG", "Visible"))))
                {
                    DataGridViewTextBoxColumn column15 = new DataGridViewTextBoxColumn();
                    column15.HeaderText = layer.IniReadValue("Prd_GG", "Title");
                    column15.DataPropertyName = "Prd_GG";
                    column15.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_GG", "Visible")));
                    column15.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column15);
                }
                // Prd_Size is added after Prd_GG and before the three Prd_cp fields, so its place
                // among the shown columns depends only on which of its neighbours are visible.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Size", "Visible"))))
                {
                    DataGridViewTextBoxColumn column16 = new DataGridViewTextBoxColumn();
                    column16.HeaderText = layer.IniReadValue("Prd_Size", "Title");
                    column16.DataPropertyName = "Prd_Size";
                    column16.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Size", "Visible")));
                    column16.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column16);
                }
                // Prd_cp_l, Prd_cp_w and Prd_cp_h are added one after another. When all three are
                // shown they sit side by side; hiding the middle one closes the gap instead of
                // leaving an empty column.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_cp_l", "Visible"))))
                {
                    DataGridViewTextBoxColumn column17 = new DataGridViewTextBoxColumn();
                    column17.HeaderText = layer.IniReadValue("Prd_cp_l", "Title");
                    column17.DataPropertyName = "Prd_cp_l";
                    column17.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_cp_l", "Visible")));
                    column17.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column17);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_cp_w", "Visible"))))
                {
                    DataGridViewTextBoxColumn column18 = new DataGridViewTextBoxColumn();
                    column18.HeaderText = layer.IniReadValue("Prd_cp_w", "Title");
                    column18.DataPropertyName = "Prd_cp_w";
                    column18.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_cp_w", "Visible")));
                    column18.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column18);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_cp_h", "Visible"))))
                {
                    DataGridViewTextBoxColumn column19 = new DataGridViewTextBoxColumn();
                    column19.HeaderText = layer.IniReadValue("Prd_cp_h", "Title");
                    column19.DataPropertyName = "Prd_cp_h";
                    column19.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_cp_h", "Visible")));
                    column19.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column19);
                }
                // Prd_cp_nw is followed by Prd_cp_nwunit and Prd_cp_nwunitE. Each has its own
                // Visible entry, so the value can be shown without its unit columns or the other
                // way round.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_cp_nw", "Visible"))))
                {
                    DataGridViewTextBoxColumn column20 = new DataGridViewTextBoxColumn();
                    column20.HeaderText = layer.IniReadValue("Prd_cp_nw", "Title");
                    column20.DataPropertyName = "Prd_cp_nw";
                    column20.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_cp_nw", "Visible")));
                    column20.ReadOnly = true;                   
                    this.dataGridView1.Columns.Add(column20);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_cp_nwunit", "Visible"))))
                {
                    DataGridViewTextBoxColumn column21 = new DataGridViewTextBoxColumn();
                    column21.HeaderText = layer.IniReadValue("Prd_cp_nwunit", "Title");
                    column21.DataPropertyName = "Prd_cp_nwunit";
                    column21.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_cp_nwunit", "Visible")));
                    column21.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column21);
                }
                // The E-suffixed field is checked separately from Prd_cp_nwunit. With nwunit set
                // to 0 and nwunitE set to 1, only the E column appears, right after Prd_cp_nw.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_cp_nwunitE", "Visible"))))
                {
                    DataGridViewTextBoxColumn column22 = new DataGridViewTextBoxColumn();
                    column22.HeaderText = layer.IniReadValue("Prd_cp_nwunitE", "Title");
                    column22.DataPropertyName = "Prd_cp_nwunitE";
                    column22.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_cp_nwunitE", "Visible")));
                    column22.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column22);
                }
                // Capacity starts a group of three fields, Capacity, Capacity_Unit and
                // Capacity_UnitE, each switched on its own and added in that order.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Capacity", "Visible"))))
                {
                    DataGridViewTextBoxColumn column23 = new DataGridViewTextBoxColumn();
                    column23.HeaderText = layer.IniReadValue("Capacity", "Title");
                    column23.DataPropertyName = "Capacity";
                    column23.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Capacity", "Visible")));
                    column23.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column23);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Capacity_Unit", "Visible"))))
                {
                    DataGridViewTextBoxColumn column24 = new DataGridViewTextBoxColumn();
                    column24.HeaderText = layer.IniReadValue("Capacity_Unit", "Title");
                    column24.DataPropertyName = "Capacity_Unit";
                    column24.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Capacity_Unit", "Visible")));
                    column24.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column24);
                }
                // The local name column24 is reused from the previous block. Each is declared
                // inside its own if block, so they are separate variables, and each holds a new
                // column object added to the grid.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Capacity_UnitE", "Visible"))))
                {
                    DataGridViewTextBoxColumn column24 = new DataGridViewTextBoxColumn();
                    column24.HeaderText = layer.IniReadValue("Capacity_UnitE", "Title");
                    column24.DataPropertyName = "Capacity_UnitE";
                    column24.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Capacity_UnitE", "Visible")));
                    column24.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column24);
                }
                // Prd_CUnit and the following Prd_EUnit are independent entries; if both are shown
                // they appear next to each other, Prd_CUnit first.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_CUnit", "Visible"))))
                {
                    DataGridViewTextBoxColumn column25 = new DataGridViewTextBoxColumn();
                    column25.HeaderText = layer.IniReadValue("Prd_CUnit", "Title");
                    column25.DataPropertyName = "Prd_CUnit";
                    column25.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_CUnit", "Visible")));
                    column25.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column25);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_EUnit", "Visible"))))
                {
                    DataGridViewTextBoxColumn column26 = new DataGridViewTextBoxColumn();
                    column26.HeaderText = layer.IniReadValue("Prd_EUnit", "Title");
                    column26.DataPropertyName = "Prd_EUnit";
                    column26.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_EUnit", "Visible")));
                    column26.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column26);
                }
                // Like the others, Prd_Type is only added when its Visible entry parses to a
                // non-zero integer; its header is left to the ini Title.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Type", "Visible"))))
                {
                    DataGridViewTextBoxColumn column27 = new DataGridViewTextBoxColumn();
                    column27.HeaderText = layer.IniReadValue("Prd_Type", "Title");
                    column27.DataPropertyName = "Prd_Type";
                    column27.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Type", "Visible")));
                    column27.ReadOnly = true;
                    dataGridView1.Columns.Add(column27);
                } 
                // If the file's SetSL Visible value is malformed, the exception ends the method
                // here. PublicDate and every later field are then absent even if they are set to
                // 1.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("SetSL", "Visible"))))
                {
                    DataGridViewTextBoxColumn column28 = new DataGridViewTextBoxColumn();
                    column28.HeaderText = layer.IniReadValue("SetSL", "Title");
                    column28.DataPropertyName = "SetSL";
                    column28.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("SetSL", "Visible")));
                    column28.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column28);
                }
                // No Format is set on this column's cell style, so the value appears in the grid's
                // default text form for its type.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("PublicDate", "Visible"))))
                {
                    DataGridViewTextBoxColumn column29 = new DataGridViewTextBoxColumn();
                    column29.HeaderText = layer.IniReadValue("PublicDate", "Title");
                    column29.DataPropertyName = "PublicDate";
                    column29.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("PublicDate", "Visible")));
                    column29.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column29);
                }
                // Prd_Place comes after PublicDate and before Prd_Note. Hiding PublicDate moves
                // this column one place to the left in the grid.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Place", "Visible"))))
                {
                    DataGridViewTextBoxColumn column30 = new DataGridViewTextBoxColumn();
                    column30.HeaderText = layer.IniReadValue("Prd_Place", "Title");
                    column30.DataPropertyName = "Prd_Place";
                    column30.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Place", "Visible")));
                    column30.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column30);
                }
                // Notes are shown in a plain text box column without wrapping settings, so long
                // text appears on one line, cut to the column width.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Note", "Visible"))))
                {
                    DataGridViewTextBoxColumn column31 = new DataGridViewTextBoxColumn();
                    column31.HeaderText = layer.IniReadValue("Prd_Note", "Title");
                    column31.DataPropertyName = "Prd_Note";
                    column31.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Note", "Visible")));
                    column31.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column31);
                }
                // DesignType and Design_Emp_Name that follows are separate entries; either can be
                // shown on its own.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("DesignType", "Visible"))))
                {
                    DataGridViewTextBoxColumn column32 = new DataGridViewTextBoxColumn();
                    column32.HeaderText = layer.IniReadValue("DesignType", "Title");
                    column32.DataPropertyName = "DesignType";
                    column32.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("DesignType", "Visible")));
                    column32.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column32);
                }
                // The column shows whatever value the table holds in Design_Emp_Name; this code
                // does no lookup or formatting of its own.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Design_Emp_Name", "Visible"))))
                {
                    DataGridViewTextBoxColumn column33 = new DataGridViewTextBoxColumn();
                    column33.HeaderText = layer.IniReadValue("Design_Emp_Name", "Title");
                    column33.DataPropertyName = "Design_Emp_Name";
                    column33.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Design_Emp_Name", "Visible")));
                    column33.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column33);
                }
                // CField1 to CField8 each have their own Visible and Title entries. The headers
                // come from the ini, so the same field can carry a different label in another
                // install without code changes.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField1", "Visible"))))
                {
                    DataGridViewTextBoxColumn column34 = new DataGridViewTextBoxColumn();
                    column34.HeaderText = layer.IniReadValue("CField1", "Title");
                    column34.DataPropertyName = "CField1";
                    column34.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField1", "Visible")));
                    column34.ReadOnly = true;
                    dataGridView1.Columns.Add(column34);
                }
                // With CField1 hidden and CField2 shown, CField2 takes the place CField1 would
                // have had; nothing in the grid marks the missing field.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField2", "Visible"))))
                {
                    DataGridViewTextBoxColumn column35 = new DataGridViewTextBoxColumn();
                    column35.HeaderText = layer.IniReadValue("CField2", "Title");
                    column35.DataPropertyName = "CField2";
                    column35.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField2", "Visible")));
                    column35.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column35);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField3", "Visible"))))
                {
                    DataGridViewTextBoxColumn column36 = new DataGridViewTextBoxColumn();
                    column36.HeaderText = layer.IniReadValue("CField3", "Title");
                    column36.DataPropertyName = "CField3";
                    column36.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField3", "Visible")));
                    column36.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column36);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField4", "Visible"))))
                {
                    DataGridViewTextBoxColumn column37 = new DataGridViewTextBoxColumn();
                    column37.HeaderText = layer.IniReadValue("CField4", "Title");
                    column37.DataPropertyName = "CField4";
                    column37.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField4", "Visible")));
                    column37.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column37);
                }
                // The CField columns are added in numeric order, 1 to 8, and the EField columns
                // follow straight after them.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField5", "Visible"))))
                {
                    DataGridViewTextBoxColumn column38 = new DataGridViewTextBoxColumn();
                    column38.HeaderText = layer.IniReadValue("CField5", "Title");
                    column38.DataPropertyName = "CField5";
                    column38.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField5", "Visible")));
                    column38.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column38);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField6", "Visible"))))
                {
                    DataGridViewTextBoxColumn column39 = new DataGridViewTextBoxColumn();
                    column39.HeaderText = layer.IniReadValue("CField6", "Title");
                    column39.DataPropertyName = "CField6";
                    column39.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField6", "Visible")));
                    column39.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column39);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField7", "Visible"))))
                {
                    DataGridViewTextBoxColumn column40 = new DataGridViewTextBoxColumn();
                    column40.HeaderText = layer.IniReadValue("CField7", "Title");
                    column40.DataPropertyName = "CField7";
                    column40.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField7", "Visible")));
                    column40.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column40);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField8", "Visible"))))
                {
                    DataGridViewTextBoxColumn column41 = new DataGridViewTextBoxColumn();
                    column41.HeaderText = layer.IniReadValue("CField8", "Title");
                    column41.DataPropertyName = "CField8";
                    column41.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("CField8", "Visible")));
                    column41.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column41);
                }
                // EField1 to EField8 follow the same pattern as the CField set. From EField2 on,
                // every block reuses the local name column42; each declaration is scoped to its
                // own if block, so each one creates and adds a distinct column.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField1", "Visible"))))
                {
                    DataGridViewTextBoxColumn column42 = new DataGridViewTextBoxColumn();
                    column42.HeaderText = layer.IniReadValue("EField1", "Title");
                    column42.DataPropertyName = "EField1";
                    column42.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField1", "Visible")));
                    column42.ReadOnly = true;
                    dataGridView1.Columns.Add(column42);
                }
                // Setting ReadOnly twice in this block has the same effect as setting it once.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField2", "Visible"))))
                {
                    DataGridViewTextBoxColumn column42 = new DataGridViewTextBoxColumn();
                    column42.HeaderText = layer.IniReadValue("EField2", "Title");
                    column42.DataPropertyName = "EField2";
                    column42.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField2", "Visible")));
                    column42.ReadOnly = true;
                    column42.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column42);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField3", "Visible"))))
                {
                    DataGridViewTextBoxColumn column42 = new DataGridViewTextBoxColumn();
                    column42.HeaderText = layer.IniReadValue("EField3", "Title");
                    column42.DataPropertyName = "EField3";
                    column42.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField3", "Visible")));
                    column42.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column42);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField4", "Visible"))))
                {
                    DataGridViewTextBoxColumn column42 = new DataGridViewTextBoxColumn();
                    column42.HeaderText = layer.IniReadValue("EField4", "Title");
                    column42.DataPropertyName = "EField4";
                    column42.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField4", "Visible")));
                    column42.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column42);
                }
                // A Visible of -1 also shows this column, since Convert.ToBoolean treats any
                // non-zero integer as true.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField5", "Visible"))))
                {
                    DataGridViewTextBoxColumn column42 = new DataGridViewTextBoxColumn();
                    column42.HeaderText = layer.IniReadValue("EField5", "Title");
                    column42.DataPropertyName = "EField5";
                    column42.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField5", "Visible")));
                    column42.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column42);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField6", "Visible"))))
                {
                    DataGridViewTextBoxColumn column42 = new DataGridViewTextBoxColumn();
                    column42.HeaderText = layer.IniReadValue("EField6", "Title");
                    column42.DataPropertyName = "EField6";
                    column42.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField6", "Visible")));
                    column42.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column42);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField7", "Visible"))))
                {
                    DataGridViewTextBoxColumn column42 = new DataGridViewTextBoxColumn();
                    column42.HeaderText = layer.IniReadValue("EField7", "Title");
                    column42.DataPropertyName = "EField7";
                    column42.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField7", "Visible")));
                    column42.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column42);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField8", "Visible"))))
                {
                    DataGridViewTextBoxColumn column42 = new DataGridViewTextBoxColumn();
                    column42.HeaderText = layer.IniReadValue("EField8", "Title");
                    column42.DataPropertyName = "EField8";
                    column42.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("EField8", "Visible")));
                    column42.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column42);
                }
                // TreeId is shown as plain text like the rest; this code does no lookup or tree
                // handling for it.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("TreeId", "Visible"))))
                {
                    DataGridViewTextBoxColumn column50 = new DataGridViewTextBoxColumn();
                    column50.HeaderText = layer.IniReadValue("TreeId", "Title");
                    column50.DataPropertyName = "TreeId";
                    column50.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("TreeId", "Visible")));
                    column50.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column50);
                }
                // PackingType and PackingTypeE are the first of several value and E-suffixed pairs
                // below. Each half of a pair has its own Visible entry.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("PackingType", "Visible"))))
                {
                    DataGridViewTextBoxColumn column51 = new DataGridViewTextBoxColumn();
                    column51.HeaderText = layer.IniReadValue("PackingType", "Title");
                    column51.DataPropertyName = "PackingType";
                    column51.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("PackingType", "Visible")));
                    column51.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column51);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("PackingTypeE", "Visible"))))
                {
                    DataGridViewTextBoxColumn column52 = new DataGridViewTextBoxColumn();
                    column52.HeaderText = layer.IniReadValue("PackingTypeE", "Title");
                    column52.DataPropertyName = "PackingTypeE";
                    column52.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("PackingTypeE", "Visible")));
                    column52.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column52);
                }
                // Prd_Inner starts a group with Prd_InnerUnit and Prd_InnerUnitE, added in that
                // order, followed by the IPackingType pair.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Inner", "Visible"))))
                {
                    DataGridViewTextBoxColumn column53 = new DataGridViewTextBoxColumn();
                    column53.HeaderText = layer.IniReadValue("Prd_Inner", "Title");
                    column53.DataPropertyName = "Prd_Inner";
                    column53.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Inner", "Visible")));
                    column53.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column53);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_InnerUnit", "Visible"))))
                {
                    DataGridViewTextBoxColumn column54 = new DataGridViewTextBoxColumn();
                    column54.HeaderText = layer.IniReadValue("Prd_InnerUnit", "Title");
                    column54.DataPropertyName = "Prd_InnerUnit";
                    column54.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_InnerUnit", "Visible")));
                    column54.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column54);
                }
                // column54 is reused as the local name here. Like column24 and column42, it is
                // scoped to its own if block, so this is a new column object.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_InnerUnitE", "Visible"))))
                {
                    DataGridViewTextBoxColumn column54 = new DataGridViewTextBoxColumn();
                    column54.HeaderText = layer.IniReadValue("Prd_InnerUnitE", "Title");
                    column54.DataPropertyName = "Prd_InnerUnitE";
                    column54.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_InnerUnitE", "Visible")));
                    column54.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column54);
                }
                // IPackingType and IPackingTypeE are switched separately; with only the E field
                // shown, that column follows the Prd_Inner group directly.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("IPackingType", "Visible"))))
                {
                    DataGridViewTextBoxColumn column55 = new DataGridViewTextBoxColumn();
                    column55.HeaderText = layer.IniReadValue("IPackingType", "Title");
                    column55.DataPropertyName = "IPackingType";
                    column55.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("IPackingType", "Visible")));
                    column55.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column55);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("IPackingTypeE", "Visible"))))
                {
                    DataGridViewTextBoxColumn column56 = new DataGridViewTextBoxColumn();
                    column56.HeaderText = layer.IniReadValue("IPackingTypeE", "Title");
                    column56.DataPropertyName = "IPackingTypeE";
                    column56.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("IPackingTypeE", "Visible")));
                    column56.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column56);
                }
                // Prd_Middle starts a group of three, followed by the MPackingType pair, mirroring
                // the Prd_Inner group above.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Middle", "Visible"))))
                {
                    DataGridViewTextBoxColumn column57 = new DataGridViewTextBoxColumn();
                    column57.HeaderText = layer.IniReadValue("Prd_Middle", "Title");
                    column57.DataPropertyName = "Prd_Middle";
                    column57.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Middle", "Visible")));
                    column57.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column57);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_MiddleUnit", "Visible"))))
                {
                    DataGridViewTextBoxColumn column58 = new DataGridViewTextBoxColumn();
                    column58.HeaderText = layer.IniReadValue("Prd_MiddleUnit", "Title");
                    column58.DataPropertyName = "Prd_MiddleUnit";
                    column58.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_MiddleUnit", "Visible")));
                    column58.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column58);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_MiddleUnitE", "Visible"))))
                {
                    DataGridViewTextBoxColumn column59= new DataGridViewTextBoxColumn();
                    column59.HeaderText = layer.IniReadValue("Prd_MiddleUnitE", "Title");
                    column59.DataPropertyName = "Prd_MiddleUnitE";
                    column59.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_MiddleUnitE", "Visible")));
                    column59.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column59);
                }
                // MPackingType and MPackingTypeE are independent entries, added after the
                // Prd_Middle group and before Prd_Ctn.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("MPackingType", "Visible"))))
                {
                    DataGridViewTextBoxColumn column60 = new DataGridViewTextBoxColumn();
                    column60.HeaderText = layer.IniReadValue("MPackingType", "Title");
                    column60.DataPropertyName = "MPackingType";
                    column60.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("MPackingType", "Visible")));
                    column60.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column60);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("MPackingTypeE", "Visible"))))
                {
                    DataGridViewTextBoxColumn column61 = new DataGridViewTextBoxColumn();
                    column61.HeaderText = layer.IniReadValue("MPackingTypeE", "Title");
                    column61.DataPropertyName = "MPackingTypeE";
                    column61.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("MPackingTypeE", "Visible")));
                    column61.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column61);
                }
                // Prd_Ctn stands alone before the Box dimension fields.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Ctn", "Visible"))))
                {
                    DataGridViewTextBoxColumn column62 = new DataGridViewTextBoxColumn();
                    column62.HeaderText = layer.IniReadValue("Prd_Ctn", "Title");
                    column62.DataPropertyName = "Prd_Ctn";
                    column62.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Ctn", "Visible")));
                    column62.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column62);
                }
                // Box_l, Box_w and Box_h are added in that order; the MBox trio follows, then the
                // Prd_l trio, each field switched on its own.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Box_l", "Visible"))))
                {
                    DataGridViewTextBoxColumn column63 = new DataGridViewTextBoxColumn();
                    column63.HeaderText = layer.IniReadValue("Box_l", "Title");
                    column63.DataPropertyName = "Box_l";
                    column63.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Box_l", "Visible")));
                    column63.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column63);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Box_w", "Visible"))))
                {
                    DataGridViewTextBoxColumn column64 = new DataGridViewTextBoxColumn();
                    column64.HeaderText = layer.IniReadValue("Box_w", "Title");
                    column64.DataPropertyName = "Box_w";
                    column64.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Box_w", "Visible")));
                    column64.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column64);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Box_h", "Visible"))))
                {
                    DataGridViewTextBoxColumn column65 = new DataGridViewTextBoxColumn();
                    column65.HeaderText = layer.IniReadValue("Box_h", "Title");
                    column65.DataPropertyName = "Box_h";
                    column65.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Box_h", "Visible")));
                    column65.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column65);
                }
                // The MBox trio sits between the Box and Prd_l trios, so showing or hiding it
                // shifts the index of every later column by up to three.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("MBox_l", "Visible"))))
                {
                    DataGridViewTextBoxColumn column66 = new DataGridViewTextBoxColumn();
                    column66.HeaderText = layer.IniReadValue("MBox_l", "Title");
                    column66.DataPropertyName = "MBox_l";
                    column66.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("MBox_l", "Visible")));
                    column66.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column66);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("MBox_w", "Visible"))))
                {
                    DataGridViewTextBoxColumn column67 = new DataGridViewTextBoxColumn();
                    column67.HeaderText = layer.IniReadValue("MBox_w", "Title");
                    column67.DataPropertyName = "MBox_w";
                    column67.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("MBox_w", "Visible")));
                    column67.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column67);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("MBox_h", "Visible"))))
                {
                    DataGridViewTextBoxColumn column68 = new DataGridViewTextBoxColumn();
                    column68.HeaderText = layer.IniReadValue("MBox_h", "Title");
                    column68.DataPropertyName = "MBox_h";
                    column68.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("MBox_h", "Visible")));
                    column68.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column68);
                }
                // Prd_l, Prd_w and Prd_h are separate fields from Prd_cp_l, Prd_cp_w and Prd_cp_h
                // added earlier. Each has its own entries and its own table field.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_l", "Visible"))))
                {
                    DataGridViewTextBoxColumn column69 = new DataGridViewTextBoxColumn();
                    column69.HeaderText = layer.IniReadValue("Prd_l", "Title");
                    column69.DataPropertyName = "Prd_l";
                    column69.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_l", "Visible")));
                    column69.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column69);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_w", "Visible"))))
                {
                    DataGridViewTextBoxColumn column70 = new DataGridViewTextBoxColumn();
                    column70.HeaderText = layer.IniReadValue("Prd_w", "Title");
                    column70.DataPropertyName = "Prd_w";
                    column70.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_w", "Visible")));
                    column70.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column70);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_h", "Visible"))))
                {
                    DataGridViewTextBoxColumn column71 = new DataGridViewTextBoxColumn();
                    column71.HeaderText = layer.IniReadValue("Prd_h", "Title");
                    column71.DataPropertyName = "Prd_h";
                    column71.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_h", "Visible")));
                    column71.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column71);
                }
                // Prd_Vol is shown as it comes from the table; this code does not compute it from
                // the dimension columns.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Vol", "Visible"))))
                {
                    DataGridViewTextBoxColumn column72 = new DataGridViewTextBoxColumn();
                    column72.HeaderText = layer.IniReadValue("Prd_Vol", "Title");
                    column72.DataPropertyName = "Prd_Vol";
                    column72.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_Vol", "Visible")));
                    column72.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column72);
                }
                // Prd_GW and Prd_NW are added as two separate columns, gross weight field first,
                // each with its own Visible entry.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_GW", "Visible"))))
                {
                    DataGridViewTextBoxColumn column73 = new DataGridViewTextBoxColumn();
                    column73.HeaderText = layer.IniReadValue("Prd_GW", "Title");
                    column73.DataPropertyName = "Prd_GW";
                    column73.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_GW", "Visible")));
                    column73.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column73);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_NW", "Visible"))))
                {
                    DataGridViewTextBoxColumn column74 = new DataGridViewTextBoxColumn();
                    column74.HeaderText = layer.IniReadValue("Prd_NW", "Title");
                    column74.DataPropertyName = "Prd_NW";
                    column74.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Prd_NW", "Visible")));
                    column74.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column74);
                }
                // Cost and Cost_Memos come first, then Cost1 to Cost8 in numeric order, then
                // Price1 to Price12.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost", "Visible"))))
                {
                    DataGridViewTextBoxColumn column75 = new DataGridViewTextBoxColumn();
                    column75.HeaderText = layer.IniReadValue("Cost", "Title");
                    column75.DataPropertyName = "Cost";
                    column75.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost", "Visible")));
                    column75.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column75);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost_Memos", "Visible"))))
                {
                    DataGridViewTextBoxColumn column76 = new DataGridViewTextBoxColumn();
                    column76.HeaderText = layer.IniReadValue("Cost_Memos", "Title");
                    column76.DataPropertyName = "Cost_Memos";
                    column76.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost_Memos", "Visible")));
                    column76.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column76);
                }
                // With every Cost entry set to 1 these blocks add nine cost columns, Cost and
                // Cost1 to Cost8, besides Cost_Memos.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost1", "Visible"))))
                {
                    DataGridViewTextBoxColumn column77 = new DataGridViewTextBoxColumn();
                    column77.HeaderText = layer.IniReadValue("Cost1", "Title");
                    column77.DataPropertyName = "Cost1";
                    column77.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost1", "Visible")));
                    column77.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column77);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost2", "Visible"))))
                {
                    DataGridViewTextBoxColumn column78 = new DataGridViewTextBoxColumn();
                    column78.HeaderText = layer.IniReadValue("Cost2", "Title");
                    column78.DataPropertyName = "Cost2";
                    column78.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost2", "Visible")));
                    column78.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column78);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost3", "Visible"))))
                {
                    DataGridViewTextBoxColumn column79 = new DataGridViewTextBoxColumn();
                    column79.HeaderText = layer.IniReadValue("Cost3", "Title");
                    column79.DataPropertyName = "Cost3";
                    column79.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost3", "Visible")));
                    column79.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column79);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost4", "Visible"))))
                {
                    DataGridViewTextBoxColumn column80 = new DataGridViewTextBoxColumn();
                    column80.HeaderText = layer.IniReadValue("Cost4", "Title");
                    column80.DataPropertyName = "Cost4";
                    column80.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost4", "Visible")));
                    column80.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column80);
                }
                // As with every block, a blank Visible value for Cost5 throws FormatException.
                // Cost5, Cost6 to Cost8, all Price columns and the picture columns would then be
                // missing.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost5", "Visible"))))
                {
                    DataGridViewTextBoxColumn column81 = new DataGridViewTextBoxColumn();
                    column81.HeaderText = layer.IniReadValue("Cost5", "Title");
                    column81.DataPropertyName = "Cost5";
                    column81.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost5", "Visible")));
                    column81.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column81);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost6", "Visible"))))
                {
                    DataGridViewTextBoxColumn column82 = new DataGridViewTextBoxColumn();
                    column82.HeaderText = layer.IniReadValue("Cost6", "Title");
                    column82.DataPropertyName = "Cost6";
                    column82.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost6", "Visible")));
                    column82.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column82);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost7", "Visible"))))
                {
                    DataGridViewTextBoxColumn column83 = new DataGridViewTextBoxColumn();
                    column83.HeaderText = layer.IniReadValue("Cost7", "Title");
                    column83.DataPropertyName = "Cost7";
                    column83.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost7", "Visible")));
                    column83.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column83);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost8", "Visible"))))
                {
                    DataGridViewTextBoxColumn column84 = new DataGridViewTextBoxColumn();
                    column84.HeaderText = layer.IniReadValue("Cost8", "Title");
                    column84.DataPropertyName = "Cost8";
                    column84.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Cost8", "Visible")));
                    column84.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column84);
                }
                // Price1 to Price12 are added in numeric order. Hiding, say, Price3 and Price4
                // moves Price5 two places left, so any code reading prices by column index must
                // account for the ini.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price1", "Visible"))))
                {
                    DataGridViewTextBoxColumn column85 = new DataGridViewTextBoxColumn();
                    column85.HeaderText = layer.IniReadValue("Price1", "Title");
                    column85.DataPropertyName = "Price1";
                    column85.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price1", "Visible")));
                    column85.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column85);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price2", "Visible"))))
                {
                    DataGridViewTextBoxColumn column86 = new DataGridViewTextBoxColumn();
                    column86.HeaderText = layer.IniReadValue("Price2", "Title");
                    column86.DataPropertyName = "Price2";
                    column86.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price2", "Visible")));
                    column86.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column86);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price3", "Visible"))))
                {
                    DataGridViewTextBoxColumn column87 = new DataGridViewTextBoxColumn();
                    column87.HeaderText = layer.IniReadValue("Price3", "Title");
                    column87.DataPropertyName = "Price3";
                    column87.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price3", "Visible")));
                    column87.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column87);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price4", "Visible"))))
                {
                    DataGridViewTextBoxColumn column88 = new DataGridViewTextBoxColumn();
                    column88.HeaderText = layer.IniReadValue("Price4", "Title");
                    column88.DataPropertyName = "Price4";
                    column88.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price4", "Visible")));
                    column88.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column88);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price5", "Visible"))))
                {
                    DataGridViewTextBoxColumn column89 = new DataGridViewTextBoxColumn();
                    column89.HeaderText = layer.IniReadValue("Price5", "Title");
                    column89.DataPropertyName = "Price5";
                    column89.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price5", "Visible")));
                    column89.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column89);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price6", "Visible"))))
                {
                    DataGridViewTextBoxColumn column90 = new DataGridViewTextBoxColumn();
                    column90.HeaderText = layer.IniReadValue("Price6", "Title");
                    column90.DataPropertyName = "Price6";
                    column90.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price6", "Visible")));
                    column90.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column90);
                }
                // No format is set on these columns either, so numeric values show in the grid's
                // default text form.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price7", "Visible"))))
                {
                    DataGridViewTextBoxColumn column91 = new DataGridViewTextBoxColumn();
                    column91.HeaderText = layer.IniReadValue("Price7", "Title");
                    column91.DataPropertyName = "Price7";
                    column91.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price7", "Visible")));
                    column91.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column91);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price8", "Visible"))))
                {
                    DataGridViewTextBoxColumn column92 = new DataGridViewTextBoxColumn();
                    column92.HeaderText = layer.IniReadValue("Price8", "Title");
                    column92.DataPropertyName = "Price8";
                    column92.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price8", "Visible")));
                    column92.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column92);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price9", "Visible"))))
                {
                    DataGridViewTextBoxColumn column93 = new DataGridViewTextBoxColumn();
                    column93.HeaderText = layer.IniReadValue("Price9", "Title");
                    column93.DataPropertyName = "Price9";
                    column93.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price9", "Visible")));
                    column93.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column93);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price10", "Visible"))))
                {
                    DataGridViewTextBoxColumn column94 = new DataGridViewTextBoxColumn();
                    column94.HeaderText = layer.IniReadValue("Price10", "Title");
                    column94.DataPropertyName = "Price10";
                    column94.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price10", "Visible")));
                    column94.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column94);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price11", "Visible"))))
                {
                    DataGridViewTextBoxColumn column95 = new DataGridViewTextBoxColumn();
                    column95.HeaderText = layer.IniReadValue("Price11", "Title");
                    column95.DataPropertyName = "Price11";
                    column95.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price11", "Visible")));
                    column95.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column95);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price12", "Visible"))))
                {
                    DataGridViewTextBoxColumn column96 = new DataGridViewTextBoxColumn();
                    column96.HeaderText = layer.IniReadValue("Price12", "Title");
                    column96.DataPropertyName = "Price12";
                    column96.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("Price12", "Visible")));
                    column96.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column96);
                }
                // In_Emp_Name and InDate are followed by SH_Emp_Name and SHDate; each of the four
                // is switched separately.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("In_Emp_Name", "Visible"))))
                {
                    DataGridViewTextBoxColumn column100 = new DataGridViewTextBoxColumn();
                    column100.HeaderText = layer.IniReadValue("In_Emp_Name", "Title");
                    column100.DataPropertyName = "In_Emp_Name";
                    column100.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("In_Emp_Name", "Visible")));
                    column100.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column100);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("InDate", "Visible"))))
                {
                    DataGridViewTextBoxColumn column101 = new DataGridViewTextBoxColumn();
                    column101.HeaderText = layer.IniReadValue("InDate", "Title");
                    column101.DataPropertyName = "InDate";
                    column101.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("InDate", "Visible")));
                    column101.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column101);
                }
                // SH_Emp_Name and SHDate come after the In pair, so all four sit together near the
                // end of the grid when shown.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("SH_Emp_Name", "Visible"))))
                {
                    DataGridViewTextBoxColumn column102 = new DataGridViewTextBoxColumn();
                    column102.HeaderText = layer.IniReadValue("SH_Emp_Name", "Title");
                    column102.DataPropertyName = "SH_Emp_Name";
                    column102.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("SH_Emp_Name", "Visible")));
                    column102.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column102);
                }
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("SHDate", "Visible"))))
                {
                    DataGridViewTextBoxColumn column103 = new DataGridViewTextBoxColumn();
                    column103.HeaderText = layer.IniReadValue("SHDate", "Title");
                    column103.DataPropertyName = "SHDate";
                    column103.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("SHDate", "Visible")));
                    column103.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column103);
                }
                // PrintFlag is shown as a read-only text column, not as a check box, whatever type
                // the table gives it.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("PrintFlag", "Visible"))))
                {
                    DataGridViewTextBoxColumn column104 = new DataGridViewTextBoxColumn();
                    column104.HeaderText = layer.IniReadValue("PrintFlag", "Title");
                    column104.DataPropertyName = "PrintFlag";
                    column104.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("PrintFlag", "Visible")));
                    column104.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column104);
                }
                // The key is the lower-case barcode, separate from the Prd_BarCode field added
                // earlier. Its ini entries and table field are its own.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("barcode", "Visible"))))
                {
                    DataGridViewTextBoxColumn column105 = new DataGridViewTextBoxColumn();
                    column105.HeaderText = layer.IniReadValue("barcode", "Title");
                    column105.DataPropertyName = "barcode";
                    column105.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("barcode", "Visible")));
                    column105.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column105);
                }
                //采购列
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("ProviderId", "Visible"))))
                {
                    // column105 is reused from the barcode block. It is scoped to this if block,
                    // so this is a distinct column bound to ProviderId.
                    DataGridViewTextBoxColumn column105 = new DataGridViewTextBoxColumn();
                    column105.HeaderText = layer.IniReadValue("ProviderId", "Title");
                    column105.DataPropertyName = "ProviderId";
                    column105.Visible = Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("ProviderId", "Visible")));
                    column105.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column105);
                }
                // Only the Visible entry is read for PicturePath; the Title is not used. The
                // column gets an empty header and a width of 0, so it carries the path value
                // without showing a heading, and Visible is set to true in code.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("PicturePath", "Visible"))))
                {
                    DataGridViewTextBoxColumn column200 = new DataGridViewTextBoxColumn();
                    column200.HeaderText = "";
                    column200.DataPropertyName = "PicturePath";
                    column200.Visible = true;
                    column200.ReadOnly = true;
                    // Width is the only size set here; the grid's own minimum column width still
                    // applies.
                    column200.Width = 0;
                    this.dataGridView1.Columns.Add(column200);
                }
                // Unlike the other optional columns, this one is given the Name PictureName, so it
                // can be found with Columns by name no matter how many columns before it are
                // hidden. Its Visible is set to true in code rather than read a second time.
                if (Convert.ToBoolean(Convert.ToInt32(layer.IniReadValue("PictureName", "Visible"))))
                {
                    DataGridViewTextBoxColumn column201 = new DataGridViewTextBoxColumn();
                    column201.HeaderText = layer.IniReadValue("PictureName", "Title");
                    column201.DataPropertyName = "PictureName";
                    // The Name equals the DataPropertyName, so a lookup by either string finds the
                    // same column.
                    column201.Name = "PictureName";
                    column201.Visible = true;
                    column201.ReadOnly = true;
                    this.dataGridView1.Columns.Add(column201);
                }                
            }
            catch
            {
            }
        }
    }
}
