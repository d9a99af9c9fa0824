using System;
using System.IO;
using System.Windows.Forms;
using System.Configuration.Install;
using System.ComponentModel;

namespace BarcodeNETToolBoxDll
{
  // installation and uninstallation assembly

	[RunInstaller(true), ToolboxItem(false), DesignTimeVisible(false)]
  public class ToolBoxInstaller : Installer
  {
    /// <summary>
    /// Install and Uninstall must use the same name, or Uninstall will not find the tab.
    /// </summary>
    string TabName;

    public ToolBoxInstaller()
    {
      TabName = "BarcodeNET";
    }

    public override void Install(System.Collections.IDictionary stateSaver)
    {
      // This runs outside the try, so base install failures still abort setup; only the toolbox
      // step is silenced.
      base.Install(stateSaver);

      try
      {
        string ToolBoxDllPath = @"Barcodenet software\dll";
        // InstallPath is joined by plain concatenation, so it must end with a separator: "C:\App\"
        // gives "C:\App\Barcodenet software\dll".
        ToolBoxDllPath = base.Context.Parameters["InstallPath"] + ToolBoxDllPath;

        // create a new instance of DTE (Development Tools Extensibility)
        object objDTE = CreateRutimeObjects();
        if (objDTE == null)
          return;

        EnvDTE.DTE dte = (EnvDTE.DTE)objDTE;

        // force the toolbox to load to avoid it being null later on
        dte.ExecuteCommand("View.PropertiesWindow", string.Empty);

        // get toolbox window
        EnvDTE.Window toolboxWin = dte.Windows.Item(
          EnvDTE.Constants.vsWindowKindToolbox);
        EnvDTE.ToolBox toolbox =
          (EnvDTE.ToolBox)toolboxWin.Object;

        // add the tab and activate it
        EnvDTE.ToolBoxTabs toolboxTabs = toolbox.ToolBoxTabs;

        // Removing any tab already named TabName first lets a repeat install end with exactly one
        // tab instead of duplicates.
        foreach (EnvDTE.ToolBoxTab x in toolboxTabs)
          if (x.Name == TabName)
            x.Delete();

        EnvDTE.ToolBoxTab toolboxTab = toolboxTabs.Add(TabName);
        toolboxTab.Activate();

        string FullPath = Path.Combine(ToolBoxDllPath, "BarcodenetWindows.dll");
        toolboxTab.ToolBoxItems.Add("BarcodeNETWindows", FullPath, EnvDTE.vsToolBoxItemFormat.vsToolBoxItemFormatDotNETComponent);

        FullPath = Path.Combine(ToolBoxDllPath, "BarcodenetHTML.dll");
        toolboxTab.ToolBoxItems.Add("BarcodeNETHTML", FullPath, EnvDTE.vsToolBoxItemFormat.vsToolBoxItemFormatDotNETComponent);

        FullPath = Path.Combine(ToolBoxDllPath, "BarcodenetImage.dll");
        toolboxTab.ToolBoxItems.Add("BarcodeNETImage", FullPath, EnvDTE.vsToolBoxItemFormat.vsToolBoxItemFormatDotNETComponent);

        FullPath = Path.Combine(ToolBoxDllPath, "BarcodenetWeb.dll");
        toolboxTab.ToolBoxItems.Add("BarcodeNETWeb", FullPath, EnvDTE.vsToolBoxItemFormat.vsToolBoxItemFormatDotNETComponent);

        //close the main DTE and release memory
        dte.Quit();
        dte = null;
      }
      catch {}
    }

    public override void Uninstall(System.Collections.IDictionary savedState)
    {
      // A null state means nothing was saved, so neither the base uninstall nor tab removal runs.
      if (savedState == null)
        return;

      base.Uninstall(savedState);

      try
      {
        // create a new instance of DTE (Development Tools Extensibility)
        object objDTE = CreateRutimeObjects();

        EnvDTE.DTE dte;
        if (objDTE != null)
          dte = (EnvDTE.DTE )objDTE;
        else
          return;
        
        // get toolbox window
        EnvDTE.Window toolboxWin = dte.Windows.Item(
          EnvDTE.Constants.vsWindowKindToolbox);
        EnvDTE.ToolBox	toolbox = 
          (EnvDTE.ToolBox) toolboxWin.Object;

        //get the tooltab
        EnvDTE.ToolBoxTabs toolboxTabs = toolbox.ToolBoxTabs;

        //remove the new tab from the toolbox
        foreach (EnvDTE.ToolBoxTab x in toolboxTabs)
          if (x.Name == TabName)
            x.Delete();

        //close the main DTE and release memory
        dte.Quit();
        dte = null;
      }
      catch {}
    }

    protected object CreateRutimeObjects()
    {
      // the toolbox can only be accessed from the DTE runtime object
      // hence, we need to create a DTE
      try
      {
        Type VSType = Type.GetTypeFromProgID("VisualStudio.DTE");
        // A null type means no development environment is registered; callers then skip the
        // toolbox step.
        if (VSType == null)
          return null;
        
        return Activator.CreateInstance(VSType, true);
      }
      catch
      {
        return null;
      }
    }
  }
}
