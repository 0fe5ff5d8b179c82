using System;
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  /// <summary>
  /// Dual interface; the member order sets the vtable layout and must not be rearranged.
  /// </summary>
  [ComImport, Guid("0ECFE691-0D21-41DC-A3BB-111965B3C123"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
  public interface IJamFolderComboX
  {
    [DispId(203)]
    int AddFolder([In, MarshalAs(UnmanagedType.BStr)] string Path, [In] int Indent);

    [DispId(204)]
    bool SelectFolder([In, MarshalAs(UnmanagedType.BStr)] string aFolder);

    /// <summary>
    /// DispId -512 is the standard font property, so get, let and set share one dispatch id and
    /// differ only in invoke kind.
    /// </summary>
    [DispId(-512)]
    [return: MarshalAs(UnmanagedType.Interface)]
    [return: ComAliasName("stdole.IFontDisp")]
    IFontDisp get_Font();

    [DispId(-512)]
    void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] IFontDisp Value);

    /// <summary>
    /// Property-putref form: the font is passed by reference rather than copied into the control.
    /// </summary>
    [DispId(-512)]
    void set_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] ref IFontDisp Value);

    [DispId(226)]
    void Clear();

    [DispId(227)]
    void ClearSelection();

    [DispId(228)]
    void DeleteSelected();

    [DispId(229)]
    void SelectAll();
  }
}
