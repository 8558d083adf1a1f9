using System;
using System.Text.RegularExpressions;


using System.Windows.Forms;

namespace FenreRex.Function
{
    class RE
    {
        //截取文件名 包括后缀 strText为文件完整路径
        public string FileName(string strText)
        {
            string strName = "";
            // With no backslash (or this platform's separator), the index is -1, so the whole
            // string comes back. For example, C:\a\b.txt gives b.txt.
            strName = strText.Substring(strText.LastIndexOfAny(new[] { '\\', System.IO.Path.DirectorySeparatorChar }) + 1);
            return strName;
        }
        public string FilenameNOex(string strText)
        {
            string strName = "";
            // Matches the last segment (after the last backslash, or the whole string), up to its first dot. C:\dir\photo.jpg
            // gives photo, and no match gives an empty string.
            string RegexString = @"(?<=^|\\)[^\\]*?(?=\.[^\\]*$)";

            strName = Regex.Match(strText, RegexString).ToString();
            return strName;
        }
    }
}
