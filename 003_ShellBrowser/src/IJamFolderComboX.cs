/*
 * Declares the dual COM interface of a folder combo box: methods add and select folders by BSTR
 * path and edit the selection, while properties expose text, colour, font, list items and
 * drop-down state. Standard properties use the reserved negative OLE DispIds, and custom members
 * use DispIds from 201 upwards. Because the interface is dual, the declaration order of members
 * fixes their vtable slots.
 */
using System;
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  /// <summary>
  /// No InterfaceType attribute means dual; keep member order as declared, since early-bound calls
  /// go by vtable slot rather than DispId.
  /// </summary>
  [ComImport, Guid("0ECFE691-0D21-41DC-A3BB-111965B3C123"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
  public interface IJamFolderComboX
  {
    /// <summary>
    /// Returns an int from the control; Indent is passed as a plain int alongside the BSTR path.
    /// </summary>
    [DispId(203)]
    int AddFolder([In, MarshalAs(UnmanagedType.BStr)] string Path, [In] int Indent);

    [DispId(204)]
    bool SelectFolder([In, MarshalAs(UnmanagedType.BStr)] string aFolder);

    /// <summary>
    /// get_Font, let_Font and set_Font share DispId -512, the standard Font identifier, acting as
    /// getter, put-by-value and put-by-reference accessors.
    /// </summary>
    [DispId(-512)]
    [return: MarshalAs(UnmanagedType.Interface)]
    [return: ComAliasName("stdole.IFontDisp")]
    IFontDisp get_Font();

    [DispId(-512)]
    void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] IFontDisp Value);

    /// <summary>
    /// The by-reference put takes the font by ref, unlike let_Font, which passes it by value.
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

    /// <summary>
    /// DispId -517 is the standard OLE Text identifier.
    /// </summary>
    [DispId(-517)]
    string Text { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

    [DispId(-514)]
    bool Enabled { get; [param: In] set; }

    /// <summary>
    /// DispId -501 is the standard OLE BackColor identifier; the colour crosses as an unsigned
    /// 32-bit value.
    /// </summary>
    [DispId(-501)]
    uint Color { get; [param: In] set; }

    [DispId(201)]
    bool IncludeRemovableDrives { get; [param: In] set; }

    [DispId(205)]
    bool IncludeDrives { get; [param: In] set; }

    [DispId(206)]
    bool IncludeMyDocuments { get; [param: In] set; }

    [DispId(207)]
    string Version { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

    [DispId(208)]
    bool UseSystemFont { get; [param: In] set; }

    [DispId(212)]
    int DropDownCount { get; [param: In] set; }

    [DispId(215)]
    int ItemHeight { get; [param: In] set; }

    [DispId(216)]
    int MaxLength { get; [param: In] set; }

    [DispId(219)]
    bool Sorted { get; [param: In] set; }

    [DispId(220)]
    bool Visible { get; [param: In] set; }

    [DispId(221)]
    bool AutoComplete { get; [param: In] set; }

    [DispId(222)]
    bool AutoCloseUp { get; [param: In] set; }

    [DispId(223)]
    bool AutoDropDown { get; [param: In] set; }

    [DispId(224)]
    TEditCharCase CharCase { get; [param: In] set; }

    [DispId(225)]
    string SelText { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

    [DispId(230)]
    bool DroppedDown { get; [param: In] set; }

    /// <summary>
    /// Items is exchanged as a StdVCL IStrings interface pointer in both directions.
    /// </summary>
    [DispId(231)]
    StdVCL.IStrings Items { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

    [DispId(232)]
    int SelLength { get; [param: In] set; }

    [DispId(233)]
    int SelStart { get; [param: In] set; }

    [DispId(234)]
    int ItemIndex { get; [param: In] set; }

    [DispId(235)]
    bool DoubleBuffered { get; [param: In] set; }
  }
}
