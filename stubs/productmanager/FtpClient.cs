// Stand-in for the FTP client class ftpGet.FTPClient (outside code): only the members the web-site
// export calls, doing the work with the framework's FTP classes (FtpWebRequest). RemotePath is the
// current folder on the server.
using System;
using System.IO;
using System.Net;

namespace ftpGet
{
    public class FTPClient
    {
        public string RemoteHost { get; set; }
        public int RemotePort { get; set; } = 21;
        public string RemoteUser { get; set; }
        public string RemotePass { get; set; }
        public string RemotePath { get; set; } = "/";

        FtpWebRequest Request(string path, string method)
        {
            var uri = new UriBuilder("ftp", RemoteHost, RemotePort, path).Uri;
            var request = (FtpWebRequest)WebRequest.Create(uri);
            request.Method = method;
            request.Credentials = new NetworkCredential(RemoteUser, RemotePass);
            request.UsePassive = true;
            request.KeepAlive = false;
            return request;
        }

        static string Combine(string folder, string name) => folder.TrimEnd('/') + "/" + name;

        bool Exists(string folder)
        {
            if (folder == "/" || folder == "") return true;
            try
            {
                using (var response = Request(folder.TrimEnd('/') + "/", WebRequestMethods.Ftp.ListDirectory).GetResponse()) return true;
            }
            catch (WebException)
            {
                return false;
            }
        }

        /// <summary>Enters the folder when it exists on the server; otherwise stays where it is.</summary>
        public void DirectoryExistThenEnter(string folder)
        {
            if (Exists(folder)) RemotePath = folder;
        }

        public void MkDir(string folder)
        {
            using (Request(folder, WebRequestMethods.Ftp.MakeDirectory).GetResponse()) { }
        }

        public void ChDir(string folder)
        {
            if (!Exists(folder)) throw new IOException("550 " + folder + ": no such folder on the FTP server.");
            RemotePath = folder;
        }

        /// <summary>Uploads the local file into the current folder, under its own name.</summary>
        public void Put(string localFile)
        {
            FtpWebRequest request = Request(Combine(RemotePath, Path.GetFileName(localFile)), WebRequestMethods.Ftp.UploadFile);
            byte[] data = File.ReadAllBytes(localFile);
            request.ContentLength = data.Length;
            using (Stream s = request.GetRequestStream()) s.Write(data, 0, data.Length);
            using (request.GetResponse()) { }
        }
    }
}
