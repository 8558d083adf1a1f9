/*
 * Supplies two connection strings from appSettings: softConnstr returns the connStr entry as
 * stored, while websiteConnstr assembles one from the webIP, webDBName, webDBUsr and webDBPwd
 * entries.
 */
using System;
using System.Collections.Specialized;
using System.Data.SqlClient;
using System.Configuration;
namespace FenreRex
{
    internal class DataAccess
    {
        public static string softConnstr
        {
            get {
                NameValueCollection section = ConfigurationManager.AppSettings;
                return section["connStr"]; 
            }
        }


        public static string websiteConnstr
        {
            get
            {
                NameValueCollection section = ConfigurationManager.AppSettings;
                // A missing key comes back null, which String.Format writes as empty text.
                string sReturn = "server={0};database={1};user={2};pwd={3}";
                return String.Format(sReturn, section["webIP"], section["webDBName"], section["webDBUsr"], section["webDBPwd"]);
            }
        }
    }
}
