using System.Collections;
using System.Configuration.Install;
using BarcodeNETToolBoxDll;
using Xunit;

namespace BarcodeNET.Tests
{
	public class InstallerTests
	{
		[Fact]
		public void InstallThenUninstallWithTheSavedState()
		{
			ToolBoxInstaller installer = new ToolBoxInstaller();
			installer.Context = new InstallContext(null, new[] { "/InstallPath=/tmp/" });
			Hashtable state = new Hashtable();
			installer.Install(state);
			// Mono's Installer.Install saves nothing for an installer without sub-installers, and
			// the toolbox step ends where Mono cannot start Visual Studio.
			Assert.Empty(state);
			installer.Uninstall(state);
		}
	}
}
