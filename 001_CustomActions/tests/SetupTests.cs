using System;
using System.Collections;
using System.Configuration.Install;
using System.IO;
using System.Reflection;
using System.Xml;
using CustomActions;
using Xunit;

namespace CustomActions.Tests
{
	public class SetupTests
	{
		// A fresh install folder holding a copy of the IA4WG.exe.config that 002_WGAuth ships.
		private static string InstallFolder()
		{
			string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
			Directory.CreateDirectory(dir);
			File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IA4WG.exe.config"), Path.Combine(dir, "IA4WG.exe.config"));
			return dir;
		}

		// Does what the installer host does: sets the Context and raises the after-install step.
		private static void AfterInstall(params string[] parameters)
		{
			Setup setup = new Setup();
			setup.Context = new InstallContext(null, parameters);
			try
			{
				typeof(Installer).GetMethod("OnAfterInstall", BindingFlags.Instance | BindingFlags.NonPublic)
					.Invoke(setup, new object[] {new Hashtable()});
			}
			catch (TargetInvocationException e)
			{
				throw e.InnerException;
			}
		}

		private static string Setting(string dir, string key)
		{
			XmlDocument doc = new XmlDocument();
			doc.Load(Path.Combine(dir, "IA4WG.exe.config"));
			return doc.SelectSingleNode("/configuration/appSettings/add[@key='" + key + "']/@value").Value;
		}

		[Fact]
		public void AfterInstallWritesTheFireboxAddressAndKeepsTheOtherKeys()
		{
			string dir = InstallFolder();
			string formText = Setting(dir, "Form_Text");
			string notFound = Setting(dir, "FBNotFoundPath");

			AfterInstall("installdir=" + dir, "fireboxip= 127.0.0.1 ", "fireboxport=4321");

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

			Assert.Throws<NullReferenceException>(() => AfterInstall("installdir=" + dir, "fireboxip=127.0.0.1"));

			Assert.Equal(before, File.ReadAllText(Path.Combine(dir, "IA4WG.exe.config")));
		}
	}
}
