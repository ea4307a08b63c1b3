/*
 * Checks License and Encryption against temp files. It covers an encrypt/decrypt round trip and a
 * saved license that loads back with its seat count and a matching check key. It also checks that
 * a line rebuilt from the properties equals the overload's output and reloads to the same values,
 * and that a malformed file fails on load.
 */
using System;
using System.IO;
using LANNEVEL;
using Xunit;

namespace LANNEVEL.Tests
{
	public class LicenseTests
	{
		private static string TempFile()
		{
			return Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".lic");
		}

		[Fact]
		public void DecryptGivesBackWhatEncryptWasGiven()
		{
			string text = "ABCEIOSTU 0123456789 license";
			Assert.Equal(text, Encryption.Decrypt(Encryption.Encrypt(text)));
		}

		[Fact]
		public void ASavedLicenseReadsBackWithItsSeatsAndCheckKey()
		{
			string file = TempFile();
			Assert.True(new License().SaveKeyToFile(file, 25));

			License license = new License(file);

			Assert.Equal(license.LicenseKey, license.CheckKey);
			Assert.Equal(25, license.NumberLicenses);
		}

		[Fact]
		public void RecreateLicenseFromThePropertiesGivesTheSameLineThatLoadsBack()
		{
			DateTime purchased = new DateTime(2026, 3, 4, 5, 6, 7);
			License license = new License();
			license.LicenseKey = "20263456712345";
			license.PurchaseDate = purchased;
			license.NumberLicenses = 12;

			string line = license.RecreateLicense();

			// The parameterless overload should build its line from LicenseKey, NumberLicenses and
			// PurchaseDate exactly as the explicit overload does from the same values.
			Assert.Equal(license.RecreateLicense("20263456712345", "12", purchased), line);
			string file = TempFile();
			File.WriteAllText(file, line);
			License loaded = new License();
			// Only the LicenseFile property is set here, so the assertions below expect that
			// assignment alone to read and parse the file.
			loaded.LicenseFile = file;
			Assert.Equal("20263456712345", loaded.CheckKey);
			Assert.Equal(12, loaded.NumberLicenses);
			Assert.Equal(purchased, loaded.PurchaseDate);
		}

		[Fact]
		public void ALicenseFileWithoutSeparatorsThrowsWhenLoaded()
		{
			string file = TempFile();
			File.WriteAllText(file, "no separators here");

			// The load failure surfaces as a plain Exception wrapping an inner one whose message
			// is "LoadFile".
			Exception e = Assert.Throws<Exception>(() => new License(file));
			Assert.Equal("LoadFile", e.InnerException.Message);
		}
	}
}
