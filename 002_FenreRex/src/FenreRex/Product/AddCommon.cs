/*
 * Dialogs that fill a group of text boxes either by picking an existing combination from a list or
 * by typing new values. The constructor queries distinct combinations of the first count field
 * names, shows them as list rows, and copies a selected row into the boxes. OK stores the trimmed
 * box texts in list. ExpressionCommon is the same dialog with a different query.
 */
using System;
using System.Collections;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using FenreRex.Function;

namespace FenreRex.Product
{
    /// <summary>
    /// 为产品的一组字段（如中文、英文品名）选已有的值或输入新值：list 依 fieldName 的顺序返回。
    /// 已有的值从产品表中取（各字段组合，不重复）。
    /// </summary>
    public class AddCommon : SimpleDialog
    {
        /// <summary>
        /// Filled only when OK is clicked: one trimmed string per box, in fieldName order.
        /// </summary>
        public string[] list;
        protected readonly TextBox[] boxes;
        protected readonly ListView choices = new ListView { View = View.Details, FullRowSelect = true, Height = 160 };

        public AddCommon(string[] fieldName, string[] fieldTitle, int count) : this(fieldName, fieldTitle, count, BLL.Product.Common) { }

        protected AddCommon(string[] fieldName, string[] fieldTitle, int count, Func<Hashtable, DataTable> query) : base("选择或输入")
        {
            ClientSize = new System.Drawing.Size(420, 320);
            boxes = new TextBox[count];
            // fieldTitle must hold at least count entries. Each title becomes both a text box
            // label and a list column header.
            for (int i = 0; i < count; i++) boxes[i] = AddField(fieldTitle[i]);
            for (int i = 0; i < count; i++) choices.Columns.Add(fieldTitle[i], 190);
            AddField("已有", choices);
            // Only the first count names are used. For example, names {"a","b","c"} with count 2
            // give "a,b", and the query is then asked for "distinct a,b".
            string fields = string.Join(",", fieldName.Take(count));
            DataTable existing = query(new Hashtable { ["colums"] = "distinct " + fields, ["filter"] = "" });
            foreach (DataRow row in existing.Rows)
            {
                // Values are read by column position, so the query result's columns must follow
                // the order of fieldName.
                string[] values = Enumerable.Range(0, count).Select(i => row[i].ToString()).ToArray();
                // Rows in which every value is empty are not offered.
                if (values.All(v => v == "")) continue;
                choices.Items.Add(new ListViewItem(values));
            }
            choices.SelectedIndexChanged += (s, e) =>
            {
                // Clearing the selection fires this event too, and in that case the boxes keep
                // their current text.
                if (choices.SelectedItems.Count == 0) return;
                for (int i = 0; i < count; i++) boxes[i].Text = choices.SelectedItems[0].SubItems[i].Text;
            };
            // Double-clicking a row goes through the same OK path as the button. The row was
            // already copied to the boxes by the selection event.
            choices.DoubleClick += (s, e) => { OkButton.PerformClick(); };
            // Setting OK here passes through SimpleDialog's DialogResult property, so the OK
            // button then closes the dialog as usual.
            OkButton.Click += (s, e) => { list = boxes.Select(b => b.Text.Trim()).ToArray(); DialogResult = DialogResult.OK; };
        }
    }

    /// <summary>
    /// 选择外箱尺寸公式（公式名、公式），从公式表中取。
    /// </summary>
    public class ExpressionCommon : AddCommon
    {
        public ExpressionCommon(string[] fieldName, string[] fieldTitle, int count) : base(fieldName, fieldTitle, count, BLL.Product.ExpressionCommon) { }
    }
}
