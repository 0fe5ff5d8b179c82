/*
 * Dispatch event interface whose single OnChange carries a TNotificationEvent and two BSTR paths,
 * matched by DispId 201.
 */
using System;
using System.Runtime.InteropServices;
using StdVCL;
using stdole;

namespace ShellBrowser
{
  [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("151ECB01-854F-40C6-AC5F-574E721F6DF4"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface IJamShellChangeNotifierXEvents
  {
    [PreserveSig]
    [DispId(201)]
    void OnChange([In] TNotificationEvent Event, [In, MarshalAs(UnmanagedType.BStr)] string path1, [In, MarshalAs(UnmanagedType.BStr)] string path2);
  }
}
