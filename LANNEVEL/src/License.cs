using System;
using System.IO;

namespace LANNEVEL
{
	/// <summary>
	/// Summary description for License.
	/// </summary>
	public class License
	{
		private string strLicense;
		private string strLicenseKey;
		private string strPurchaseDate;
		private string strCheckKey;
		private string strNumberLicenses;
		private string strLicenseFileName;

		public string LicenseFile
		{
			get {try {return strLicenseFileName;} catch (Exception e) {throw new Exception("LicenseFile Get", e);}}
			set {
				try
				{
					strLicenseFileName = value;
					LoadFile();
				}
				catch (Exception e) {throw new Exception("LicenseFile Set", e);}
			}
		}

		public string LicenseKey
		{
			get {try {return strLicenseKey;} catch (Exception e) {throw new Exception("LicenseKey Get", e);}}
			set {try {strLicenseKey = value;} catch (Exception e) {throw new Exception("LicenseKey Set", e);}}
		}

		public string EncLicenseKey
		{
			get {try {return Encryption.Encrypt(strLicenseKey);} catch (Exception e) {throw new Exception("EncLicenseKey Get", e);}}
		}

		public DateTime PurchaseDate
		{
			get {try {return DateTime.Parse(strPurchaseDate);} catch (Exception e) {throw new Exception("PurchaseDate Get", e);}}
			set {try {strPurchaseDate = value.ToString();} catch (Exception e) {throw new Exception("PurchaseDate Set", e);}}
		}

		public string CheckKey
		{
			get {try {return Encryption.Decrypt(strCheckKey);} catch (Exception e) {throw new Exception("CheckKey Get", e);}}
		}

		public int NumberLicenses
		{
			get {try {return Int32.Parse(Encryption.Decrypt(strNumberLicenses));} catch (Exception e) {throw new Exception("NumberLicenses Get", e);}}
			set {try {strNumberLicenses = value.ToString();} catch (Exception e) {throw new Exception("NumberLicenses Set", e);}}
		}

		public string EncNumberLicenses
		{
			get {try {return strNumberLicenses;} catch (Exception e) {throw new Exception("EncNumberLicenses Get", e);}}
		}

		public License()
		{
		}

		public License(string strFileName)
		{
			try
			{
				strLicenseFileName = strFileName;
				LoadFile();
			}
			catch (Exception e) {throw new Exception("License", e);}
		}

		private void LoadFile()
		{
			try
			{
				string strTemp;
				int intStart = 0;
				int intEnd = 0;

				using (StreamReader objFile = new StreamReader(strLicenseFileName))
				{
					strTemp = objFile.ReadLine();
				}

				intEnd = strTemp.IndexOf("~",0); //First ~
				strLicenseKey = strTemp.Substring(intStart,intEnd);
			
				intStart = intEnd + 1; //Second ~
				intEnd = strTemp.IndexOf("~",intStart);
				strPurchaseDate = strTemp.Substring(intStart,intEnd-intStart);
			
				intStart = intEnd + 1; //Third ~
				intEnd = strTemp.IndexOf("~",intStart);
				strNumberLicenses = strTemp.Substring(intStart,intEnd-intStart);

				intStart = intEnd + 1; //Fourth ~
				intEnd = strTemp.Length;
				strCheckKey = strTemp.Substring(intStart,intEnd-intStart);
			}
			catch (Exception e) {throw new Exception("LoadFile", e);}
		}

		private string CreateLicense(int iNumberLicenses)
		{
			try
			{
				string strOut;
				byte[] randomBytes = new byte[4];
				using (System.Security.Cryptography.RandomNumberGenerator rng = System.Security.Cryptography.RandomNumberGenerator.Create())
				{
					rng.GetBytes(randomBytes);
				}
				int randomValue = BitConverter.ToInt32(randomBytes, 0) & Int32.MaxValue;

				//Create Key.
				//Year|Month|Day|Hour|Min|Sec|Millisecond|NumberLicenses|Random
				
				System.Threading.Thread.Sleep(121);

				strLicense = System.DateTime.Now.Year.ToString() +
							System.DateTime.Now.Month.ToString() +
							System.DateTime.Now.Day.ToString() +
							System.DateTime.Now.Hour.ToString() +
							System.DateTime.Now.Minute.ToString() +
							System.DateTime.Now.Second.ToString() + 
							System.DateTime.Now.Millisecond.ToString() +
							iNumberLicenses.ToString() +
							randomValue.ToString();

				strOut = strLicense + "~" +		//License
						 System.DateTime.Now.ToString() + "~" + //PurchaseDate
						 Encryption.Encrypt(iNumberLicenses.ToString()) + "~" + //NumberLicenses
						 Encryption.Encrypt(strLicense); //CheckKey
				
				return(strOut);
			}
			catch (Exception e) {throw new Exception("CreateLicense", e);}
		}

		public bool SaveKeyToFile(string strFileName, int iNumberLicenses)
		{
			try
			{
				StreamWriter objFile = new StreamWriter(strFileName);
				objFile.Write(CreateLicense(iNumberLicenses));
				objFile.Flush();
				objFile.Close();
				return(true);
			}
			catch (Exception e) {throw new Exception("SaveKeyToFile", e);}
		}

		public string RecreateLicense()
		{
			try
			{
				string strOut;

				strOut = strLicenseKey + "~" +		//License
						 strPurchaseDate + "~" + //PurchaseDate
						 Encryption.Encrypt(strNumberLicenses) + "~" +
						 Encryption.Encrypt(strLicenseKey); //CheckKey
				
				return(strOut);
			}
			catch (Exception e) {throw new Exception("RecreateLicense", e);}
		}

		public string RecreateLicense(string strKey, string strNumberOfLicenses, DateTime dtPurchaseTime)
		{
			try
			{
				string strOut;

				strOut = strKey + "~" +		//License
						 dtPurchaseTime.ToString() + "~" + //PurchaseDate
						 Encryption.Encrypt(strNumberOfLicenses) + "~" +
						 Encryption.Encrypt(strKey); //CheckKey
				
				return(strOut);
			}
			catch (Exception e) {throw new Exception("RecreateLicense", e);}
		}
	}
}
