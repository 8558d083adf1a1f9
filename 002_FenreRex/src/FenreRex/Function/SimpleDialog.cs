/*
 * Base form for the small dialogs. Subclasses fill a two-column table of labels and inputs through
 * AddField or AddMessage, then hook OkButton.Click to read the inputs. The nested OK button type
 * and the hidden DialogResult property share the refused flag, so a Click handler can keep the
 * dialog open by setting DialogResult to None. The same code works whether the dialog is shown
 * modally or as a non-modal MDI child, because both buttons close a non-modal instance themselves.
 */
using System.Drawing;
using System.Windows.Forms;

namespace FenreRex.Function
{
    /// <summary>
    /// 小对话框的共同部分：一组“标题 + 输入框”，确定和取消按钮。
    /// </summary>
    public class SimpleDialog : Form
    {
        /// <summary>
        /// Column 0 holds the titles and column 1 the inputs, so every AddField call fills one row:
        /// the label first, then the control.
        /// </summary>
        protected readonly TableLayoutPanel Fields = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2, AutoScroll = true, Padding = new Padding(8) };
        protected readonly Button OkButton = new OkButtonType { Text = "确定", DialogResult = DialogResult.OK };
        protected readonly Button CancelButton2 = new Button { Text = "取消", DialogResult = DialogResult.Cancel };
        /// <summary>
        /// Set to true whenever None is assigned through the DialogResult property below.
        /// OkButtonType clears it before running the Click handlers and reads it after they return.
        /// </summary>
        bool refused;

        /// <summary>
        /// 确定按钮的 Click 处理里设为 None 即不接受输入：对话框不关，输入的内容留着。
        /// </summary>
        public new DialogResult DialogResult
        {
            get { return base.DialogResult; }
            // Because the property is declared new, a handler inside a SimpleDialog subclass
            // reaches this setter when it writes DialogResult, and that is how the refusal is
            // recorded.
            set { refused = value == DialogResult.None; base.DialogResult = value; }
        }

        /// <summary>
        /// 确定按钮：先运行它的 Click 处理，处理没有拒绝时才把按钮的 DialogResult 交给对话框。
        /// （Mono 下按钮先设了 OK，处理里弹出过提示框后，再设 None 已留不住对话框。）
        /// 对话框作为 MDI 子窗口（非模式）打开时，DialogResult 关不了它，于是关掉它。
        /// </summary>
        class OkButtonType : Button
        {
            protected override void OnClick(System.EventArgs e)
            {
                var dialog = (SimpleDialog)FindForm();
                // Inside this nested type, DialogResult means the button's own result, not the
                // form's.
                DialogResult result = DialogResult;
                // Clearing the button's result stops base.OnClick from handing OK to the form
                // before the handlers have had their say.
                DialogResult = DialogResult.None;
                dialog.refused = false;
                base.OnClick(e);
                // The button's own setting is restored, so the next click starts from the same
                // state.
                DialogResult = result;
                // A button result of None, as Login uses, leaves closing entirely to the handler.
                // A handler that assigned None also stops here.
                if (result == DialogResult.None || dialog.refused) return;
                // A result a handler has already set on the form is kept. Otherwise the button's
                // result, normally OK, is passed on.
                if (dialog.DialogResult == DialogResult.None) dialog.DialogResult = result;
                // A non-modal form ignores DialogResult, so it has to be closed explicitly.
                if (!dialog.Modal) dialog.Close();
            }
        }

        public SimpleDialog(string title)
        {
            Text = title;
            StartPosition = FormStartPosition.CenterParent;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = MinimizeBox = false;
            ClientSize = new Size(380, 160);
            // Titles get a fixed 90 pixels and inputs take the rest of the width.
            Fields.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 90));
            Fields.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100));
            // With right-to-left flow the first control added, Cancel, sits at the far right and
            // OK sits to its left.
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 36 };
            buttons.Controls.Add(CancelButton2);
            buttons.Controls.Add(OkButton);
            Controls.Add(Fields);
            Controls.Add(buttons);
            // Enter triggers OK and Esc triggers Cancel.
            AcceptButton = OkButton;
            CancelButton = CancelButton2;
            // A modal dialog is already closed by the Cancel button's DialogResult. This handler
            // covers the non-modal case.
            CancelButton2.Click += (s, e) => { if (!Modal) Close(); };
        }

        /// <summary>加一行：标题和输入框（或其它控件）。</summary>
        protected T AddField<T>(string title, T input) where T : Control
        {
            // Anchoring to both sides stretches the input across the second column.
            input.Anchor = AnchorStyles.Left | AnchorStyles.Right;
            Fields.Controls.Add(new Label { Text = title, AutoSize = true, Anchor = AnchorStyles.Left });
            Fields.Controls.Add(input);
            return input;
        }

        /// <summary>加一段说明文字，居中，占满两列。</summary>
        protected Label AddMessage(string text)
        {
            var label = new Label { Text = text, Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleCenter };
            // The label is asked for column 0, row 0 and then spans both columns, so a message
            // added before any field becomes the top row.
            Fields.Controls.Add(label, 0, 0);
            Fields.SetColumnSpan(label, 2);
            return label;
        }

        protected TextBox AddField(string title, string value = "")
        {
            // A null value gives an empty box.
            return AddField(title, new TextBox { Text = value ?? "" });
        }
    }
}
