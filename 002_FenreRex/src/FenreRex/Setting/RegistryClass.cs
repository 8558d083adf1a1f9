/*
 * Stores and reads string settings as named values under one fixed subkey of HKEY_CURRENT_USER.
 * write reports success as a bool, and read returns an empty string on any failure.
 */
using System;
using Microsoft.Win32;//用使用注册表
using System.Diagnostics;//用于使用Trace类
using System.Windows.Forms;

namespace FenreRex.Setting
{
    class RegistryClass
    {
        public static bool write(string key, string value)
        {
            bool ret = false;

            try
            {
                RegistryKey registrykey = Registry.CurrentUser.OpenSubKey(
                   "SOFTWARE\\Ellanor\\MPCS", true);
                //假如不存在就创建一个

                if (registrykey == null)
                {
                    try
                    {
                        registrykey = Registry.CurrentUser.CreateSubKey(
                         "SOFTWARE\\Ellanor\\MPCS");

                    }
                    catch (Exception ex)
                    {
                        MessageBox.Show(ex.Message.ToString());
                    }
                }
                // If creation failed, registrykey is still null here, so SetValue throws; the
                // outer catch then shows a second message and false is returned.
                registrykey.SetValue(key, value);
                ret = true;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message.ToString());
            }
            return ret;
        }
        public static string read(string key)
        {
            string ret = "";
            try
            {
                RegistryKey registrykey = Registry.CurrentUser.OpenSubKey(
                  "SOFTWARE\\Ellanor\\MPCS", true);
                // A missing subkey or value makes this a null dereference; the catch traces it and
                // "" is returned, so an empty stored value and a missing one look the same.
                ret = registrykey.GetValue(key).ToString();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("读注册表操作出错:" + ex.Message);
            }
            return ret;
        }

    }
}
