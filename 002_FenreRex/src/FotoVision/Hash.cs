using System;
using System.Text;
using System.IO;
using System.Security.Cryptography;

namespace FotoVision
{
	/// <summary>
	/// Provides a set of hashing utilities.
	/// </summary>
	public sealed class Hash
	{
		private Hash() {}

		/// <summary>
		/// Gets the MD5 hash of a file.
		/// </summary>
		/// <param name="filePath">The path to the file.</param>
		/// <returns></returns>
		public static string ComputeFileHash(string filePath)
		{
			FileStream fs = null;
			MD5CryptoServiceProvider md5 = null;

			try
			{
				// A missing file or any read error gives an empty string, never an exception.
				if (File.Exists(filePath) == false)
				{
					return "";
				}
				fs = new System.IO.FileStream(filePath, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read);
				md5 = new MD5CryptoServiceProvider();
				byte[] MD5_Result = md5.ComputeHash(fs);
				// The 16-byte MD5 digest becomes 24 Base64 characters.
				return Convert.ToBase64String(MD5_Result);
			}
			catch (Exception)
			{
				return "";
			}
			finally
			{
				if (fs != null)
				{
					fs.Close();
				}
				if (md5 != null)
				{
					md5.Clear();
				}
			}
		}


		/// <summary>
		/// Gets the SHA1 hash of a string.
		/// </summary>
		/// <param name="s"></param>
		/// <returns></returns>
		public static string ComputeHash(string s)
		{
			SHA1 sha = new SHA1CryptoServiceProvider();
			// ASCII turns non-ASCII characters into '?' before hashing. The 20-byte SHA1 digest
			// becomes 28 Base64 characters.
			string result = System.Convert.ToBase64String(sha.ComputeHash(Encoding.ASCII.GetBytes(s)));
			sha.Clear();
			return result;
		}
	}
}
