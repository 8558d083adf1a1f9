/*
 * Dialog for the web database and FTP settings. One box is built per entry of Keys and prefilled
 * from appSettings. On OK every box's trimmed text is written back to the same key.
 */
using System.Configuration;
using System.Windows.Forms;
using Ellanor.Functions;
using FenreRex.Function;

namespace FenreRex.Setting
{
    /// <summary>
    /// 远程服务器设置：网站数据库（webIP、webDBName、webDBUsr、webDBPwd）和 FTP（ftpIP、ftpUsr、ftpPwd），写入配置。
    /// </summary>
    public class ServerSet : SimpleDialog
    {
        /// <summary>
        /// Each row holds an appSettings key and the title of its box. Adding a row adds a field
        /// and a saved setting.
        /// </summary>
        static readonly string[,] Keys =
        {
            { "webIP", "网站数据库服务器" }, { "webDBName", "网站数据库名" }, { "webDBUsr", "数据库用户" }, { "webDBPwd", "数据库密码" },
            { "ftpIP", "FTP 服务器" }, { "ftpUsr", "FTP 用户" }, { "ftpPwd", "FTP 密码" },
        };

        public ServerSet() : base("远程服务器设置")
        {
            StartPosition = FormStartPosition.CenterScreen;
            ClientSize = new System.Drawing.Size(400, 280);
            // One box per row of Keys: seven here.
            var boxes = new TextBox[Keys.GetLength(0)];
            // Keys ending in "Pwd" (webDBPwd, ftpPwd) get masked boxes. A missing setting shows as
            // empty.
            for (int i = 0; i < boxes.Length; i++)
                boxes[i] = AddField(Keys[i, 1], new TextBox { Text = ConfigurationManager.AppSettings[Keys[i, 0]] ?? "", UseSystemPasswordChar = Keys[i, 0].EndsWith("Pwd") });
            // Every key is rewritten, including the ones left unchanged.
            OkButton.Click += (s, e) =>
            {
                for (int i = 0; i < boxes.Length; i++)
                    AppConfigClass.UpdateAppSettingsConfig(Keys[i, 0], boxes[i].Text.Trim(), true);
            };
        }
    }
}
