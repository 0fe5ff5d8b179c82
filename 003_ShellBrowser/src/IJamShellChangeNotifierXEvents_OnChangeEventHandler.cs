/*
 * Handler type mirroring OnChange: the notification event plus two BSTR paths, excluded from COM
 * exports.
 */
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  [ComVisible(false)]
  public delegate void IJamShellChangeNotifierXEvents_OnChangeEventHandler([In] TNotificationEvent Event, [In, MarshalAs(UnmanagedType.BStr)] string path1, [In, MarshalAs(UnmanagedType.BStr)] string path2);
}
