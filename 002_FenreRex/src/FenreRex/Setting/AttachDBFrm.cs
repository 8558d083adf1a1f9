/*
 * Dialog that attaches the program's database files to a SQL Server instance. It connects to
 * master with the entered server and credentials and attaches <name>.mdf and <name>_log.ldf from
 * the DataBase folder under the program directory. It then saves a connection string for that
 * database as ConnStr. A failure is shown and the dialog stays open.
 */
using System;
using System.Data.SqlClient;
using System.Windows.Forms;
using Ellanor.Functions;
using FenreRex.Function;

namespace FenreRex.Setting
{
    /// <summary>
    /// 初始化数据库：把软件的数据库附加到数据库服务器，并把连接字符串写入配置（ConnStr）。
    /// </summary>
    public class AttachDBFrm : SimpleDialog
    {
        public AttachDBFrm() : base("初始化数据库")
        {
            StartPosition = FormStartPosition.CenterScreen;
            ClientSize = new System.Drawing.Size(380, 200);
            TextBox server = AddField("服务器", "127.0.0.1,1433");
            TextBox database = AddField("数据库名", "FenreRex");
            TextBox user = AddField("用户名", "sa");
            TextBox password = AddField("密码", new TextBox { UseSystemPasswordChar = true });
            OkButton.Text = "附加";
            OkButton.Click += (s, e) =>
            {
                // The attach runs against master, because the target database does not exist on
                // the server yet. The password is not trimmed.
                var master = new SqlConnectionStringBuilder { DataSource = server.Text.Trim(), InitialCatalog = "master", UserID = user.Text.Trim(), Password = password.Text };
                string folder = Application.StartupPath + "\\DataBase\\";
                try
                {
                    // For the name "FenreRex" the files are "...\DataBase\FenreRex.mdf" and
                    // "...\DataBase\FenreRex_log.ldf".
                    SqlHelper.attachDBSQL(master.ConnectionString, database.Text.Trim(), folder + database.Text.Trim() + ".mdf", folder + database.Text.Trim() + "_log.ldf");
                    // The same builder is reused, so only the catalog changes between the master
                    // connection and the one that is saved.
                    master.InitialCatalog = database.Text.Trim();
                    AppConfigClass.UpdateAppSettingsConfig("ConnStr", master.ConnectionString, true);
                    MessageBox.Show("数据库已附加。", "提示");
                }
                catch (Exception err)
                {
                    MessageBox.Show("附加数据库出错:\n" + err.Message, "提示");
                    // Assigning None keeps the dialog open with the entered values after a failed
                    // attach.
                    DialogResult = DialogResult.None;
                }
            };
        }
    }
}
