/*
 * Handler type receiving one path marshaled as a BSTR; ComVisible(false) keeps it out of COM
 * exports.
 */
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  [ComVisible(false)]
  public delegate void IJamFileListXEvents_OnSearchProgressEventHandler([In, MarshalAs(UnmanagedType.BStr)] string Path);
}
