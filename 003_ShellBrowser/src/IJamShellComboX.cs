/*
 * Declares the dual COM interface of a shell combo box. Methods add folders with an indent and a
 * persistence flag, edit the selection and refresh the list, while many properties control what is
 * shown (files, hidden items, network, recycle bin) and how it looks. Standard members reuse
 * reserved OLE DispIds, and the hidden GetDelphiControl hands back a raw IUnknown. As a dual
 * interface, its declaration order fixes the vtable layout.
 */
using System;
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  /// <summary>
  /// Without an InterfaceType attribute this is dual, so member order must match the COM vtable
  /// exactly; DispIds alone do not protect early-bound calls.
  /// </summary>
  [ComImport, Guid("D0C573C9-1E6C-48F6-85D0-4B1EF264CC68"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
  public interface IJamShellComboX
  {
    /// <summary>
    /// Path crosses as a BSTR; Indent and Persistent are passed by value.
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

    /// <summary>
    /// DispId -552 is the standard OLE AboutBox identifier.
    /// </summary>
    [DispId(-552)]
    void AboutBox();

    /// <summary>
    /// Hidden from browsers; the result is marshaled as a bare IUnknown and surfaces as object, so
    /// callers must cast it themselves.
    /// </summary>
    [DispId(245)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    [return: MarshalAs(UnmanagedType.IUnknown)]
    object GetDelphiControl();

    [DispId(206)]
    void FullRefresh();

    /// <summary>
    /// Shares DispId -512 with the Font property, so late-bound callers reach the same font through
    /// either route.
    /// </summary>
    [DispId(-512)]
    void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] IFontDisp Value);

    [DispId(-517)]
    string Text { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

    [DispId(-514)]
    bool Enabled { get; [param: In] set; }

    /// <summary>
    /// Font getter and put-by-value setter on the standard Font DispId, exchanged as an IFontDisp
    /// interface pointer.
    /// </summary>
    [DispId(-512)]
    stdole.IFontDisp Font { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

    /// <summary>
    /// DispId -501 is the standard OLE BackColor identifier; the colour is an unsigned 32-bit
    /// value.
    /// </summary>
    [DispId(-501)]
    uint Color { get; [param: In] set; }

    [DispId(202)]
    string SelectedFolder { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

    [DispId(203)]
    int ItemIndex { get; [param: In] set; }

    [DispId(204)]
    bool FileSystemOnly { get; [param: In] set; }

    [DispId(205)]
    bool ShowContextMenu { get; [param: In] set; }

    [DispId(207)]
    bool ShowFiles { get; [param: In] set; }

    /// <summary>
    /// Read-only count; it has no setter through COM.
    /// </summary>
    [DispId(208)]
    int ItemsCount { get; }

    [DispId(209)]
    short DragCursor { get; [param: In] set; }

    [DispId(210)]
    int DropDownCount { get; [param: In] set; }

    [DispId(211)]
    bool UseSystemFont { get; [param: In] set; }

    [DispId(213)]
    int ItemHeight { get; [param: In] set; }

    [DispId(214)]
    int MaxLength { get; [param: In] set; }

    [DispId(217)]
    bool Visible { get; [param: In] set; }

    [DispId(218)]
    bool Editable { get; [param: In] set; }

    [DispId(219)]
    bool ShowFullPath { get; [param: In] set; }

    [DispId(220)]
    TBevelCut BevelInner { get; [param: In] set; }

    [DispId(221)]
    TBevelKind BevelKind { get; [param: In] set; }

    [DispId(222)]
    TBevelCut BevelOuter { get; [param: In] set; }

    [DispId(223)]
    bool AutoComplete { get; [param: In] set; }

    [DispId(224)]
    bool AutoCloseUp { get; [param: In] set; }

    [DispId(225)]
    bool AutoDropDown { get; [param: In] set; }

    [DispId(226)]
    TEditCharCase CharCase { get; [param: In] set; }

    [DispId(227)]
    string SelText { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

    [DispId(232)]
    bool DroppedDown { get; [param: In] set; }

    /// <summary>
    /// Items is exchanged as a StdVCL IStrings interface pointer.
    /// </summary>
    [DispId(233)]
    StdVCL.IStrings Items { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

    [DispId(234)]
    int SelLength { get; [param: In] set; }

    [DispId(235)]
    int SelStart { get; [param: In] set; }

    [DispId(236)]
    bool DoubleBuffered { get; [param: In] set; }

    /// <summary>
    /// Write-only: only a setter is declared, so the current link cannot be read back through this
    /// interface.
    /// </summary>
    [DispId(246)]
    JamShellLink ShellLink { [param: In, MarshalAs(UnmanagedType.Interface)] set; }

    [DispId(247)]
    bool ShowNetHood { get; [param: In] set; }

    [DispId(248)]
    bool ShowRecycleBin { get; [param: In] set; }

    [DispId(249)]
    bool ShowErrorMessages { get; [param: In] set; }

    [DispId(250)]
    bool ShowHidden { get; [param: In] set; }

    [DispId(252)]
    bool ShowContextMenuOnTop { get; [param: In] set; }

    [DispId(253)]
    bool ColorCompressed { get; [param: In] set; }

    [DispId(254)]
    bool ColorEncrypted { get; [param: In] set; }

    [DispId(255)]
    bool NoFillOnStartup { get; [param: In] set; }
  }
}
