/*
 * Declares COM interop types through which managed code drives native ActiveX controls: a shell
 * tree, a thumbnail image and a folder browser. Each ComImport interface is bound by its Guid, and
 * calls go through the runtime to the native object rather than to any managed body. Inbound
 * interfaces carry commands; the dispinterfaces ending in Events describe callbacks the control
 * raises, and the ComVisible(false) delegates give managed handlers a matching signature.
 * JamBrowseForFolderClass is the creatable class that ties a browse interface, its coclass
 * interface and its event interface together.
 */
namespace ShellBrowser
{
  using System;
  using System.Runtime;
  using System.Runtime.InteropServices;
  using System.Runtime.CompilerServices;
  
  
  /// <summary>
  /// Without an InterfaceType attribute a ComImport interface is treated as dual, so calls may go
  /// through the vtable in declaration order; reordering or inserting members here would make calls
  /// land on the wrong native method.
  /// </summary>
  [Guid("F247FED1-869D-4F85-985C-E31DCDDE8C32")]
  [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
  [ComImport()]
  public interface IJamShellTreeX
  {
    
    /// <summary>
    /// InternalCall marks a runtime-supplied body. The DispId must match the control's type
    /// library, because late-bound callers find the member by this number, not by name.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(201)]
    bool InvokeCommandOnSelected([In(), MarshalAs(UnmanagedType.BStr)] string Command);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(202)]
    void GoUp();
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(203)]
    void SmartRefresh();
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(204)]
    void CreateDir([In(), MarshalAs(UnmanagedType.BStr)] string Path, [In(), MarshalAs(UnmanagedType.BStr)] string foldername, [In()] bool EditMode);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(206)]
    void MoveInHistory([In()] int Delta);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(207)]
    bool IsMovePossible([In()] int Delta);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(208)]
    TJamSelectionState GetItemSelectionState([In()] int Index);
    
    /// <summary>
    /// ARecurse is passed straight through as a COM boolean; the returned bool is whatever the
    /// control reports.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(237)]
    bool AlphaSort([In()] bool ARecurse);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(238)]
    void FullCollapse();
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(239)]
    void FullExpand();
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(240)]
    bool IsEditing();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(244)]
    void ClearSelection([In()] bool KeepPrimary);

    /// <summary>
    /// DispId -552 is the standard OLE identifier for an about box, so hosts that invoke that
    /// DISPID reach this method.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(-552)]
    void AboutBox();
    
    /// <summary>
    /// FHidden keeps this member out of type library browsers; the result is marshaled as a raw
    /// IUnknown and reaches managed code as a plain object.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(254)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    [return: MarshalAs(UnmanagedType.IUnknown)]
    object GetDelphiControl();
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(220)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string GetFullPath([In()] int Index);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(227)]
    void FullRefresh();
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(205)]
    void RefreshNode([In()] int Index, [In()] bool Recursive);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(232)]
    TJamShellFolder IsSpecialObject([In()] int Index);
    
    /// <summary>
    /// DispId -512 is the standard OLE font property. The three accessors share it: get reads, let
    /// assigns by value (property put), set passes by reference (property putref).
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [SpecialName()]
    [DispId(-512)]
    [return: MarshalAs(UnmanagedType.Interface)]
    [return: ComAliasName("stdole.IFontDisp")]
    stdole.IFontDisp get_Font();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [SpecialName()]
    [DispId(-512)]
    void let_Font([In(), MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Value);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [SpecialName()]
    [DispId(-512)]
    void set_Font([In(), MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] ref stdole.IFontDisp Value);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(247)]
    bool SelectSubFolder([In(), MarshalAs(UnmanagedType.BStr)] string foldername);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(249)]
    bool AddHiddenItem([In(), MarshalAs(UnmanagedType.BStr)] string Path);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(250)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string ShowContextMenu([In()] int x, [In()] int y);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(251)]
    void CancelEdit();

    /// <summary>
    /// Read-only property with its own DispId; the string comes back as a BSTR.
    /// </summary>
    [DispId(209)]
    string SelectedFolder { [return: MarshalAs(UnmanagedType.BStr)] get; }
  }
  
  /// <summary>
  /// Pure IDispatch interface: the control calls sinks by DispId only, so here the DispIds, not
  /// member order, must stay in step with the control.
  /// </summary>
  [TypeLibType(TypeLibTypeFlags.FDispatchable)]
  [Guid("8083A465-C8F6-4D46-91C2-28FAD405E8EE")]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  [ComImport()]
  public interface IJamShellTreeXEvents
  {
    
    /// <summary>
    /// PreserveSig keeps each callback's declared signature, so no HRESULT is wrapped or turned
    /// into an exception. The ref bool is In/Out, so a handler's change to it is marshaled back to
    /// the control.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(201)]
    void OnContextMenuSelect([In(), MarshalAs(UnmanagedType.BStr)] string Command, [In(), Out()] ref bool execute);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(202)]
    void OnCheckStateChanged([In()] int ItemIndex, [In(), MarshalAs(UnmanagedType.BStr)] string Path, [In()] TJamSelectionState CheckState);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(203)]
    void OnClick();
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(204)]
    void OnDblClick();
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(205)]
    void OnKeyPress([In(), Out()] ref short Key);
    
    /// <summary>
    /// DroppedFiles arrives as an IStrings interface pointer, and ExecuteDrop is In/Out like
    /// execute above, so the sink's value returns to the control.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(206)]
    void OnBeforeShellDrop([In(), MarshalAs(UnmanagedType.BStr)] string DropTarget, [In(), MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings DroppedFiles, [In(), Out()] ref bool ExecuteDrop);
    
    /// <summary>
    /// CanAdd is passed by reference in both directions; the value the handler leaves is what the
    /// control reads back.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(207)]
    void OnAddFolder([In(), MarshalAs(UnmanagedType.BStr)] string ItemFullPath, [In(), Out()] ref bool CanAdd);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(208)]
    void OnEditCanceled([In(), MarshalAs(UnmanagedType.BStr)] string ItemFullPath);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(209)]
    void OnUpdatedFolder([In(), MarshalAs(UnmanagedType.BStr)] string ItemFullPath);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(210)]
    void OnChange([In(), MarshalAs(UnmanagedType.BStr)] string Path);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(211)]
    void OnOperation([In()] TJamShellOperation Operation, [In(), MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings Files, [In(), MarshalAs(UnmanagedType.BStr)] string Destination);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(212)]
    void OnMouseEnter();
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(213)]
    void OnMouseLeave();
  }
  
  /// <summary>
  /// Delegates exist here for only five of the thirteen event members: click, double-click, key
  /// press, mouse enter and mouse leave. ComVisible(false) keeps them out of any exported type
  /// library.
  /// </summary>
  [ComVisible(false)]
  public delegate void IJamShellTreeXEvents_OnClickEventHandler();
  
  [ComVisible(false)]
  public delegate void IJamShellTreeXEvents_OnDblClickEventHandler();
  
  /// <summary>
  /// The key code is a 16-bit short passed by reference, so a handler may overwrite it and the new
  /// value flows back.
  /// </summary>
  [ComVisible(false)]
  public delegate void IJamShellTreeXEvents_OnKeyPressEventHandler([In(), Out()] ref short Key);
  
  [ComVisible(false)]
  public delegate void IJamShellTreeXEvents_OnMouseEnterEventHandler();
  
  [ComVisible(false)]
  public delegate void IJamShellTreeXEvents_OnMouseLeaveEventHandler();
  
  /// <summary>
  /// Dual interface with just two members; the same vtable-order rule as the shell tree interface
  /// applies.
  /// </summary>
  [Guid("CFE72B4F-EAFB-472F-8356-53EFA5C68589")]
  [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
  [ComImport()]
  public interface IJamThumbnailImageX
  {
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(222)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    [return: MarshalAs(UnmanagedType.IUnknown)]
    object GetDelphiControl();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(-552)]
    void AboutBox();
  }
  
  /// <summary>
  /// Dispatch-only event interface, so only DispIds 201 and 202 tie these callbacks to the control.
  /// </summary>
  [TypeLibType(TypeLibTypeFlags.FDispatchable)]
  [Guid("B13549C4-3F02-45C2-85B9-23088C7FB7F0")]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  [ComImport()]
  public interface IJamThumbnailImageXEvents
  {
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(201)]
    void OnClick();
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [PreserveSig()]
    [DispId(202)]
    void OnDblClick();
  }
  
  [ComVisible(false)]
  public delegate void IJamThumbnailImageXEvents_OnClickEventHandler();
  
  [ComVisible(false)]
  public delegate void IJamThumbnailImageXEvents_OnDblClickEventHandler();
  
  /// <summary>
  /// ComImport on a class makes creating it with new activate the COM object registered under this
  /// Guid. ClassInterface None suppresses any generated class interface, and the
  /// ComSourceInterfaces string is double-null terminated and names the outgoing event interface.
  /// </summary>
  [Guid("711B0461-6ED5-40F4-9E23-D6BEFE08AEED")]
  [TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FCanCreate)]
  [ClassInterface(ClassInterfaceType.None)]
  [ComSourceInterfaces("ShellBrowser.IJamBrowseForFolderXEvents\0\0")]
  [ComImport()]
  public class JamBrowseForFolderClass : IJamBrowseForFolderX, JamBrowseForFolder, IJamBrowseForFolderXEvents_Event
  {
      /// <summary>
      /// These events are extern, so the runtime supplies add and remove and wires handlers to the
      /// control's outgoing interface.
      /// </summary>
      public virtual extern event IJamBrowseForFolderXEvents_OnChangeEventHandler OnChange;
      public virtual extern event IJamBrowseForFolderXEvents_OnCloseEventHandler OnClose;
      public virtual extern event IJamBrowseForFolderXEvents_OnShowEventHandler OnShow;

    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(201)]
    public virtual extern void SetRootedAtFileSystemFolder([In(), MarshalAs(UnmanagedType.BStr)] string aRootedPath);
    
    /// <summary>
    /// Returns the bool the control reports for DispId 224.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(224)]
    public virtual extern bool execute();
    
    /// <summary>
    /// Hidden from browsers. It takes a single TJamBrowseFlag plus an Include switch, and
    /// GetBrowseOptions below reads back one flag at a time, so each flag is set or tested
    /// separately.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    [DispId(203)]
    public virtual extern void SetBrowseOptions([In()] TJamBrowseFlag Flag, [In()] bool Include);
    
    [MethodImpl(MethodImplOptions.InternalCall)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    [DispId(213)]
    public virtual extern bool GetBrowseOptions([In()] TJamBrowseFlag Flag);
  }
}
