/*
 * Declares the pure dispatch event interface the folder combo raises. A sink is invoked only
 * through IDispatch::Invoke, so each method is matched by DispId, not position; OnKeyPress passes
 * Key by reference so a sink can alter it.
 */
using System;
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("711FFE29-6E25-4D29-AFED-6869B3E22F2A"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface IJamFolderComboXEvents
  {
    [PreserveSig]
    [DispId(201)]
    void OnChange();

    [PreserveSig]
    [DispId(205)]
    void OnKeyPress([In, Out] ref short Key);

    [PreserveSig]
    [DispId(204)]
    void OnDropDown();

    [PreserveSig]
    [DispId(203)]
    void OnDblClick();

    [PreserveSig]
    [DispId(206)]
    void OnCloseUp();

    [PreserveSig]
    [DispId(202)]
    void OnClick();
  }
}
