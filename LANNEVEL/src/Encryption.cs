using System;

using System.IO;

using System.Security.Cryptography;

namespace LANNEVEL
{
	/// <summary>
	/// Summary description for Encryption.
	/// </summary>
	public class Encryption
	{
		private Encryption()
		{
		}

		/// <summary>
		/// The first set of keys is used for encrypting...
		/// </summary>
		public static string Encrypt(string sourceData)
		{
			try
			{
                sourceData = sourceData.Replace("0", ")");
                sourceData = sourceData.Replace("1", "?");
                sourceData = sourceData.Replace("2", "|");
                sourceData = sourceData.Replace("3", "!");
                sourceData = sourceData.Replace("4", "%");
                sourceData = sourceData.Replace("5", "^");
                sourceData = sourceData.Replace("6", "<");
                sourceData = sourceData.Replace("7", "@");
                sourceData = sourceData.Replace("8", "}");
                sourceData = sourceData.Replace("9", ">");
                sourceData = sourceData.Replace("A", "+");
                sourceData = sourceData.Replace("E", "=");
                sourceData = sourceData.Replace("I", "-");
                sourceData = sourceData.Replace("O", "_");
                sourceData = sourceData.Replace("U", "*");
                sourceData = sourceData.Replace("S", "$");
                sourceData = sourceData.Replace("T", "#");
                sourceData = sourceData.Replace("B", ".");
                sourceData = sourceData.Replace("C", "~");
                
                sourceData = "%#*" + sourceData;

				byte[] key = {1, 2, 3, 4, 5, 6, 7, 8};
				byte[] iv  = {1, 2, 3, 4, 5, 6, 7, 8};

				byte[] byteData = System.Text.Encoding.ASCII.GetBytes(sourceData);
				byte[] encodedData;
				MemoryStream ms = new MemoryStream();

				DESCryptoServiceProvider provider = new DESCryptoServiceProvider();

				CryptoStream cs = new CryptoStream(ms, provider.CreateEncryptor(key, iv), CryptoStreamMode.Write);
				cs.Write(byteData, 0, byteData.Length);
                cs.FlushFinalBlock();

				encodedData = ms.GetBuffer();

                return Convert.ToBase64String(encodedData, 0, (int)ms.Length);
			}
			catch (Exception e)
			{
				throw new Exception("Encryption Error", e);
			}
		}

		/// <summary>
		/// When you decrypt, you need to use the below keys.
		/// </summary>
		public static string Decrypt(string sourceData)
		{
			try
			{
				string outputString;

				byte[] key = {1, 2, 3, 4, 5, 6, 7, 8};
				byte[] iv  = {1, 2, 3, 4, 5, 6, 7, 8};

				byte[] byteData = Convert.FromBase64String(sourceData);
				MemoryStream ms = new MemoryStream(byteData, 0, byteData.Length);

				DESCryptoServiceProvider provider = new DESCryptoServiceProvider();

				CryptoStream cs = new CryptoStream(ms, provider.CreateDecryptor(key, iv), CryptoStreamMode.Read);
				
				StreamReader reader = new StreamReader(cs);
				outputString = reader.ReadToEnd();

                outputString = outputString.Replace(")", "0");
                outputString = outputString.Replace("?", "1");
                outputString = outputString.Replace("|", "2");
                outputString = outputString.Replace("!", "3");
                outputString = outputString.Replace("%", "4");
                outputString = outputString.Replace("^", "5");
                outputString = outputString.Replace("<", "6");
                outputString = outputString.Replace("@", "7");
                outputString = outputString.Replace("}", "8");
                outputString = outputString.Replace(">", "9");
                outputString = outputString.Replace("+", "A");
                outputString = outputString.Replace("=", "E");
                outputString = outputString.Replace("-", "I");
                outputString = outputString.Replace("_", "O");
                outputString = outputString.Replace("*", "U");
                outputString = outputString.Replace("$", "S");
                outputString = outputString.Replace("#", "T");
                outputString = outputString.Replace(".", "B");
                outputString = outputString.Replace("~", "C");

                return outputString.Substring(3);
            }
			catch (Exception e)
			{
				throw new Exception("Encryption Error", e);
			}
		}
	}
}
