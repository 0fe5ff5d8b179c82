/*
 * Parameterless handler type for the file list's OnDblClick event; ComVisible(false) keeps it out
 * of COM exports.
 */
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  [ComVisible(false)]
  public delegate void IJamFileListXEvents_OnDblClickEventHandler();
}
