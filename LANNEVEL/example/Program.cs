using System;
using System.Windows.Forms;
using LANNEVEL;

namespace LANNEVELExample
{
	/// <summary>
	/// LANNEVELExample FILE [SEATS]: with SEATS, writes a new license file for that many seats;
	/// then loads FILE and prints it. An error is shown in frmError.
	/// </summary>
	public class Program
	{
		[STAThread]
		public static int Main(string[] args)
		{
			try
			{
				if (args.Length > 1)
					new License().SaveKeyToFile(args[0], Int32.Parse(args[1]));

				License license = new License(args[0]);
				Console.WriteLine("Key:           " + license.LicenseKey);
				Console.WriteLine("Purchase date: " + license.PurchaseDate);
				Console.WriteLine("Seats:         " + license.NumberLicenses);
				Console.WriteLine("Check key:     " + (license.CheckKey == license.LicenseKey ? "matches" : "does not match"));
				return 0;
			}
			catch (Exception e)
			{
				frmError error = new frmError();
				error.ErrorMessage = e.ToString();
				Application.Run(error);
				return 1;
			}
		}
	}
}
