/*
 * Runs the after-install step through the example's Main against a throwaway copy of the shipped
 * config, then reads appSettings values back to see what changed. A full set of arguments should
 * write the trimmed address and the port and leave the other keys alone. A missing port should
 * make Main return 1 and leave the file byte-for-byte unchanged.
 */
using System;
using System.IO;
using System.Xml;
using CustomActionsExample;
using Xunit;

namespace CustomActions.Tests
{
	/// <summary>
	/// Drives Setup through the example, which does the installer host's part.
	/// </summary>
	public class SetupTests
	{
		// A fresh install folder holding a copy of the IA4WG.exe.config that WG_Auth ships.
		private static string InstallFolder()
		{
			// A new GUID-named folder on each call keeps the tests from seeing each other's edits.
			// The config has to sit in the test's base directory to be copied.
			string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
			Directory.CreateDirectory(dir);
			File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IA4WG.exe.config"), Path.Combine(dir, "IA4WG.exe.config"));
			return dir;
		}

		private static string Setting(string dir, string key)
		{
			XmlDocument doc = new XmlDocument();
			doc.Load(Path.Combine(dir, "IA4WG.exe.config"));
			// A key that is absent makes SelectSingleNode return null, so reading Value throws
			// instead of returning an empty string.
			return doc.SelectSingleNode("/configuration/appSettings/add[@key='" + key + "']/@value").Value;
		}

		[Fact]
		public void AfterInstallWritesTheFireboxAddressAndKeepsTheOtherKeys()
		{
			string dir = InstallFolder();
			string formText = Setting(dir, "Form_Text");
			string notFound = Setting(dir, "FBNotFoundPath");

			Assert.Equal(0, Program.Main(new string[] {"installdir=" + dir, "fireboxip= 127.0.0.1 ", "fireboxport=4321"}));

			Assert.Equal("127.0.0.1", Setting(dir, "Firebox_IP"));
			Assert.Equal("4321", Setting(dir, "Firebox_Port"));
			Assert.Equal(formText, Setting(dir, "Form_Text"));
			Assert.Equal(notFound, Setting(dir, "FBNotFoundPath"));
		}

		[Fact]
		public void AMissingParameterFailsTheStepAndLeavesTheFileUnchanged()
		{
			string dir = InstallFolder();
			string before = File.ReadAllText(Path.Combine(dir, "IA4WG.exe.config"));

			Assert.Equal(1, Program.Main(new string[] {"installdir=" + dir, "fireboxip=127.0.0.1"}));

			Assert.Equal(before, File.ReadAllText(Path.Combine(dir, "IA4WG.exe.config")));
		}
	}
}
