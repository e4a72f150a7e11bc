/*
 * Installs a TipCalc package through ActiveSync by hooking three installer events. Before install,
 * it copies the files staged in a TEMP folder under the system directory into a TIPCALC folder
 * beneath the ActiveSync install directory. It then runs CEAPPMGR on the NETCFXv2 ini and then on
 * the TipCalc ini, waiting for each run to finish. After install, it empties the staging folder;
 * before uninstall, it removes the TIPCALC folder. GetAppInstallDirectory reads the registry to
 * give both paths the same folder.
 */
using System;
using System.ComponentModel;
using System.Configuration.Install;
using System.IO;
using System.Diagnostics;

using Microsoft.Win32;

namespace TipCalcMSI
{
	/// <summary>
	/// RunInstaller(true) lets installer tools and MSI custom actions find and run this class.
	/// </summary>
	[RunInstaller(true)]    
	public class CustomInstaller : System.Configuration.Install.Installer
	{
		private const string CEAPPMGR_PATH                  = @"SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\CEAPPMGR.EXE";
		private const string ACTIVESYNC_INSTALL_PATH        = @"SOFTWARE\Microsoft\Windows CE Services";
		private const string INSTALLED_DIR                  = @"InstalledDir";

		private const string CEAPPMGR_EXE_FILE              = @"CEAPPMGR.EXE";
		private const string CEAPPMGR_NETCFXv2_INI_FILE     = @"NETCFXv2.ini";
		private const string CEAPPMGR_INI_FILE              = @"TipCalc.ini";

		private const string APP_SUBDIR						= @"\TIPCALC";

		private System.ComponentModel.IContainer components = null;

		// Maintain the MSI directory
		private string TEMP_PATH                   = System.Environment.SystemDirectory + @"\TEMP\ObbeVik";					

		public CustomInstaller()
		{
			// This call is required by the Designer.
			InitializeComponent();
			
			this.BeforeInstall	 += new InstallEventHandler(this.CustomInstaller_BeforeInstall);
			this.AfterInstall	 += new InstallEventHandler(this.CustomInstaller_AfterInstall);
			this.BeforeUninstall += new InstallEventHandler(this.CustomInstaller_BeforeUninstall);
		}	

		/// <summary>
		/// Appends \TIPCALC to the InstalledDir value, so a value of C:\AS gives C:\AS\TIPCALC. A
		/// missing value leaves just \TIPCALC, because adding a null string contributes nothing.
		/// </summary>
		private string GetAppInstallDirectory()
		{
			RegistryKey key = Registry.LocalMachine.OpenSubKey(ACTIVESYNC_INSTALL_PATH);
			if(key == null)
			{                
				// Throwing here stops whichever install or uninstall step called this method.
				throw new Exception("ActiveSync is not installed.");
			}

			string activeSyncRoot = (string) key.GetValue(INSTALLED_DIR);
			string appInstallDir = activeSyncRoot + APP_SUBDIR;

			key.Close();

			return appInstallDir;
		}

		private void CustomInstaller_BeforeInstall(object sender, InstallEventArgs e)
		{
			//Copy the install files to the device
			string appInstallDir = GetAppInstallDirectory();

			// CreateDirectory does nothing when the folder already exists, and the copy
			// overwrites, so a reinstall replaces older files.
			Directory.CreateDirectory(appInstallDir);
			               
			foreach (string fileName in Directory.GetFiles(TEMP_PATH)) 
			{
				File.Copy(fileName, Path.Combine(appInstallDir, Path.GetFileName(fileName)), true);
			}

			// Install the files using the Microsoft CAB installer
			RegistryKey key = Registry.LocalMachine.OpenSubKey(CEAPPMGR_PATH);         
			{ 
				// GetValue(null) reads the key's default value, the full path of CEAPPMGR.EXE.
				string ceAppManagerPath = (String) key.GetValue(null);
				key.Close();

				// Quotes keep an ini path containing spaces as one argument; the runtime ini runs
				// before the application ini.
				System.Diagnostics.ProcessStartInfo psi = new System.Diagnostics.ProcessStartInfo(ceAppManagerPath, @"""" + Path.Combine(appInstallDir, CEAPPMGR_NETCFXv2_INI_FILE) + @"""");
                System.Diagnostics.Process p = System.Diagnostics.Process.Start(psi);
                // Waiting keeps the two runs in order and keeps the staged files in place until
                // AfterInstall deletes them.
                p.WaitForExit();
                p.Close();

                psi = new System.Diagnostics.ProcessStartInfo(ceAppManagerPath, @"""" + Path.Combine(appInstallDir, CEAPPMGR_INI_FILE) + @"""");
                p = System.Diagnostics.Process.Start(psi);
                p.WaitForExit();
                p.Close();
			}
		}

		private void CustomInstaller_AfterInstall(object sender, InstallEventArgs e)
		{
			//Remove the files from the local directory
			foreach (string fileName in Directory.GetFiles(TEMP_PATH)) 
			{
				File.Delete(fileName);
			}
		}

		private void CustomInstaller_BeforeUninstall(object sender, InstallEventArgs e)
		{
			// Remove the files from the device
			string appInstallDir = GetAppInstallDirectory();

			foreach (string fileName in Directory.GetFiles(appInstallDir)) 
			{
				File.Delete(fileName);
			}

			// A non-recursive Delete needs an empty folder, which is why the files are removed
			// first.
			Directory.Delete(appInstallDir);
		}

		#region Standard Visual Studio Code
		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Component Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			components = new System.ComponentModel.Container();
		}
		#endregion
		#endregion
	}
}
