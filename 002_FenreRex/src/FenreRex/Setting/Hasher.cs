/*
 * Derives a machine identification code and a registration code by MD5 hashing. strJia reads the
 * first processor's ProcessorId through WMI (the drive part is empty). hashGetDriveID hashes that
 * text and keeps six characters of the Base64 result, and Sern hashes those six again into the
 * full Base64 code. SernManual applies the same two steps to a caller-supplied string, so given
 * the text strJia returns, without surrounding spaces, it reproduces Sern.
 */
using System;
using System.Text;
using System.Management;
using System.Security.Cryptography;

namespace FenreRex.Setting
{
    public class Hasher
    {
        public string _HashText;
        public string HashText
        {
            get { return _HashText; }
            set { _HashText = value; }
        }
        //返回Hash Code
        public string MD5Hasher()
        {
            // Takes the UTF-8 bytes, hashes them with MD5, then applies Base64: the 16-byte digest
            // always becomes a 24-character string ending in "==".
            byte[] _Pass_bytes = System.Text.Encoding.UTF8.GetBytes(HashText);//get byte from string
            MD5 MD5Hasher = new MD5CryptoServiceProvider();
            byte[] bytes_hash = MD5Hasher.ComputeHash(_Pass_bytes);//use compute the Hc
            return Convert.ToBase64String(bytes_hash);//return the string from hashcode
        }

        public string GetCpuID()
        {
            ManagementClass cimobject = new ManagementClass("Win32_Processor");
            //返回 ManagementObjectCollection,包含所有 Win32_Processor 对象
            ManagementObjectCollection moc = cimobject.GetInstances();

            string cpuid = null;
            //从 ManagementObjectCollection 使用 foreach 循环访问每一个 Win32_Processor 对象
            foreach (ManagementObject mo in moc)
            {
                // Only the first processor is read; with no instances cpuid stays null, and
                // appending the empty drive part turns it into "".
                cpuid = mo.Properties["ProcessorId"].Value.ToString();
                break;
            }
            return cpuid;
        }

        public string GetDriveID()
        {
            return "";
        }

        public string strJia()
        {
            string strtemp = "";
            try
            {
                // On a WMI failure the message is shown and the empty string is returned, which is
                // then hashed like any other text.
                strtemp = GetCpuID() + GetDriveID();
            }
            catch (Exception ex)
            { System.Windows.Forms.MessageBox.Show("获取机器码时出错:\n" + ex.Message, "提示"); }

            return strtemp;
        }

        public string duijiqima = null;

        public string hashGetDriveID()
        {
            Hasher newjiqima = new Hasher();
            newjiqima.HashText = newjiqima.strJia();
            // The 24-character hash is cut below to the six characters at indexes 3 to 8, which
            // always fit; the result is also kept in duijiqima.
            string cjiame = newjiqima.MD5Hasher();
            //获取这个机器码的NASH值，截取3-8位，作为识别码
            duijiqima = cjiame.Substring(3, 6);
            

            return duijiqima;//返回对机器码
        }

        public string jiqixuelie = null;

        public string Sern()
        {
            //根据对机器码生成验证码
            Hasher matave = new Hasher();
            Hasher newjiqima = new Hasher();

            // Hashes the six-character identification code again; the full 24-character Base64
            // text is the registration code, also kept in jiqixuelie.
            newjiqima.HashText = matave.hashGetDriveID().ToString();
            jiqixuelie = newjiqima.MD5Hasher();

            return jiqixuelie;
        }

        //输入识别码得到注册码
        public string SernManual(string input)
        {
            
            Hasher newjiqima = new Hasher();
            newjiqima.HashText = newjiqima.hashGetDriveIDManual(input);
            jiqixuelie = newjiqima.MD5Hasher();

            return jiqixuelie;
        }
       
        public string hashGetDriveIDManual(string input)
        {
            Hasher newjiqima = new Hasher();

            // Trimming means surrounding spaces in the typed input do not change the code.
            string strtemp = input.Trim(); ;

            newjiqima.HashText = strtemp;
            string cjiame = newjiqima.MD5Hasher();
            //获取这个机器码的NASH值，截取3-8位，作为识别码
            duijiqima = cjiame.Substring(3, 6);
            return duijiqima;//返回对机器码
        }

    }
}
