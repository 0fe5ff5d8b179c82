/*
 * Dispatch event interface raising OnChange and OnCompletedCalculateFiles, matched by DispIds 201
 * and 202 rather than by declaration order.
 */
using System;
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  [ComImport, Guid("B12654AF-47F3-4CF4-81D5-4D334F76A7E2"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
  public interface IJamSelectionListXEvents
  {
    [DispId(202)]
    void OnCompletedCalculateFiles();

    [PreserveSig]
    [DispId(201)]
    void OnChange();
  }
}
