/*
 * Declares the COM interface of a file-operation object so .NET code can call it. Its properties
 * carry the source files as a StdVCL IStrings, a BSTR destination and title, an operation type and
 * a set of so* boolean options, while execute returns a bool. Every member is reachable both
 * through its vtable slot and through IDispatch by DispId.
 */
using System;
using System.Runtime.InteropServices;
using StdVCL;
using stdole;

namespace ShellBrowser
{
  /// <summary>
  /// With no InterfaceType attribute the runtime treats this as dual, so vtable slots follow
  /// declaration order; reordering or inserting members misaligns early-bound calls even when every
  /// DispId is unchanged.
  /// </summary>
  [ComImport, Guid("B272BD1F-3FE2-4F65-B587-75CEB048D8ED"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
  public interface IJamFileOperation
  {
    [DispId(201)]
    bool execute();

    [DispId(210)]
    int DrawTextBiDiModeFlagsReadingOnly();

    [DispId(211)]
    void InitiateAction();

    [DispId(212)]
    bool IsRightToLeft();

    [DispId(213)]
    bool UseRightToLeftReading();

    [DispId(214)]
    bool UseRightToLeftScrollBar();

    [DispId(216)]
    void SetSubComponent([In] bool IsSubComponent);

    /// <summary>
    /// Hidden from type-library browsers; takes a single TJamFileOperationOptions value and returns
    /// a bool.
    /// </summary>
    [DispId(217)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    bool GetOptions([In] TJamFileOperationOptions Flag);

    /// <summary>
    /// Also hidden; takes the same flag type plus a bool named Include.
    /// </summary>
    [DispId(218)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    void SetOptions([In] TJamFileOperationOptions Flag, [In] bool Include);

    /// <summary>
    /// DispId -514 is the standard OLE identifier for Enabled, which late-bound hosts recognise by
    /// number.
    /// </summary>
    [DispId(-514)]
    bool Enabled { get; [param: In] set; }

    [DispId(202)]
    bool OperationAborted { get; [param: In] set; }

    /// <summary>
    /// Strings cross the COM boundary as BSTRs in both directions.
    /// </summary>
    [DispId(203)]
    string Destination { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

    [DispId(204)]
    TxJamOperationType Operation { get; [param: In] set; }

    [DispId(205)]
    string Title { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

    [DispId(206)]
    bool ParentBackground { get; [param: In] set; }

    [DispId(207)]
    bool DoubleBuffered { get; [param: In] set; }

    [DispId(208)]
    bool AlignDisabled { get; }

    [DispId(209)]
    int VisibleDockClientCount { get; }

    [DispId(215)]
    bool Visible { get; [param: In] set; }

    [DispId(219)]
    bool soAllowUndo { get; [param: In] set; }

    [DispId(220)]
    bool soFilesOnly { get; [param: In] set; }

    [DispId(221)]
    bool soNoConfirmation { get; [param: In] set; }

    [DispId(222)]
    bool soNoConfirmMkDir { get; [param: In] set; }

    [DispId(223)]
    bool soNoErrorUI { get; [param: In] set; }

    [DispId(224)]
    bool soRenameCollision { get; [param: In] set; }

    [DispId(225)]
    bool soSilent { get; [param: In] set; }

    [DispId(226)]
    bool soSimpleProgress { get; [param: In] set; }

    /// <summary>
    /// The file list travels as a StdVCL IStrings interface pointer, not as a .NET collection.
    /// </summary>
    [DispId(227)]
    StdVCL.IStrings SourceFiles { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }
  }
}
