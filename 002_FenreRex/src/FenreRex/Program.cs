/*
 * Starts the application. It launches the update program and compares a registry value with
 * Hasher's result, showing a registration prompt on mismatch. When the INI flag says so, it runs
 * first-time database and server setup, then runs the Login form as the main window.
 */
using System;
using System.Windows.Forms;
using System.Diagnostics;
using FenreRex.Setting;
using FenreRex.Function;
namespace FenreRex
{
    static class Program
    {
        /// <summary>
        /// 应用程序的主入口点。
        /// </summary>
        [STAThread]
        static void Main()
        {
            // The updater runs as a separate process; an exception from starting it is caught
            // here so that startup continues.
            try
            {
                Process.Start("autoupdate.exe");//运行在线更新程序
            }
            catch (Exception)
            {
            }
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            //=========判断能否使用=============
            Hasher hasher = new Hasher();
            // The prompt is modal; Main does not check its result and continues once it closes.
            if (RegistryClass.read("RegMessage") != hasher.Sern())
            {
                RegPromptFrm regpromptfrm = new RegPromptFrm();
                regpromptfrm.ShowDialog();
            }
           
            LayerOut helper1 = new LayerOut(Application.StartupPath + "\\FormLayout\\DBSettings.ini");
            //===============================初始化数据库==============================
            if (helper1.IniReadValue("InitStatus", "HasInit") == "0")
            {
                AttachDBFrm attachdbfrm = new AttachDBFrm();
                attachdbfrm.ShowDialog();
                //初始化远程服务器
                ServerSet serveset = new ServerSet();
                serveset.ShowDialog();
                try
                {
                    helper1.IniWriteValue("InitStatus", "HasInit","1");
                }
                catch (Exception err)
                {
                    MessageBox.Show("初始化过程中发生错误:\n" + err.Message, "提示");
                }
            }
            //=========================================================================
            
            Application.Run(new Login());
            
        }
    }
}
