/*
 * Settings screens. GridSettingForm provides a grid, a button row and error reporting, which
 * SetTree, SetTreeName, FileCaption and ExpressionFrm build on. XmlChoiceForm turns settings in an
 * XML file into radio groups that save as soon as they change. PictureDir chooses the picture
 * folder, and SettingsFrm reuses ServerSet with a different title.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using FenreRex.BLL;
using FenreRex.Config;
using FenreRex.Function;

namespace FenreRex.Setting
{
    /// <summary>设置画面的共同部分：一个表格和一排按钮。</summary>
    public class GridSettingForm : Form
    {
        /// <summary>
        /// Only one row can be selected and the user cannot add rows, so CurrentRow identifies the
        /// single row an action works on.
        /// </summary>
        protected readonly DataGridView Grid = new DataGridView { Dock = DockStyle.Fill, AllowUserToAddRows = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect, MultiSelect = false };
        protected readonly FlowLayoutPanel Buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 36 };

        public GridSettingForm(string name, string title)
        {
            Name = name;
            Text = title;
            ClientSize = new System.Drawing.Size(520, 360);
            Controls.Add(Grid);
            Controls.Add(Buttons);
        }

        /// <summary>
        /// Any exception from the action is shown as a message box, so actions report validation
        /// failures by throwing.
        /// </summary>
        protected Button AddButton(string text, Action click)
        {
            var b = new Button { Text = text, AutoSize = true };
            b.Click += (s, e) =>
            {
                try { click(); }
                catch (Exception err) { MessageBox.Show(err.Message, "提示"); }
            };
            Buttons.Controls.Add(b);
            return b;
        }

        protected int SelectedId(string column)
        {
            // Returns -1 when no row is current. The cell value is converted, so the named column
            // must hold something convertible to an integer.
            return Grid.CurrentRow == null ? -1 : Convert.ToInt32(Grid.CurrentRow.Cells[column].Value);
        }
    }

    /// <summary>分类排序设置：八个分类（CField1..8）的次序，上移、下移。</summary>
    public class SetTree : GridSettingForm
    {
        public SetTree() : base("SetTree", "分类排序设置")
        {
            Grid.ReadOnly = true;
            Load += (s, e) => Bind();
            // Passes 1 for up and 2 for down to SetTreeBLL.typeOrder.
            AddButton("上移", () => Move(1));
            AddButton("下移", () => Move(2));
        }

        void Bind()
        {
            Grid.DataSource = BLL.Product.GetClassDef();
        }

        void Move(int type)
        {
            int id = SelectedId("ID");
            // Nothing happens when no row is selected.
            if (id < 0) return;
            SetTreeBLL.typeOrder(id, type);
            Bind();
            // After rebinding, the moved row is found again by its ID and made current, so
            // repeated clicks keep moving the same category.
            foreach (DataGridViewRow r in Grid.Rows)
                if (Convert.ToInt32(r.Cells["ID"].Value) == id) Grid.CurrentCell = r.Cells[0];
        }
    }

    /// <summary>分类名称设置：八个分类的中英文名称。</summary>
    public class SetTreeName : GridSettingForm
    {
        public SetTreeName() : base("SetTreeName", "分类名称设置")
        {
            Load += (s, e) =>
            {
                Grid.DataSource = BLL.Product.GetClassDef();
                // ID and orderno are shown but cannot be edited.
                Grid.Columns["ID"].ReadOnly = true;
                Grid.Columns["orderno"].ReadOnly = true;
            };
            AddButton("保存", () =>
            {
                // Rows are saved one at a time. When a row has an empty Chinese name, the rows
                // above it have already been saved before the exception stops the loop.
                foreach (DataGridViewRow r in Grid.Rows)
                {
                    string cname = Convert.ToString(r.Cells["Cname"].Value).Trim();
                    if (cname == "") throw new Exception("中文名称不能为空");
                    SetTreeBLL.typeName(Convert.ToInt32(r.Cells["ID"].Value), cname, Convert.ToString(r.Cells["Ename"].Value).Trim());
                }
                MessageBox.Show("已保存", "提示");
            });
        }
    }

    /// <summary>字段标题设置：列名设置.ini 中每个字段的标题和是否显示。</summary>
    public class FileCaption : GridSettingForm
    {
        /// <summary>
        /// Read both by this form and by any code that needs the layout file.
        /// </summary>
        public static string IniPath => Application.StartupPath + "\\FormLayout\\列名设置.ini";

        public FileCaption() : base("FileCaption", "字段标题设置")
        {
            // The table is built once in the constructor from the ini file, so edits only reach
            // the file when Save is clicked.
            var table = new DataTable();
            table.Columns.Add("字段", typeof(string));
            table.Columns.Add("标题", typeof(string));
            table.Columns.Add("显示", typeof(bool));
            var ini = new LayerOut(IniPath);
            foreach (string line in File.ReadAllLines(IniPath, Encoding.UTF8))
            {
                string t = line.Trim();
                // Only section header lines such as "[Name]" produce rows, and the text between
                // the brackets is the field name.
                if (!t.StartsWith("[") || !t.EndsWith("]")) continue;
                string field = t.Substring(1, t.Length - 2);
                string visible = ini.IniReadValue(field, "Visible");
                // Only an explicit "0" hides a field. A missing key reads as "" and counts as
                // shown.
                table.Rows.Add(field, ini.IniReadValue(field, "Title"), visible != "0");
            }
            Load += (s, e) => { Grid.DataSource = table; Grid.Columns[0].ReadOnly = true; };
            AddButton("保存", () =>
            {
                Grid.EndEdit();
                foreach (DataRow r in table.Rows)
                {
                    ini.IniWriteValue((string)r[0], "Title", (string)r[1]);
                    // Visible is written only where the key already exists, so fields without it
                    // stay without it. Title is always written.
                    if (ini.IniReadValue((string)r[0], "Visible") != "") ini.IniWriteValue((string)r[0], "Visible", (bool)r[2] ? "1" : "0");
                }
                MessageBox.Show("已保存，重新打开产品信息后生效。", "提示");
            });
        }
    }

    /// <summary>一组单选项，值写入 XMLConfig 下的设置文件。</summary>
    public class XmlChoiceForm : Form
    {
        /// <summary>
        /// Each setting tuple becomes one group box: element is the XML element under node, caption
        /// is the group title, and choices are value/text pairs for the radio buttons.
        /// </summary>
        public XmlChoiceForm(string name, string title, string file, string node, params (string element, string caption, (string value, string text)[] choices)[] settings)
        {
            Name = name;
            Text = title;
            // Height grows by 70 pixels per group. Two settings give 80 + 140 = 220.
            ClientSize = new System.Drawing.Size(360, 80 + 70 * settings.Length);
            var xml = new XmlControl(Application.StartupPath + "//XMLConfig//" + file);
            var panel = new FlowLayoutPanel { Dock = DockStyle.Fill, FlowDirection = FlowDirection.TopDown, Padding = new Padding(8) };
            Controls.Add(panel);
            foreach (var setting in settings)
            {
                var group = new GroupBox { Text = setting.caption, Width = 330, Height = 60 };
                var row = new FlowLayoutPanel { Dock = DockStyle.Fill };
                // The current value is read from the value attribute. The radio whose value
                // matches it starts checked.
                string current = xml.read(node, setting.element, "value");
                foreach (var choice in setting.choices)
                {
                    // Checked is set before the handler is attached, so building the form writes
                    // nothing to the file.
                    var radio = new RadioButton { Text = choice.text, Tag = choice.value, Checked = choice.value == current, AutoSize = true };
                    // Saves as soon as a choice is made. The radio being unchecked also raises
                    // this event and is ignored.
                    radio.CheckedChanged += (s, e) => { if (radio.Checked) xml.write(node, setting.element, "value", (string)radio.Tag); };
                    row.Controls.Add(radio);
                }
                group.Controls.Add(row);
                panel.Controls.Add(group);
            }
            panel.Controls.Add(new Label { Text = "重新启动程序后生效。", AutoSize = true });
        }
    }

    /// <summary>树状设置：分类树的语言（中文、英文）和样式（交叉、线性）。</summary>
    public class SetLanguage : XmlChoiceForm
    {
        public SetLanguage() : base("SetLanguage", "树状设置", "LanguageSet.xml", "TreeSeting",
            ("Language", "语言", new[] { ("1", "中文"), ("2", "英文") }),
            ("Type", "样式", new[] { ("1", "交叉树"), ("2", "线性树") }))
        { }
    }

    /// <summary>产品显示模式：列表或缩略图。</summary>
    public class SetModel : XmlChoiceForm
    {
        public SetModel() : base("SetModel", "产品显示模式", "ProductSet.xml", "Product",
            ("ViewType", "显示模式", new[] { ("1", "列表"), ("0", "缩略图") }))
        { }
    }

    /// <summary>产品图片路径：程序所在的文件夹（Server）或另选的文件夹。</summary>
    public class PictureDir : SimpleDialog
    {
        public PictureDir() : base("产品图片路径")
        {
            Name = "PictureDir";
            var xml = new XmlControl(Application.StartupPath + "//XMLConfig//ProductSet.xml");
            // The value "Server" means the program folder. Anything else is taken as a folder
            // path.
            string dir = xml.read("Product", "Dir", "value");
            var useServer = AddField("位置", new CheckBox { Text = "程序所在的文件夹", Checked = dir == "Server" });
            // When the program folder is in use, the folder box starts empty.
            TextBox folder = AddField("文件夹", dir == "Server" ? "" : dir);
            var browse = AddField("", new Button { Text = "浏览..." });
            browse.Click += (s, e) =>
            {
                using (var dialog = new FolderBrowserDialog())
                    if (dialog.ShowDialog() == DialogResult.OK) { folder.Text = dialog.SelectedPath; useServer.Checked = false; }
            };
            OkButton.Click += (s, e) =>
            {
                // A custom folder must exist. If it does not, DialogResult None keeps the dialog
                // open.
                if (!useServer.Checked && !Directory.Exists(folder.Text.Trim()))
                {
                    MessageBox.Show("文件夹不存在。", "提示");
                    DialogResult = DialogResult.None;
                    return;
                }
                xml.write("Product", "Dir", "value", useServer.Checked ? "Server" : folder.Text.Trim());
                MessageBox.Show("重新启动程序后生效。", "提示");
            };
        }
    }

    /// <summary>公式设置：外箱尺寸公式的增加、修改、删除。</summary>
    public class ExpressionFrm : GridSettingForm
    {
        readonly DAL.Expression.Expressions expressions = new DAL.Expression.Expressions();
        /// <summary>
        /// These boxes sit in the button row and hold the name and formula that the Add, Modify and
        /// Delete actions use.
        /// </summary>
        readonly TextBox name = new TextBox { Width = 120 }, formula = new TextBox { Width = 200 };

        public ExpressionFrm() : base("ExpressionFrm", "公式设置")
        {
            Grid.ReadOnly = true;
            Buttons.Controls.Add(new Label { Text = "公式名", AutoSize = true });
            Buttons.Controls.Add(name);
            Buttons.Controls.Add(new Label { Text = "公式", AutoSize = true });
            Buttons.Controls.Add(formula);
            // The panel is taller so the boxes and buttons can wrap onto a second line.
            Buttons.Height = 64;
            // Selecting a row copies its name and formula into the boxes, ready to be changed or
            // deleted.
            Grid.SelectionChanged += (s, e) =>
            {
                if (Grid.CurrentRow == null) return;
                name.Text = Convert.ToString(Grid.CurrentRow.Cells["ExpressionName"].Value);
                formula.Text = Convert.ToString(Grid.CurrentRow.Cells["Expression"].Value);
            };
            // A false result from Add is turned into an exception, and AddButton shows it as a
            // message.
            AddButton("增加", () => { Check(); if (!expressions.Add(name.Text.Trim(), formula.Text.Trim())) throw new Exception("增加失败"); Bind(); });
            AddButton("修改", () => { Check(); expressions.Update(name.Text.Trim(), formula.Text.Trim()); Bind(); });
            AddButton("删除", () => { expressions.Delete(name.Text.Trim()); Bind(); });
            Load += (s, e) => Bind();
        }

        // A formula uses 长, 宽, 高 and 参数 with numbers, + - * / and brackets.
        void Check()
        {
            // Both boxes must be filled before anything is evaluated.
            if (name.Text.Trim() == "" || formula.Text.Trim() == "") throw new Exception("公式名和公式不能为空");
            // With every variable replaced by 1, the formula can be evaluated as plain arithmetic.
            // "长*宽+参数" becomes "1*1+1". If the evaluation throws, the exception reaches AddButton,
            // and Add or Modify stops before writing.
            Expressions.EvaluateSimpleExpression1(formula.Text.Replace("长", "1").Replace("宽", "1").Replace("高", "1").Replace("参数", "1"));
        }

        void Bind()
        {
            Grid.DataSource = expressions.Getlist();
        }
    }
}

namespace DravoroImport
{
    /// <summary>导到网站设置：网站数据库和 FTP 的设置，与远程服务器设置写同一组键。</summary>
    public class SettingsFrm : FenreRex.Setting.ServerSet
    {
        /// <summary>
        /// Only the title differs; the fields and the keys they write are those of ServerSet.
        /// </summary>
        public SettingsFrm()
        {
            Text = "导到网站设置";
        }
    }
}
