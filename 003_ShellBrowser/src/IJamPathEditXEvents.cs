/*
 * Dispatch event interface with a single OnChange notification, matched by DispId 201.
 */
using System;
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("048284DF-EDDE-4F30-A440-4BDD9CC2418F"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface IJamPathEditXEvents
  {
    [PreserveSig]
    [DispId(201)]
    void OnChange();
  }
}
