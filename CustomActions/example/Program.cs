using System;
using System.Collections;
using System.Configuration.Install;
using System.Reflection;
using CustomActions;

namespace CustomActionsExample
{
	/// <summary>
	/// Does the installer host's part for CustomActions.Setup: hands it the key=value arguments
	/// as its Context and raises the after-install step, as Mono's installutil does.
	/// </summary>
	public class Program
	{
		public static int Main(string[] args)
		{
			Setup setup = new Setup();
			setup.Context = new InstallContext(null, args);
			try
			{
				typeof(Installer).GetMethod("OnAfterInstall", BindingFlags.Instance | BindingFlags.NonPublic)
					.Invoke(setup, new object[] {new Hashtable()});
			}
			catch (TargetInvocationException e)
			{
				Console.WriteLine("After-install step failed: " + e.InnerException.Message);
				return 1;
			}
			Console.WriteLine("After-install step succeeded.");
			return 0;
		}
	}
}
