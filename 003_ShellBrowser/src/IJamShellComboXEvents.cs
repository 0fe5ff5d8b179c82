/*
 * Dispatch event interface of the shell combo with five parameterless notifications, each matched
 * by DispId from 201 to 205, not by position.
 */
using System;
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  [ComImport, Guid("1D480EA9-081E-4C30-B87E-1549793F20AE"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
  public interface IJamShellComboXEvents
  {
    [PreserveSig]
    [DispId(201)]
    void OnChange();

    [PreserveSig]
    [DispId(202)]
    void OnClick();

    [PreserveSig]
    [DispId(204)]
    void OnDropDown();

    [PreserveSig]
    [DispId(205)]
    void OnCloseUp();

    /// <summary>
    /// Declared last with DispId 203; dispatch sinks match by DispId, so its position here does not
    /// matter.
    /// </summary>
    [PreserveSig]
    [DispId(203)]
    void OnDblClick();
  }
}
