/*
 * Design-time editor that looks up a license code and serial number, opens a web page with them
 * and a node identifier in the query string, and returns a fixed product label as the edited
 * value. It is modal only when a component instance is present.
 */
using System;
using System.Drawing.Design;
using System.ComponentModel;
using System.Diagnostics;
using Microsoft.Win32;

namespace nsoftware.core
{
  [System.Runtime.InteropServices.ComVisible(false)]
    public class AboutEditor : UITypeEditor
  {
    public object ShowAbout(int licenseIndex, ITypeDescriptorContext context, System.IServiceProvider provider, object value)
    {
      int codeIndex = 0;
      string serialNumber = null;
      
      try
      {
        // A failing check is ignored, and the URL is still built from whatever codeIndex and
        // serialNumber hold, which start at 0 and null.
        serialNumber = LicenseChecker.Check(licenseIndex, null, ref codeIndex, ref serialNumber, false);
      }
      catch (Exception)
      {
      }
      // Turns the index into a letter, so 0 gives 'A' and 2 gives 'C'.
      char code = (char)('A' + codeIndex);
      
      string url = "http://www.productvendor.example/about/?prod=IHN8A";
      url += "&code=" + code + "&bld=3477" + "&nodeid=" + NodeIdentity.GetNodeId() + "&sno=" + serialNumber;
      Process.Start(url);

      return "IP*Works! SSH V8 [Build 3477]";
    }

    public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
    {
      if (!(context == null || context.Instance == null))
      {
        return UITypeEditorEditStyle.Modal;
      }
      return base.GetEditStyle(context);
    }
  }
}
