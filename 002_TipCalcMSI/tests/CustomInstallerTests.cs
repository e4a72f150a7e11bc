/*
 * Exercises CustomInstaller's install and uninstall phases against a temporary ActiveSync setup.
 * The constructor records the prior registry state and staging folder, stages both .ini files,
 * copies CEAPPMGR into a random temp folder and points both registry entries at it, and Dispose
 * puts back what was recorded. Tests call the phases through Raise in installutil's order and then
 * inspect files, the app manager's log and the staging folder.
 */
using System;
using System.Collections;
using System.Configuration.Install;
using System.IO;
using System.Linq;
using System.Reflection;
using Microsoft.Win32;
using TipCalcMSI;
using Xunit;

// Runs under MONO_IOMAP=all, as the installer's backslash paths need.
public class CustomInstallerTests : IDisposable
{
	private const string ACTIVESYNC_KEY = @"SOFTWARE\Microsoft\Windows CE Services";
	private const string CEAPPMGR_KEY   = @"SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\CEAPPMGR.EXE";

	private static readonly string Here = Path.GetDirectoryName(typeof(CustomInstallerTests).Assembly.Location);
	/// <summary>
	/// The staging folder is shared by all tests, so hadStaging decides whether Dispose may delete
	/// it.
	/// </summary>
	private readonly string stagingPath  = Environment.SystemDirectory + @"\TEMP\ObbeVik";
	/// <summary>
	/// A random name gives every test instance its own folder, so runs never see each other's files
	/// or logs.
	/// </summary>
	private readonly string installedDir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
	private readonly bool hadStaging, hadActiveSync, hadAppManager;
	private readonly object oldInstalledDir, oldAppManager;

	// Stages the two .ini files as the setup does, and registers the ActiveSync stand-in in a folder
	// of the test's own, keeping what the registry held before.
	public CustomInstallerTests()
	{
		// These are read before any write below; otherwise Dispose would restore the test's own
		// values.
		hadStaging      = Directory.Exists(stagingPath);
		hadActiveSync   = Registry.LocalMachine.OpenSubKey(ACTIVESYNC_KEY) != null;
		hadAppManager   = Registry.LocalMachine.OpenSubKey(CEAPPMGR_KEY) != null;
		oldInstalledDir = Registry.GetValue(@"HKEY_LOCAL_MACHINE\" + ACTIVESYNC_KEY, "InstalledDir", null);
		oldAppManager   = Registry.GetValue(@"HKEY_LOCAL_MACHINE\" + CEAPPMGR_KEY, "", null);

		Directory.CreateDirectory(stagingPath);
		foreach (string ini in new[] { "NETCFXv2.ini", "TipCalc.ini" })
			File.Copy(Path.Combine(Here, ini), Path.Combine(stagingPath, ini), true);
		Directory.CreateDirectory(installedDir);
		File.Copy(Path.Combine(Here, "CEAPPMGR"), Path.Combine(installedDir, "CEAPPMGR"));
		Registry.SetValue(@"HKEY_LOCAL_MACHINE\" + ACTIVESYNC_KEY, "InstalledDir", installedDir);
		Registry.SetValue(@"HKEY_LOCAL_MACHINE\" + CEAPPMGR_KEY, "", Path.Combine(installedDir, "CEAPPMGR"));
	}

	public void Dispose()
	{
		Restore(ACTIVESYNC_KEY, hadActiveSync, "InstalledDir", oldInstalledDir);
		Restore(CEAPPMGR_KEY, hadAppManager, "", oldAppManager);
		Directory.Delete(installedDir, true);
		if (!hadStaging)
			Directory.Delete(stagingPath, true);
	}

	/// <summary>
	/// A key that did not exist is removed whole, tolerating its absence; an old value is written
	/// back; otherwise only the value this test added is dropped.
	/// </summary>
	private static void Restore(string keyPath, bool hadKey, string name, object oldValue)
	{
		if (!hadKey)
			Registry.LocalMachine.DeleteSubKeyTree(keyPath, false);
		else if (oldValue != null)
			Registry.SetValue(@"HKEY_LOCAL_MACHINE\" + keyPath, name, oldValue);
		else
			Registry.LocalMachine.OpenSubKey(keyPath, true).DeleteValue(name, false);
	}

	// Raises a phase the way Mono's installutil does: the Installer's protected handler, by reflection.
	private static void Raise(Installer installer, string phase)
	{
		try
		{
			// Invoke wraps anything the handler throws in TargetInvocationException.
			typeof(Installer).GetMethod(phase, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(installer, new object[] { new Hashtable() });
		}
		catch (TargetInvocationException e)
		{
			// Unwrapping lets tests assert on the installer's own exception type and message.
			throw e.InnerException;
		}
	}

	[Fact]
	public void InstallHandsBothIniFilesToTheAppManagerInTurnAndUninstallRemovesTheFolder()
	{
		CustomInstaller installer = new CustomInstaller();
		string appInstallDir = Path.Combine(installedDir, "TIPCALC");

		Raise(installer, "OnBeforeInstall");
		Raise(installer, "OnAfterInstall");

		// GetFiles gives no order, so names are sorted ordinally, putting "NETCFXv2.ini" before
		// "TipCalc.ini".
		Assert.Equal(new[] { "NETCFXv2.ini", "TipCalc.ini" }, Directory.GetFiles(appInstallDir).Select(Path.GetFileName).OrderBy(n => n, StringComparer.Ordinal));
		string[] log = File.ReadAllLines(Path.Combine(installedDir, "ceappmgr.log"));
		// One log line per .ini, in staging order: the runtime component first, then the
		// application.
		Assert.Equal(2, log.Length);
		Assert.EndsWith("NETCFXv2.ini Component=NETCFv2", log[0]);
		Assert.EndsWith("TipCalc.ini Component=TipCalc", log[1]);
		// An empty staging folder shows the installer moved the files rather than copied them.
		Assert.Empty(Directory.GetFiles(stagingPath));

		Raise(installer, "OnBeforeUninstall");

		Assert.False(Directory.Exists(appInstallDir));
	}

	[Fact]
	public void InstallStopsWhenActiveSyncIsNotInstalled()
	{
		Registry.LocalMachine.DeleteSubKeyTree(ACTIVESYNC_KEY);

		Exception e = Assert.Throws<Exception>(() => Raise(new CustomInstaller(), "OnBeforeInstall"));

		Assert.Equal("ActiveSync is not installed.", e.Message);
		Assert.False(Directory.Exists(Path.Combine(installedDir, "TIPCALC")));
		// Both staged files remain, so nothing was moved before the check failed.
		Assert.Equal(2, Directory.GetFiles(stagingPath).Length);
	}
}
