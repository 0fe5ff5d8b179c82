/*
 * Handler type receiving a TJamShellOperation, the affected files as a StdVCL IStrings interface
 * pointer and a BSTR destination; hidden from COM.
 */
using System.Runtime.InteropServices;
using StdVCL;
using stdole;

namespace ShellBrowser
{
  [ComVisible(false)]
  public delegate void IJamFileListXEvents_OnOperationEventHandler([In] TJamShellOperation Operation, [In, MarshalAs(UnmanagedType.Interface)] IStrings Files, [In, MarshalAs(UnmanagedType.BStr)] string Destination);
}
