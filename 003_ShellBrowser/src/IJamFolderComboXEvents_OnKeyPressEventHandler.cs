using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  /// <summary>
  /// Key is in/out; the change a handler makes is returned to the control.
  /// </summary>
  [ComVisible(false)]
  public delegate void IJamFolderComboXEvents_OnKeyPressEventHandler([In, Out] ref short Key);
}
