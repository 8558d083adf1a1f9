/*
 * One dialog that adds, edits or shows a customer or provider record, given the DAL type, the name
 * of its category member and a factory for the category picker. All record access goes through
 * reflection: it creates the object with or without an id and calls GetModel, Add, Update and the
 * static isExistName. It reads and writes fields or properties by the names in FieldTitles, and
 * looks up the category list on the type named like the record type plus "Sort". Callers set
 * editstatus and ID before showing the dialog, because Load reads them.
 */
using System;
using System.Data;
using System.Reflection;
using System.Windows.Forms;
using FenreRex.Function;

namespace FenreRex.BaseInfo
{
    /// <summary>
    /// 客户或供应商的资料（DAL.Customer / DAL.Provider，字段相同）：增加、修改或查看一条。
    /// 分类由分类选择框选定。
    /// </summary>
    public class PartyDetail : SimpleDialog
    {
        /// <summary>
        /// Column 0 must match a public field or property name on the record type, and column 1 is
        /// the label. Row 1 must stay the name, which Save checks for blank and duplicates.
        /// </summary>
        static readonly string[,] FieldTitles =
        {
            { "intno", "编号" }, { "CompanyName", "名称" }, { "linkman", "联系人" }, { "tel", "电话" }, { "fax", "传真" },
            { "mobile", "手机" }, { "email", "电子邮件" }, { "addr", "地址" }, { "nation", "国家/地区" }, { "moneyType", "币种" },
            { "bankname", "开户银行" }, { "bankAccount", "银行帐号" }, { "taxNo", "税号" }, { "webUrl", "网址" }, { "qq", "QQ" }, { "msn", "MSN" }, { "remark", "备注" },
        };

        public EditStatus editstatus;
        public int ID;
        readonly Type type;
        readonly string sortProperty;
        readonly Func<Form> sortPicker;
        readonly TextBox[] boxes = new TextBox[FieldTitles.GetLength(0)];
        readonly TextBox sortName = new TextBox { ReadOnly = true };
        int sortId;

        public PartyDetail(string title, Type type, string sortProperty, Func<Form> sortPicker) : base(title)
        {
            this.type = type;
            this.sortProperty = sortProperty;
            this.sortPicker = sortPicker;
            ClientSize = new System.Drawing.Size(420, 560);
            Button pick = AddField("分类", new Button { Text = "选择分类..." });
            AddField("", sortName);
            pick.Click += (s, e) => PickSort();
            for (int i = 0; i < boxes.Length; i++) boxes[i] = AddField(FieldTitles[i, 1]);
            // Fill runs on Load, so editstatus and ID must be set after construction and before
            // ShowDialog.
            Load += (s, e) => { if (editstatus != EditStatus.AddNew) Fill(); };
            OkButton.Click += (s, e) => Save();
        }

        /// <summary>新增时为 true：编号等可输入。</summary>
        public void DisabledModifyStatus(bool adding)
        {
            // Only true changes the mode; false leaves editstatus as it is.
            if (adding) editstatus = EditStatus.AddNew;
        }

        /// <summary>false 时只能查看。</summary>
        public void enabledInput(bool enabled)
        {
            foreach (TextBox b in boxes) b.ReadOnly = !enabled;
            OkButton.Visible = enabled;
        }

        object Member(object o, string name)
        {
            FieldInfo f = type.GetField(name);
            // Public fields are tried first, then public properties; GetField and GetProperty
            // given only a name find public members.
            return f != null ? f.GetValue(o) : type.GetProperty(name).GetValue(o, null);
        }

        void SetMember(object o, string name, object value)
        {
            FieldInfo f = type.GetField(name);
            if (f != null) f.SetValue(o, value); else type.GetProperty(name).SetValue(o, value, null);
        }

        void Fill()
        {
            object party = Activator.CreateInstance(type, ID);
            type.GetMethod("GetModel").Invoke(party, null);
            for (int i = 0; i < boxes.Length; i++) boxes[i].Text = Convert.ToString(Member(party, FieldTitles[i, 0]));
            // The category member must hold an int, since the value is unboxed directly.
            sortId = (int)Member(party, sortProperty);
            // With type FenreRex.DAL.Customer, for example, this calls
            // FenreRex.DAL.CustomerSort.GetList and selects the row with the record's category id.
            // No match leaves the name blank.
            DataRow[] sort = ((DataTable)Type.GetType(type.FullName + "Sort").GetMethod("GetList").Invoke(null, null)).Select("id = " + sortId);
            sortName.Text = sort.Length > 0 ? sort[0]["sortName"].ToString() : "";
        }

        void PickSort()
        {
            using (Form picker = sortPicker())
            {
                if (picker.ShowDialog(this) != DialogResult.OK) return;
                // The picker form must expose public fields selectedSortId, holding the id as a
                // string, and selectedSortName.
                sortId = int.Parse((string)picker.GetType().GetField("selectedSortId").GetValue(picker));
                sortName.Text = (string)picker.GetType().GetField("selectedSortName").GetValue(picker);
            }
        }

        void Save()
        {
            // Starting with None keeps the dialog open on every early return; only a finished save
            // sets OK at the end.
            DialogResult = DialogResult.None;
            if (boxes[1].Text.Trim() == "") { MessageBox.Show("名称不能为空", "提示"); return; }
            // isExistName receives 0 for a new record or the edited ID, followed by the trimmed
            // name.
            if ((bool)type.GetMethod("isExistName").Invoke(null, new object[] { editstatus == EditStatus.AddNew ? 0 : ID, boxes[1].Text.Trim() }))
            {
                MessageBox.Show("名称已存在", "提示");
                return;
            }
            // For an edit, the record is created with ID and GetModel is called before the boxes
            // are copied in.
            object party = editstatus == EditStatus.AddNew ? Activator.CreateInstance(type) : Activator.CreateInstance(type, ID);
            if (editstatus != EditStatus.AddNew) type.GetMethod("GetModel").Invoke(party, null);
            for (int i = 0; i < boxes.Length; i++) SetMember(party, FieldTitles[i, 0], boxes[i].Text.Trim());
            // For a new record, sortId stays 0 until a category is picked.
            SetMember(party, sortProperty, sortId);
            if (editstatus == EditStatus.AddNew)
            {
                if (!(bool)type.GetMethod("Add").Invoke(party, null)) { MessageBox.Show("保存失败", "提示"); return; }
                // After Add, the new id is read from the member Id, so the caller can see which
                // record was created.
                ID = (int)Member(party, "Id");
            }
            else type.GetMethod("Update").Invoke(party, null);
            DialogResult = DialogResult.OK;
        }
    }

    /// <summary>供应商资料。</summary>
    public class ProviderDetailFrm : PartyDetail
    {
        /// <summary>
        /// Providers reuse the form with the provider type, ProviderSid and the provider category
        /// picker.
        /// </summary>
        public ProviderDetailFrm() : base("供应商资料", typeof(DAL.Provider), "ProviderSid", () => new ProviderSortList()) { }
    }
}
