using System;
using System.Collections.Generic;
using System.Configuration;
using System.Reflection;


namespace Ellanor.Functions
{
    class AppConfigClass
    {
        /// <summary>
        /// Throws NullReferenceException when no connection string has that name, because the
        /// indexer then returns null.
        /// </summary>
        public static string GetConnectionStringsConfig(string connectionName)
        {
            string connectionString = System.Configuration. ConfigurationManager.ConnectionStrings[connectionName].ConnectionString.ToString();
            System.Console.WriteLine(connectionString);
            return connectionString;
        }
        /// <summary>
        /// Adds the named connection string to the executable's .config file, or replaces it. An
        /// existing entry is removed first because Add rejects a duplicate name.
        /// </summary>
        public static void UpdateConnectionStringsConfig(string newName, string newConString, string newProviderName)
        {
            bool isModified = false;
            //记录该connectionName是否已经存在   
            if (System.Configuration.ConfigurationManager.ConnectionStrings[newName] != null)
            {
                isModified = true;
            }

            ConnectionStringSettings mySettings = new ConnectionStringSettings(newName, newConString, newProviderName);
            //新建一个连接字符串实例   
            Configuration myConfig = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None);
            //打开可执行的配置文件*.exe.config   
            if (isModified)
            {
                myConfig.ConnectionStrings.ConnectionStrings.Remove(newName);
            }
            //如果连接字符串已存在，首先删除它   
            myConfig.ConnectionStrings.ConnectionStrings.Add(mySettings);
            //将新的连接字符串添加到配置文件中。   
            myConfig.Save(ConfigurationSaveMode.Modified);
            //保存对配置文件所作的更改   
            ConfigurationManager.RefreshSection("connectionStrings");
            //强制重新载入配置文件的ConnectionStrings配置节  
        }



        /// <summary>
        /// 读取添加应用程序配置文件
        /// </summary>
        /// <param name="strKey"></param>
        /// <returns></returns>
        public static string GetAppConfig(string strKey)
        {
            // Returns null when the key is absent.
            foreach (string key in ConfigurationManager.AppSettings)
            {
                if (key == strKey)
                {
                    return ConfigurationManager.AppSettings[strKey];
                }
            }
            return null;
        }
        /// <summary>
        /// 添加更新应用配置文件
        /// </summary>
        /// <param name="newKey"> 要添加/更新AppSetting的Key </param>
        /// <param name="newValue"> 要添加/更新AppSetting的Value </param>
        /// <param name="RefreshSection"> 是否强制重新载入配置文件的AppSetting配置节 </param>
        public static void UpdateAppSettingsConfig(string newKey, string newValue,bool RefreshSection)
        {
            //记录该AppSetting是否已经存在   
            bool isModified = false;
            // The settings loaded in memory can lag the file until the section is refreshed, so the
            // file's own settings are checked below as well.
            foreach (string key in ConfigurationManager.AppSettings)
            {
                if (key == newKey)
                {
                    isModified = true;
                }
            }

            // ConfigurationUserLevel.None edits the application's own config file, not a per-user
            // file.
            Configuration myConfig = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None);
            //打开可执行的配置文件*.exe.config   

            if (isModified || myConfig.AppSettings.Settings[newKey] != null)         //如果已经存在  
            {
                // Removing first matters: Settings.Add on an existing key appends the new value
                // after a comma instead of replacing it.
                myConfig.AppSettings.Settings.Remove(newKey);
            }

            myConfig.AppSettings.Settings.Add(newKey, newValue);      //添加/更新 
            myConfig.Save(ConfigurationSaveMode.Modified);
            //保存对配置文件所作的更改   


            if (RefreshSection)
            {
                ConfigurationManager.RefreshSection("appSettings");
                // Mono's RefreshSection keeps the settings already read (its configuration system, the
                // client one or System.Web's once that is loaded, holds them): a new client
                // configuration system reads the file again.
                FieldInfo system = typeof(ConfigurationManager).GetField("configSystem", BindingFlags.NonPublic | BindingFlags.Static);
                system?.SetValue(null, Activator.CreateInstance(typeof(ConfigurationManager).Assembly.GetType("System.Configuration.ClientConfigurationSystem"), true));
            }
            //强制重新载入配置文件的AppSetting配置节   
        }  

    }
}
