/*
 * Declares a dual COM interface exposing only font access through three accessors sharing DispId
 * -512 and an about box on the standard DispId -552.
 */
using System;
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  [ComImport, Guid("765448B0-FE0E-4D20-94DA-61A3DA18C3D1"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
  public interface IJamPathLabel
  {
    [DispId(-512)]
    [return: MarshalAs(UnmanagedType.Interface)]
    [return: ComAliasName("stdole.IFontDisp")]
    IFontDisp get_Font();

    [DispId(-512)]
    void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] IFontDisp Value);

    [DispId(-512)]
    void set_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] ref IFontDisp Value);

    /// <summary>
    /// Declared after the font accessors, so its vtable slot follows them; moving it breaks
    /// early-bound callers.
    /// </summary>
    [DispId(-552)]
    void AboutBox();
  }
}
