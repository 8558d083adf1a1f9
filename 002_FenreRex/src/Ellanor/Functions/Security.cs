/*
 * Hashes a string with SHA-1 over its UTF-16 little-endian bytes and returns the 20-byte digest as
 * uppercase hex pairs joined by hyphens.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using System.Security.Cryptography;
namespace Ellanor.Functions
{
	public class Security
	{
		private Security()
		{
		}
		public static string Encrypt(string cleanString)
		{
			UnicodeEncoding encoding = new UnicodeEncoding();
			byte[] clearTextBytes = encoding.GetBytes(cleanString);
			HashAlgorithm sha = (HashAlgorithm)CryptoConfig.CreateFromName("SHA1");
			byte[] hashedBytes = sha.ComputeHash(clearTextBytes);
			// Twenty bytes become 59 characters: 40 hex digits plus 19 hyphens.
			string encypText = BitConverter.ToString(hashedBytes);
			return encypText;
		}
	}
}
