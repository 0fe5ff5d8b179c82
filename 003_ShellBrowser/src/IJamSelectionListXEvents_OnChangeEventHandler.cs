/*
 * Parameterless handler type for the selection list's OnChange event; kept out of COM exports.
 */
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  [ComVisible(false)]
  public delegate void IJamSelectionListXEvents_OnChangeEventHandler();
}
