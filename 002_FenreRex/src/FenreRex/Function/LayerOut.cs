/*
 * Reads and writes key=value lines in named [section] blocks of an ini-style text file; each call
 * reads the whole file from path as UTF-8. Both methods find the section header, take its block up
 * to the next line starting with "[", and search only that block for the key. Writing then saves
 * all lines back without a byte order mark.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace FenreRex.Function
{
    /// <summary>
    /// 读写 ini 文件：[节] 下的 键=值。节名和键名不分大小写；文件或键不存在时读出空串，写入时建立。
    /// </summary>
    public class LayerOut
    {
        public string path;

        public LayerOut(string INIPath)
        {
            path = INIPath;
        }

        public void IniWriteValue(string Section, string Key, string Value)
        {
            List<string> lines = File.Exists(path) ? new List<string>(File.ReadAllLines(path, Encoding.UTF8)) : new List<string>();
            int section = FindSection(lines, Section);
            if (section < 0)
            {
                // A missing section is appended at the end of the file, with the key as its only
                // line.
                lines.Add("[" + Section + "]");
                lines.Add(Key + "=" + Value);
            }
            else
            {
                int end = section + 1;
                while (end < lines.Count && !lines[end].TrimStart().StartsWith("[")) end++;
                int key = FindKey(lines, section + 1, end, Key);
                // An existing key line is replaced in place in the form Key=Value. A new key goes
                // just before the next section header, or at the end of the file.
                if (key >= 0) lines[key] = Key + "=" + Value;
                else lines.Insert(end, Key + "=" + Value);
            }
            File.WriteAllLines(path, lines.ToArray(), new UTF8Encoding(false));
        }

        public string IniReadValue(string Section, string Key)
        {
            if (!File.Exists(path)) return "";
            List<string> lines = new List<string>(File.ReadAllLines(path, Encoding.UTF8));
            int section = FindSection(lines, Section);
            if (section < 0) return "";
            int end = section + 1;
            while (end < lines.Count && !lines[end].TrimStart().StartsWith("[")) end++;
            int key = FindKey(lines, section + 1, end, Key);
            // Everything after the first '=' is the value, so "path=a=b" reads as "a=b";
            // surrounding spaces are trimmed.
            return key < 0 ? "" : lines[key].Substring(lines[key].IndexOf('=') + 1).Trim();
        }

        static int FindSection(List<string> lines, string section)
        {
            return lines.FindIndex(l => string.Equals(l.Trim(), "[" + section + "]", StringComparison.OrdinalIgnoreCase));
        }

        static int FindKey(List<string> lines, int start, int end, string key)
        {
            for (int i = start; i < end; i++)
            {
                int eq = lines[i].IndexOf('=');
                // eq > 0 skips lines with no '=' or starting with one; keys are compared trimmed
                // and ignoring case.
                if (eq > 0 && string.Equals(lines[i].Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase)) return i;
            }
            return -1;
        }
    }
}
