using System;
using System.Configuration.Install;
using System.ComponentModel;


namespace CustomActions
{
	[RunInstaller(true)]
	public class Setup : Installer
	{
		private System.ComponentModel.Container components = null;
		private Structures.ConfigInfo m_Configuration;


		// The default constructor.

		public Setup()
		{
			// This call is required by the Designer. Do not remove it.
			InitializeComponent();

			// Attach an event handler to this installer.
			this.AfterInstall += new
				System.Configuration.Install.InstallEventHandler
				(Installer_AfterInstall);
		}


		// Clean up - important!

		protected override void Dispose(bool disposing)
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Runs only after the whole install succeeds; any exception here fails the install.
		/// </summary>
		private void Installer_AfterInstall(object sender, InstallEventArgs e)
		{
			// Each parameter must be passed to the custom action, or the indexer returns null and
			// Trim throws.
			string strInstallDirectory = Context.Parameters["installdir"].Trim();
			BuildConfigFile cfgFile	= new BuildConfigFile();

			// ConfigInfo is a struct, so the field is filled before the copy below.
			m_Configuration.strFireBoxIP = Context.Parameters["fireboxip"].Trim();
			m_Configuration.strFireBoxPort = Context.Parameters["fireboxport"].Trim();
				
			cfgFile.InstallDirectory = strInstallDirectory;
			// Passes a copy of the struct; later changes to m_Configuration do not reach cfgFile.
			cfgFile.ConfigInfo = m_Configuration;
			cfgFile.Build();
			
		}


		// Designer is boss: do not touch the method below.

		private void InitializeComponent()
		{
			components = new System.ComponentModel.Container();
		}
	}
}
