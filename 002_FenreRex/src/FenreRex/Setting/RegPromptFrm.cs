/*
 * Registration dialog. It shows the machine's identification string from Hasher and accepts a code
 * only when it equals Hasher.Sern(). A matching code is stored in the registry under RegMessage;
 * otherwise the dialog stays open.
 */
using System.Drawing;
using System.Windows.Forms;
using FenreRex.Function;

namespace FenreRex.Setting
{
    /// <summary>
    /// 软件注册：显示本机识别码，输入注册码；注册码与本机的相符时记入注册表（RegMessage）。
    /// </summary>
    public class RegPromptFrm : SimpleDialog
    {
        public RegPromptFrm() : base("软件注册")
        {
            StartPosition = FormStartPosition.CenterScreen;
            var hasher = new Hasher();
            // Read-only, so the value can be selected and copied but not edited.
            AddField("识别码", new TextBox { Text = hasher.hashGetDriveID(), ReadOnly = true });
            TextBox code = AddField("注册码");
            Fields.Controls.Add(new Label { Text = "请把识别码告知软件供应商以取得注册码。", Dock = DockStyle.Fill, ForeColor = Color.DimGray });
            OkButton.Text = "注册";
            OkButton.Click += (s, e) =>
            {
                // Because of the && operator, the registry is written only after the code matches.
                // A false result from the write also falls through to the rejection message.
                if (code.Text.Trim() == hasher.Sern() && RegistryClass.write("RegMessage", code.Text.Trim()))
                {
                    MessageBox.Show("注册成功!", "提示");
                    return;
                }
                MessageBox.Show("注册码不正确。", "提示");
                // Keeps the dialog open so another code can be entered.
                DialogResult = DialogResult.None;
            };
        }
    }
}
