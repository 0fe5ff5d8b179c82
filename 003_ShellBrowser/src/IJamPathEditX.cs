/*
 * Declares the dual COM interface of a path edit control: a BSTR Path with FolderMode, DialogTitle
 * and FileFilter settings, bevel and border styling, font accessors and an about box. Standard
 * members such as Enabled, Font and AboutBox use reserved negative OLE DispIds, while custom ones
 * start at 201. Declaration order fixes vtable slots, so members must not be reordered.
 */
using System;
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("855415B0-C640-4146-B2A9-4FDA5E8D1B98")]
  public interface IJamPathEditX
  {
    /// <summary>
    /// DispId -552 is the standard OLE AboutBox identifier.
    /// </summary>
    [DispId(-552)]
    void AboutBox();

    /// <summary>
    /// These three Font accessors share DispId -512 as getter, put-by-value and put-by-reference.
    /// </summary>
    [DispId(-512)]
    [return: MarshalAs(UnmanagedType.Interface)]
    [return: ComAliasName("stdole.IFontDisp")]
    IFontDisp get_Font();

    [DispId(-512)]
    void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] IFontDisp Value);

    [DispId(-512)]
    void set_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] ref IFontDisp Value);

    [DispId(-514)]
    bool Enabled { get; [param: In] set; }

    /// <summary>
    /// Path crosses as a BSTR in both directions.
    /// </summary>
    [DispId(201)]
    string Path { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

    [DispId(202)]
    bool FolderMode { get; [param: In] set; }

    [DispId(203)]
    string DialogTitle { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

    [DispId(204)]
    bool UseSystemFont { get; [param: In] set; }

    /// <summary>
    /// Both readable and writable through COM, unlike a computed-only property.
    /// </summary>
    [DispId(205)]
    bool IsValidPath { get; [param: In] set; }

    [DispId(206)]
    string FileFilter { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

    /// <summary>
    /// Bevel and border properties use type-library enums declared alongside these interfaces.
    /// </summary>
    [DispId(207)]
    TBevelCut BevelInner { get; [param: In] set; }

    [DispId(208)]
    TBevelKind BevelKind { get; [param: In] set; }

    [DispId(209)]
    TBevelCut BevelOuter { get; [param: In] set; }

    [DispId(210)]
    TBorderStyle BorderStyle { get; [param: In] set; }

    [DispId(212)]
    bool Visible { get; [param: In] set; }

    [DispId(213)]
    bool ParentBackground { get; [param: In] set; }

    [DispId(214)]
    bool DoubleBuffered { get; [param: In] set; }
  }
}
