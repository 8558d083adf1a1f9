/*
 * Login dialog. It checks the operator number and password through Operator.login. On success it
 * hides itself and shows Main. On failure it stays open with the password cleared.
 */
using System;
using System.Windows.Forms;
using FenreRex.DAL;
using FenreRex.Function;

namespace FenreRex
{
    /// <summary>
    /// 登录：操作员编号和密码；通过后打开主窗口（主窗口关闭时程序结束）。
    /// </summary>
    public class Login : SimpleDialog
    {
        readonly TextBox account, password;

        public Login() : base("登录")
        {
            StartPosition = FormStartPosition.CenterScreen;
            ShowInTaskbar = true;
            account = AddField("操作员");
            password = AddField("密码", new TextBox { UseSystemPasswordChar = true });
            OkButton.Text = "登录";
            // With a result of None, the OK button never closes this form itself, and LogIn alone
            // decides what happens next.
            OkButton.DialogResult = DialogResult.None;
            // This runs alongside SimpleDialog's own Cancel handler and closes the form whether or
            // not it is modal.
            CancelButton2.Click += (s, e) => Close();
            OkButton.Click += (s, e) => LogIn();
        }

        void LogIn()
        {
            // Only the account is trimmed; the password is passed exactly as typed.
            if (!new Operator(account.Text.Trim(), password.Text).login())
            {
                MessageBox.Show("操作员编号或密码错误。", "登录");
                password.Clear();
                password.Focus();
                return;
            }
            // The login form is hidden rather than closed before Main is shown.
            Hide();
            new Main().Show();
        }
    }
}
