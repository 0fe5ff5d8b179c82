using System;
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  [ComImport, Guid("D0C573C9-1E6C-48F6-85D0-4B1EF264CC68"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
  public interface IJamShellComboX
  {
    /// <summary>
    /// Persistent is passed through to the control alongside Path and Indent.
    /// </summary>
    [DispId(201)]
    void AddFolder([In, MarshalAs(UnmanagedType.BStr)] string Path, [In] int Indent, [In] bool Persistent);

    [DispId(228)]
    void Clear();

    [DispId(229)]
    void ClearSelection();

    [DispId(230)]
    void DeleteSelected();

    [DispId(231)]
    void SelectAll();

    [DispId(-552)]
    void AboutBox();

    /// <summary>
    /// Hidden; returns the raw IUnknown of the underlying control, with no typed wrapper.
    /// </summary>
    [DispId(245)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    [return: MarshalAs(UnmanagedType.IUnknown)]
    object GetDelphiControl();

    [DispId(206)]
    void FullRefresh();

    /// <summary>
    /// Only the let form of the font property is declared, so the font cannot be read through this
    /// interface.
    /// </summary>
    [DispId(-512)]
    void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] IFontDisp Value);
  }
}
