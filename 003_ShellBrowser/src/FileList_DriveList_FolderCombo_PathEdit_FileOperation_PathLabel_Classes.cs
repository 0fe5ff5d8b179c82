/*
 * Declares runtime-callable wrapper classes for six COM controls and components: a file list, a
 * drive list, a folder combo box, a path edit, a file operation component and a path label. Each
 * class is marked ComImport with its CLSID, so creating one with new creates the registered COM
 * object, and every extern member forwards to that object with no managed body. Calls go out
 * through the interfaces each class implements. Events come back through the source interface
 * named in ComSourceInterfaces, a null-separated list ending in a double null, and reach the
 * handlers attached to the extern events. The stock DispIds -501, -512, -514, -517 and -552 are
 * the standard OLE numbers for BackColor, Font, Enabled, Text and AboutBox. The classes share no
 * state, and each instance wraps its own COM object.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ShellBrowser
{
    /// <summary>
    /// Runtime-callable wrapper for the file list control. The GUID is the CLSID used for creation,
    /// so it must match the registered server exactly. The class exposes IJamFileListX for calls
    /// and IJamFileListXEvents_Event for events.
    /// </summary>
    [ComImport, Guid("97B838B4-5C17-4BB5-B6E8-B6DB12B2C3A3")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("ShellBrowser.IJamFileListXEvents\0\0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
    public class JamFileListClass : IJamFileListX, JamFileList, IJamFileListXEvents_Event
    {
        /// <summary>
        /// A handler attached here is subscribed to IJamFileListXEvents on the control's event
        /// source. It runs when the control fires the callback with the matching DispId, 201 for
        /// this event. The runtime supplies add and remove, because the event has no managed body.
        /// </summary>
        public virtual extern event IJamFileListXEvents_OnCreateColumnsEventHandler OnCreateColumns;
        /// <summary>
        /// Fires with no arguments under DispId 202. Its handler type,
        /// IJamFileListXEvents_OnClickEventHandler, takes none either.
        /// </summary>
        public virtual extern event IJamFileListXEvents_OnClickEventHandler OnClick;
        public virtual extern event IJamFileListXEvents_OnDblClickEventHandler OnDblClick;
        /// <summary>
        /// Key is an in/out short. Whatever value the handler leaves in Key is marshalled back to
        /// the control when the handler returns.
        /// </summary>
        public virtual extern event IJamFileListXEvents_OnKeyPressEventHandler OnKeyPress;
        public virtual extern event IJamFileListXEvents_OnResizeEventHandler OnResize;
        public virtual extern event IJamFileListXEvents_OnColumnDraggedEventHandler OnColumnDragged;
        /// <summary>
        /// OnEndSearch (207) carries no arguments. OnSearchProgress (208) carries one BSTR path per
        /// call, so a handler on it can be called many times during one Search.
        /// </summary>
        public virtual extern event IJamFileListXEvents_OnEndSearchEventHandler OnEndSearch;
        public virtual extern event IJamFileListXEvents_OnSearchProgressEventHandler OnSearchProgress;
        /// <summary>
        /// ItemFullPath arrives as a BSTR, and CanAdd is in/out. The bool that the handler leaves
        /// in CanAdd goes back to the control for that one item.
        /// </summary>
        public virtual extern event IJamFileListXEvents_OnAddItemEventHandler OnAddItem;
        /// <summary>
        /// DroppedFiles is an IStrings interface pointer, not a copied array. ExecuteDrop is
        /// in/out, and its final value is returned to the control after the handler runs.
        /// </summary>
        public virtual extern event IJamFileListXEvents_OnBeforeShellDropEventHandler OnBeforeShellDrop;
        /// <summary>
        /// Operation arrives as a TJamShellOperation, Files as IStrings and Destination as a BSTR.
        /// None of them is by reference, so changes the handler makes to them are not passed back.
        /// </summary>
        public virtual extern event IJamFileListXEvents_OnOperationEventHandler OnOperation;
        /// <summary>
        /// OnMouseLeave is 212 and OnMouseEnter is 213 in this event set. The drive list numbers
        /// them the other way round, with OnMouseEnter at 204 and OnMouseLeave at 205.
        /// </summary>
        public virtual extern event IJamFileListXEvents_OnMouseLeaveEventHandler OnMouseLeave;
        public virtual extern event IJamFileListXEvents_OnMouseEnterEventHandler OnMouseEnter;

        /// <summary>
        /// Every member is extern with InternalCall/Runtime, so it has no managed body. The runtime
        /// routes each call to the COM object. The DispId must match the server's type library,
        /// because late-bound callers dispatch by that number. Renumbering any of them sends calls
        /// to the wrong member.
        /// </summary>
        [DispId(201), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Add([In][MarshalAs(UnmanagedType.BStr)] string Path);
        /// <summary>
        /// Path is marshalled as a BSTR, and the call returns nothing. Any progress and the end of
        /// the search are reported through OnSearchProgress and OnEndSearch, not through this call.
        /// </summary>
        [DispId(202), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Search([In][MarshalAs(UnmanagedType.BStr)] string Path);
        /// <summary>
        /// Takes no arguments and returns nothing. Its DispId 203 follows Search at 202.
        /// </summary>
        [DispId(203), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Stop();
        [DispId(204), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Clear();
        /// <summary>
        /// A bool result is marshalled as VARIANT_BOOL under default COM interop rules.
        /// </summary>
        [DispId(230), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool AlphaSort();
        [DispId(231), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Arrange([In] TListArrangement Code);
        [DispId(232), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void ClearSelection();
        [DispId(233), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void DeleteSelected();
        /// <summary>
        /// The BSTR result is converted to a managed string, and the marshaller frees the native
        /// copy.
        /// </summary>
        [DispId(234), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string GetSearchString();
        [DispId(235), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool IsEditing();
        [DispId(236), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void SelectAll();
        /// <summary>
        /// DX and DY pass straight through as two ints, with no clamping on this side. A call such
        /// as Scroll(0, 40) hands both values to the control unchanged.
        /// </summary>
        [DispId(237), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Scroll([In] int DX, [In] int DY);
        /// <summary>
        /// S goes in as a BSTR, and the int the control computes for it comes back as the result.
        /// </summary>
        [DispId(242), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual int StringWidth([In][MarshalAs(UnmanagedType.BStr)] string S);
        [DispId(243), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void UpdateItems([In] int FirstIndex, [In] int LastIndex);
        /// <summary>
        /// -552 is the standard dispatch ID for AboutBox. Containers look for this fixed value, so
        /// it must not be renumbered.
        /// </summary>
        [DispId(-552), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void AboutBox();
        /// <summary>
        /// Flag 0x40 marks the member restricted in the type library. Scripting and macro
        /// environments hide it, but .NET callers can still call it directly. The result is a raw
        /// IUnknown with no typed interface.
        /// </summary>
        [DispId(216), TypeLibFunc((Int16)0x0040 /*FRestricted*/), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        public extern virtual object GetDelphiControl();
        /// <summary>
        /// Index is passed unchanged. What comes back for an index outside the list is up to the
        /// server, since nothing here checks it against ItemsCount.
        /// </summary>
        [DispId(221), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string GetFullPath([In] int Index);
        /// <summary>
        /// Filename goes in as a BSTR, and the answer comes back as a bool. Here it sits at DispId
        /// 222, while in the drive list it is 209.
        /// </summary>
        [DispId(222), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool IsItemInList([In][MarshalAs(UnmanagedType.BStr)] string Filename);
        /// <summary>
        /// FullRefresh is 268 and SmartRefresh 269 on this control. The drive list numbers them the
        /// other way round, with SmartRefresh at 205 and FullRefresh at 206.
        /// </summary>
        [DispId(268), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void FullRefresh();
        [DispId(269), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void SmartRefresh();
        /// <summary>
        /// Command is passed as a BSTR, and the bool result is whatever the control reports. This
        /// member is 270 here and 210 on the drive list.
        /// </summary>
        [DispId(270), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool InvokeContextMenuCommand([In][MarshalAs(UnmanagedType.BStr)] string Command);
        /// <summary>
        /// Filename is passed as a BSTR. Nothing is returned, so a name that is not in the list
        /// gives no result on this side.
        /// </summary>
        [DispId(220), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void DeleteItem([In][MarshalAs(UnmanagedType.BStr)] string Filename);
        /// <summary>
        /// Only the setter of Font is declared here, under the control's own DispId 251 rather than
        /// the standard -512. Hosts that set the stock Font property by the standard ID will not
        /// reach this member through this declaration.
        /// </summary>
        [DispId(251), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void let_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Value);
        /// <summary>
        /// CheckAll (257) and UnCheckAll (258) take no arguments. They belong with the Checkboxes
        /// property at 238.
        /// </summary>
        [DispId(257), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void CheckAll();
        [DispId(258), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void UnCheckAll();
        /// <summary>
        /// x and y are two ints passed as given, and the result is the BSTR the control returns,
        /// converted to a string. This member is 260 here and 256 on the drive list.
        /// </summary>
        [DispId(260), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string ShowContextMenu([In] int x, [In] int y);
        /// <summary>
        /// Takes no arguments. IsEditing (235) reports the state this call acts on.
        /// </summary>
        [DispId(261), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void CancelEdit();

        /// <summary>
        /// -514 is the standard Enabled DispId, so containers can reach this property without
        /// knowing the control's own numbering.
        /// </summary>
        [DispId(-514)]
        public virtual extern bool Enabled { get; [param: In] set; }

        /// <summary>
        /// -501 is the standard BackColor DispId. The uint carries an OLE_COLOR whose low three
        /// bytes are red, green and blue, so 0x000000FF is pure red and 0x00FF0000 is pure blue.
        /// </summary>
        [DispId(-501)]
        public virtual extern uint Color { get; [param: In] set; }

        /// <summary>
        /// SortColumn is an int that goes to the control as written. ReverseSortOrder at 206 is its
        /// companion flag.
        /// </summary>
        [DispId(205)]
        public virtual extern int SortColumn { get; [param: In] set; }

        [DispId(206)]
        public virtual extern bool ReverseSortOrder { get; [param: In] set; }

        [DispId(207)]
        public virtual extern bool Details { get; [param: In] set; }

        [DispId(208)]
        public virtual extern bool ShellContextMenu { get; [param: In] set; }

        /// <summary>
        /// Thumbnails (209) is a bool, and ThumbnailHeight (210) and ThumbnailWidth (211) are plain
        /// ints. The control interprets them, and no range is enforced here.
        /// </summary>
        [DispId(209)]
        public virtual extern bool Thumbnails { get; [param: In] set; }

        [DispId(210)]
        public virtual extern int ThumbnailHeight { get; [param: In] set; }

        [DispId(211)]
        public virtual extern int ThumbnailWidth { get; [param: In] set; }

        [DispId(212)]
        public virtual extern bool OleDragDrop { get; [param: In] set; }

        [DispId(213)]
        public virtual extern bool AutomaticRefresh { get; [param: In] set; }

        /// <summary>
        /// TBorderStyle is passed as its enum value. The drive list uses the same type under DispId
        /// 223, and the path edit under 210.
        /// </summary>
        [DispId(214)]
        public virtual extern TBorderStyle BorderStyle { get; [param: In] set; }

        /// <summary>
        /// Both accessors marshal JamShellLink as a COM interface. The setter hands over an
        /// interface pointer, not a copy of its values.
        /// </summary>
        [DispId(215)]
        public virtual extern JamShellLink ShellLink { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        /// <summary>
        /// The count is read-only. It is the only count shown alongside the index-based GetFullPath
        /// and get_Items.
        /// </summary>
        [DispId(217)]
        public virtual extern int ItemsCount { get; }

        [DispId(218)]
        public virtual extern bool HideSelection { get; [param: In] set; }

        /// <summary>
        /// Get-only. The options object can be read through this declaration, but it cannot be
        /// replaced.
        /// </summary>
        [DispId(219)]
        public virtual extern JamSearchOptions SearchOptions { [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(223)]
        public virtual extern bool ReadOnly { get; [param: In] set; }

        [DispId(224)]
        public virtual extern bool RowSelect { get; [param: In] set; }

        [DispId(225)]
        public virtual extern bool ShowColumnHeaders { get; [param: In] set; }

        /// <summary>
        /// TViewStyle is passed as its enum value. This property exists only on the file list
        /// wrapper.
        /// </summary>
        [DispId(226)]
        public virtual extern TViewStyle ViewStyle { get; [param: In] set; }

        [DispId(227)]
        public virtual extern bool Visible { get; [param: In] set; }

        [DispId(228)]
        public virtual extern bool HotTrack { get; [param: In] set; }

        [DispId(229)]
        public virtual extern bool FullDrag { get; [param: In] set; }

        /// <summary>
        /// Checkboxes is 238 here and 218 on the drive list. Code that copies a DispId between the
        /// two wrappers therefore binds to a different member.
        /// </summary>
        [DispId(238)]
        public virtual extern bool Checkboxes { get; [param: In] set; }

        [DispId(239)]
        public virtual extern bool FlatScrollBars { get; [param: In] set; }

        [DispId(240)]
        public virtual extern bool GridLines { get; [param: In] set; }

        /// <summary>
        /// SelCount (241) and Selected (249) are both read-only ints under separate DispIds. They
        /// are not aliases of one value.
        /// </summary>
        [DispId(241)]
        public virtual extern int SelCount { get; }

        [DispId(244)]
        public virtual extern int VisibleRowCount { get; }

        [DispId(245)]
        public virtual extern bool MultiSelect { get; [param: In] set; }

        /// <summary>
        /// ItemIndex is a writable int (246). Selected (249) is read-only, so only ItemIndex can be
        /// assigned.
        /// </summary>
        [DispId(246)]
        public virtual extern int ItemIndex { get; [param: In] set; }

        [DispId(247)]
        public virtual extern bool DoubleBuffered { get; [param: In] set; }

        [DispId(249)]
        public virtual extern int Selected { get; }

        /// <summary>
        /// TScrollStyle is passed as its enum value. The same type appears on the drive list under
        /// DispId 220.
        /// </summary>
        [DispId(250)]
        public virtual extern TScrollStyle ScrollBars { get; [param: In] set; }

        /// <summary>
        /// Shares DispId 251 with let_Font above, so both names refer to the same dispatch member
        /// on the control.
        /// </summary>
        [DispId(251)]
        public virtual extern stdole.IFontDisp Font { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        /// <summary>
        /// UseSystemFont (252) sits next to Font (251). Both are settable, and the control alone
        /// decides which of them takes effect.
        /// </summary>
        [DispId(252)]
        public virtual extern bool UseSystemFont { get; [param: In] set; }

        /// <summary>
        /// TJamCopyMode is passed as its enum value. This property exists only on the file list
        /// wrapper.
        /// </summary>
        [DispId(253)]
        public virtual extern TJamCopyMode CopyMode { get; [param: In] set; }

        /// <summary>
        /// SelectedPath returns one BSTR, and SelectedPaths (255) returns an IStrings interface.
        /// Read the second one when more than one item may be selected.
        /// </summary>
        [DispId(254)]
        public virtual extern string SelectedPath { [return: MarshalAs(UnmanagedType.BStr)] get; }

        [DispId(255)]
        public virtual extern StdVCL.IStrings SelectedPaths { [return: MarshalAs(UnmanagedType.Interface)] get; }

        /// <summary>
        /// ShowOverlayIcons (256) and CheckIfExists (259) are plain bools. Their DispIds sit among
        /// the methods CheckAll (257) and UnCheckAll (258).
        /// </summary>
        [DispId(256)]
        public virtual extern bool ShowOverlayIcons { get; [param: In] set; }

        [DispId(259)]
        public virtual extern bool CheckIfExists { get; [param: In] set; }

        /// <summary>
        /// C# has no named indexed properties, so the indexed Items getter is declared as a
        /// get_Items method that takes the index. Index 248 here differs from 225 on the drive
        /// list.
        /// </summary>
        [DispId(248)]
        [return: MarshalAs(UnmanagedType.BStr)] public virtual extern string get_Items([In] int Index);
    }

    /// <summary>
    /// Wrapper for the drive list control. The rules on CLSID, event list and DispIds are the same
    /// as for the file list.
    /// </summary>
    [ComImport, Guid("48EBB627-AB10-45F8-91B2-0C8C7C849FE5")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("ShellBrowser.IJamDriveListEvents\0\0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
    public class JamDriveListClass : IJamDriveList, JamDriveList, IJamDriveListEvents_Event
    {
        /// <summary>
        /// Path arrives as a BSTR, and CanAdd is in/out. The bool the handler leaves in CanAdd is
        /// returned to the control for that path.
        /// </summary>
        public virtual extern event IJamDriveListEvents_OnAddPathEventHandler OnAddPath;
        public virtual extern event IJamDriveListEvents_OnCreateColumnsEventHandler OnCreateColumns;
        /// <summary>
        /// Fires with three values by value: an int item index, a BSTR path and a
        /// TxJamSelectionState. Nothing the handler changes is passed back.
        /// </summary>
        public virtual extern event IJamDriveListEvents_OnCheckStateChangedEventHandler OnCheckStateChanged;
        /// <summary>
        /// OnMouseEnter (204) and OnMouseLeave (205) carry no arguments. They are numbered
        /// independently of the file list's 213 and 212.
        /// </summary>
        public virtual extern event IJamDriveListEvents_OnMouseEnterEventHandler OnMouseEnter;
        public virtual extern event IJamDriveListEvents_OnMouseLeaveEventHandler OnMouseLeave;
        public virtual extern event IJamDriveListEvents_OnClickEventHandler OnClick;
        public virtual extern event IJamDriveListEvents_OnDblClickEventHandler OnDblClick;
        /// <summary>
        /// Key is in/out, as on the file list. A value assigned to Key in the handler is marshalled
        /// back to the control.
        /// </summary>
        public virtual extern event IJamDriveListEvents_OnKeyPressEventHandler OnKeyPress;
        public virtual extern event IJamDriveListEvents_OnResizeEventHandler OnResize;
        public virtual extern event IJamDriveListEvents_OnColumnDraggedEventHandler OnColumnDragged;
        /// <summary>
        /// Same shape as the file list's drop event. DroppedFiles is an IStrings pointer, and
        /// ExecuteDrop is returned to the control after the handler runs.
        /// </summary>
        public virtual extern event IJamDriveListEvents_OnBeforeShellDropEventHandler OnBeforeShellDrop;
        public virtual extern event IJamDriveListEvents_OnOperationEventHandler OnOperation;

        /// <summary>
        /// DispIds are unique only within one interface. The values repeated from the file list
        /// class, such as 201 and 242, name different members here.
        /// </summary>
        [DispId(201), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void AddEditable([In][MarshalAs(UnmanagedType.BStr)] string Path, [In] bool Checked);
        /// <summary>
        /// Path and Checked go in together in AddEditable above. CheckAll (202) and UnCheckAll
        /// (255) act on the check state as a whole, with no path argument.
        /// </summary>
        [DispId(202), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void CheckAll();
        /// <summary>
        /// SmartRefresh is 205 and FullRefresh 206 here. The file list uses 269 and 268, so the
        /// relative order of the two is also reversed.
        /// </summary>
        [DispId(205), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void SmartRefresh();
        [DispId(206), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void FullRefresh();
        /// <summary>
        /// Clear is 207 here, while SelectAll at 208 and ClearSelection at 241 are separate
        /// members. Clearing the list and clearing the selection are different calls.
        /// </summary>
        [DispId(207), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Clear();
        [DispId(208), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void SelectAll();
        /// <summary>
        /// Filename is passed as a BSTR, and the result is the control's bool. The file list's
        /// member with the same name is 222.
        /// </summary>
        [DispId(209), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool IsItemInList([In][MarshalAs(UnmanagedType.BStr)] string Filename);
        [DispId(210), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool InvokeContextMenuCommand([In][MarshalAs(UnmanagedType.BStr)] string Command);
        [DispId(211), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void DeleteItem([In][MarshalAs(UnmanagedType.BStr)] string Filename);
        /// <summary>
        /// Three accessors share -512, the standard Font dispatch ID. get_ is the property get,
        /// let_ assigns by value (propput), and set_ assigns by reference (propputref). All three
        /// must keep the same ID.
        /// </summary>
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        [return: MarshalAs(UnmanagedType.Interface)]
        [return: ComAliasName("stdole.IFontDisp")]
        public extern virtual stdole.IFontDisp get_Font();
        /// <summary>
        /// The by-value put. Unlike set_Font, the IFontDisp is not passed by ref, so no updated
        /// reference can come back to the caller.
        /// </summary>
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void let_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Value);
        /// <summary>
        /// The ref parameter reflects the propputref form. The font object is passed as a reference
        /// rather than its value copied into the control.
        /// </summary>
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void set_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] ref stdole.IFontDisp Value);
        /// <summary>
        /// GetSearchString is 237 here and 234 on the file list. The BSTR result becomes a managed
        /// string.
        /// </summary>
        [DispId(237), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string GetSearchString();
        /// <summary>
        /// StringWidth is 238 here and 242 on the file list. On the file list, 242 is taken by
        /// DeleteSelected on this wrapper.
        /// </summary>
        [DispId(238), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual int StringWidth([In][MarshalAs(UnmanagedType.BStr)] string S);
        [DispId(239), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool AlphaSort();
        /// <summary>
        /// Takes TxListArrangement. Passing a TListArrangement value needs an explicit cast in C#,
        /// and the numeric value is then sent unchanged.
        /// </summary>
        [DispId(240), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Arrange([In] TxListArrangement Code);
        [DispId(241), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void ClearSelection();
        /// <summary>
        /// Takes no arguments and returns nothing. DispId 242 here is DeleteSelected, while on the
        /// file list 242 is StringWidth.
        /// </summary>
        [DispId(242), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void DeleteSelected();
        [DispId(243), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool IsEditing();
        /// <summary>
        /// DX and DY are passed unchanged as two ints. This member is 244 here and 237 on the file
        /// list.
        /// </summary>
        [DispId(244), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Scroll([In] int DX, [In] int DY);
        /// <summary>
        /// FirstIndex and LastIndex go to the control as given. Passing a LastIndex smaller than
        /// FirstIndex is not rejected on this side.
        /// </summary>
        [DispId(247), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void UpdateItems([In] int FirstIndex, [In] int LastIndex);
        /// <summary>
        /// Takes no arguments. The file operation wrapper declares a member with the same name
        /// under DispId 211.
        /// </summary>
        [DispId(254), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void InitiateAction();
        /// <summary>
        /// Index is an int passed unchanged, and the path comes back as a BSTR. A matching count
        /// property is not declared on this wrapper, but VisibleRowCount and SelCount are.
        /// </summary>
        [DispId(229), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string GetFullPath([In] int Index);
        /// <summary>
        /// Paths is an StdVCL IStrings interface, not a .NET collection. Callers must supply a COM
        /// object that implements it.
        /// </summary>
        [DispId(230), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void AddStrings([In][MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings Paths, [In] bool Checked);
        /// <summary>
        /// UnCheckAll is 255 here and 258 on the file list. It pairs with CheckAll at 202.
        /// </summary>
        [DispId(255), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void UnCheckAll();
        /// <summary>
        /// x and y pass through as two ints, and the returned BSTR becomes a string. The file list
        /// uses 260 for the same call.
        /// </summary>
        [DispId(256), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string ShowContextMenu([In] int x, [In] int y);
        /// <summary>
        /// CancelEdit is 257 here and 261 on the file list. IsEditing (243) is the matching query.
        /// </summary>
        [DispId(257), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void CancelEdit();

        [DispId(-514)]
        public virtual extern bool Enabled { get; [param: In] set; }

        [DispId(-501)]
        public virtual extern uint Color { get; [param: In] set; }

        /// <summary>
        /// ReadOnly (203) and MultiSelect (204) fill the DispIds that the method list skips after
        /// CheckAll at 202.
        /// </summary>
        [DispId(203)]
        public virtual extern bool ReadOnly { get; [param: In] set; }

        [DispId(204)]
        public virtual extern bool MultiSelect { get; [param: In] set; }

        [DispId(212)]
        public virtual extern int SortColumn { get; [param: In] set; }

        [DispId(213)]
        public virtual extern bool ReverseSortOrder { get; [param: In] set; }

        /// <summary>
        /// Read-only single path as a BSTR. SelectedPaths (228) returns the full set as IStrings.
        /// </summary>
        [DispId(214)]
        public virtual extern string SelectedPath { [return: MarshalAs(UnmanagedType.BStr)] get; }

        [DispId(215)]
        public virtual extern int SelCount { get; }

        [DispId(216)]
        public virtual extern bool AutomaticRefresh { get; [param: In] set; }

        [DispId(217)]
        public virtual extern bool Details { get; [param: In] set; }

        [DispId(218)]
        public virtual extern bool Checkboxes { get; [param: In] set; }

        [DispId(219)]
        public virtual extern bool ShellContextMenu { get; [param: In] set; }

        [DispId(220)]
        public virtual extern TScrollStyle ScrollBars { get; [param: In] set; }

        [DispId(221)]
        public virtual extern bool UseSystemFont { get; [param: In] set; }

        [DispId(222)]
        public virtual extern bool OleDragDrop { get; [param: In] set; }

        [DispId(223)]
        public virtual extern TBorderStyle BorderStyle { get; [param: In] set; }

        /// <summary>
        /// Get-only IStrings. The checked entries can be read here but cannot be replaced; use
        /// AddEditable, AddStrings, CheckAll or UnCheckAll to change check states.
        /// </summary>
        [DispId(224)]
        public virtual extern StdVCL.IStrings CheckedDrives { [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(226)]
        public virtual extern int Selected { get; }

        [DispId(227)]
        public virtual extern bool HideSelection { get; [param: In] set; }

        [DispId(228)]
        public virtual extern StdVCL.IStrings SelectedPaths { [return: MarshalAs(UnmanagedType.Interface)] get; }

        /// <summary>
        /// Both accessors marshal IStrings as a COM interface. Assigning hands the control an
        /// interface pointer, not a copied list.
        /// </summary>
        [DispId(231)]
        public virtual extern StdVCL.IStrings ExcludeList { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        [DispId(232)]
        public virtual extern bool RowSelect { get; [param: In] set; }

        [DispId(233)]
        public virtual extern bool ShowColumnHeaders { get; [param: In] set; }

        [DispId(234)]
        public virtual extern bool Visible { get; [param: In] set; }

        [DispId(235)]
        public virtual extern bool HotTrack { get; [param: In] set; }

        [DispId(236)]
        public virtual extern bool FullDrag { get; [param: In] set; }

        [DispId(245)]
        public virtual extern bool FlatScrollBars { get; [param: In] set; }

        [DispId(246)]
        public virtual extern bool GridLines { get; [param: In] set; }

        [DispId(248)]
        public virtual extern int VisibleRowCount { get; }

        /// <summary>
        /// ItemIndex is writable, while Selected (226) is read-only. Assign ItemIndex to move the
        /// current item.
        /// </summary>
        [DispId(249)]
        public virtual extern int ItemIndex { get; [param: In] set; }

        [DispId(250)]
        public virtual extern bool DoubleBuffered { get; [param: In] set; }

        /// <summary>
        /// Read-only bool. No setter is declared, so assigning it does not compile.
        /// </summary>
        [DispId(251)]
        public virtual extern bool AlignDisabled { get; }

        [DispId(252)]
        public virtual extern bool ShowShellObjectNames { get; [param: In] set; }

        /// <summary>
        /// StatusBarColor is a uint like Color at -501, but it sits under the control's own DispId
        /// 253, not a stock one.
        /// </summary>
        [DispId(253)]
        public virtual extern uint StatusBarColor { get; [param: In] set; }

        /// <summary>
        /// Items is indexed, so it appears as a get_Items method. Index is passed unchanged and the
        /// BSTR result becomes a string.
        /// </summary>
        [DispId(225)]
        [return: MarshalAs(UnmanagedType.BStr)] public virtual extern string get_Items([In] int Index);
    }

    /// <summary>
    /// Wrapper for the folder combo box. FLicensed in the type library flags means creation may
    /// require the server's license to be available. Creation can fail at runtime even when the
    /// class is registered.
    /// </summary>
    [ComImport, Guid("0F8D8959-539E-4106-BC6A-1CC9B5AC0B70")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("ShellBrowser.IJamFolderComboXEvents\0\0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
    public class JamFolderComboClass : IJamFolderComboX, JamFolderCombo, IJamFolderComboXEvents_Event
    {
        /// <summary>
        /// Handlers attach to IJamFolderComboXEvents through the connection point named in
        /// ComSourceInterfaces. This wrapper has six such events.
        /// </summary>
        public virtual extern event IJamFolderComboXEvents_OnChangeEventHandler OnChange;
        public virtual extern event IJamFolderComboXEvents_OnKeyPressEventHandler OnKeyPress;
        public virtual extern event IJamFolderComboXEvents_OnDropDownEventHandler OnDropDown;
        public virtual extern event IJamFolderComboXEvents_OnDblClickEventHandler OnDblClick;
        public virtual extern event IJamFolderComboXEvents_OnCloseUpEventHandler OnCloseUp;
        public virtual extern event IJamFolderComboXEvents_OnClickEventHandler OnClick;

        /// <summary>
        /// Returns an int from the control. What it denotes is defined by the server.
        /// </summary>
        [DispId(203), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual int AddFolder([In][MarshalAs(UnmanagedType.BStr)] string Path, [In] int Indent);
        /// <summary>
        /// aFolder is passed as a BSTR, and the bool result is the control's own report for that
        /// folder.
        /// </summary>
        [DispId(204), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool SelectFolder([In][MarshalAs(UnmanagedType.BStr)] string aFolder);
        /// <summary>
        /// The three Font accessors share -512 with SpecialName, matching the pattern on the drive
        /// list. Get returns IFontDisp, let puts by value and set puts by reference.
        /// </summary>
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        [return: MarshalAs(UnmanagedType.Interface)]
        [return: ComAliasName("stdole.IFontDisp")]
        public extern virtual stdole.IFontDisp get_Font();
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void let_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Value);
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void set_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] ref stdole.IFontDisp Value);
        /// <summary>
        /// Clear (226), ClearSelection (227), DeleteSelected (228) and SelectAll (229) are
        /// consecutive DispIds. Each takes no arguments.
        /// </summary>
        [DispId(226), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Clear();
        [DispId(227), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void ClearSelection();
        [DispId(228), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void DeleteSelected();
        [DispId(229), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void SelectAll();

        /// <summary>
        /// -517 is the standard Text DispId. The string is marshalled as a BSTR in both directions.
        /// </summary>
        [DispId(-517)]
        public virtual extern string Text { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(-514)]
        public virtual extern bool Enabled { get; [param: In] set; }

        [DispId(-501)]
        public virtual extern uint Color { get; [param: In] set; }

        /// <summary>
        /// IncludeRemovableDrives (201), IncludeDrives (205) and IncludeMyDocuments (206) are
        /// independent bools with non-adjacent DispIds.
        /// </summary>
        [DispId(201)]
        public virtual extern bool IncludeRemovableDrives { get; [param: In] set; }

        [DispId(205)]
        public virtual extern bool IncludeDrives { get; [param: In] set; }

        [DispId(206)]
        public virtual extern bool IncludeMyDocuments { get; [param: In] set; }

        /// <summary>
        /// A string property with both get and set, marshalled as a BSTR.
        /// </summary>
        [DispId(207)]
        public virtual extern string Version { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(208)]
        public virtual extern bool UseSystemFont { get; [param: In] set; }

        /// <summary>
        /// DropDownCount, ItemHeight and MaxLength are plain ints. No range is checked on this
        /// side, so negative values reach the control unchanged.
        /// </summary>
        [DispId(212)]
        public virtual extern int DropDownCount { get; [param: In] set; }

        [DispId(215)]
        public virtual extern int ItemHeight { get; [param: In] set; }

        [DispId(216)]
        public virtual extern int MaxLength { get; [param: In] set; }

        [DispId(219)]
        public virtual extern bool Sorted { get; [param: In] set; }

        [DispId(220)]
        public virtual extern bool Visible { get; [param: In] set; }

        [DispId(221)]
        public virtual extern bool AutoComplete { get; [param: In] set; }

        [DispId(222)]
        public virtual extern bool AutoCloseUp { get; [param: In] set; }

        [DispId(223)]
        public virtual extern bool AutoDropDown { get; [param: In] set; }

        /// <summary>
        /// TEditCharCase is passed as its enum value.
        /// </summary>
        [DispId(224)]
        public virtual extern TEditCharCase CharCase { get; [param: In] set; }

        /// <summary>
        /// SelText (225) is a BSTR, and SelLength (232) and SelStart (233) are ints. All three are
        /// separately settable under non-adjacent DispIds.
        /// </summary>
        [DispId(225)]
        public virtual extern string SelText { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(230)]
        public virtual extern bool DroppedDown { get; [param: In] set; }

        /// <summary>
        /// Both accessors pass IStrings as a COM interface. Assigning gives the control an
        /// interface pointer, not a copy.
        /// </summary>
        [DispId(231)]
        public virtual extern StdVCL.IStrings Items { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        [DispId(232)]
        public virtual extern int SelLength { get; [param: In] set; }

        [DispId(233)]
        public virtual extern int SelStart { get; [param: In] set; }

        /// <summary>
        /// ItemIndex is an int that can be read and written, and it is passed unchanged to the
        /// control.
        /// </summary>
        [DispId(234)]
        public virtual extern int ItemIndex { get; [param: In] set; }

        [DispId(235)]
        public virtual extern bool DoubleBuffered { get; [param: In] set; }
    }

    /// <summary>
    /// Wrapper for the path edit control. The members declared here are only AboutBox and the
    /// standard Font property.
    /// </summary>
    [ComImport, Guid("5B5CF19E-6389-4ACC-AB3B-85AF79D7DC4E")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("ShellBrowser.IJamPathEditXEvents\0\0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
    public class JamPathEditClass : IJamPathEditX, JamPathEdit, IJamPathEditXEvents_Event
    {
        /// <summary>
        /// The only event declared on this wrapper. It is bound through IJamPathEditXEvents.
        /// </summary>
        public virtual extern event IJamPathEditXEvents_OnChangeEventHandler OnChange;

        /// <summary>
        /// Uses the stock -552 AboutBox ID, the same number as on the file list.
        /// </summary>
        [DispId(-552), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void AboutBox();
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        [return: MarshalAs(UnmanagedType.Interface)]
        [return: ComAliasName("stdole.IFontDisp")]
        public extern virtual stdole.IFontDisp get_Font();
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void let_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Value);
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void set_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] ref stdole.IFontDisp Value);

        [DispId(-514)]
        public virtual extern bool Enabled { get; [param: In] set; }

        /// <summary>
        /// Path (201), DialogTitle (203) and FileFilter (206) are BSTR strings that can be read and
        /// written.
        /// </summary>
        [DispId(201)]
        public virtual extern string Path { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(202)]
        public virtual extern bool FolderMode { get; [param: In] set; }

        [DispId(203)]
        public virtual extern string DialogTitle { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(204)]
        public virtual extern bool UseSystemFont { get; [param: In] set; }

        /// <summary>
        /// IsValidPath has both a getter and a setter, each passing a bool.
        /// </summary>
        [DispId(205)]
        public virtual extern bool IsValidPath { get; [param: In] set; }

        [DispId(206)]
        public virtual extern string FileFilter { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        /// <summary>
        /// BevelInner (207) and BevelOuter (209) both use TBevelCut, while BevelKind (208) uses
        /// TBevelKind.
        /// </summary>
        [DispId(207)]
        public virtual extern TBevelCut BevelInner { get; [param: In] set; }

        [DispId(208)]
        public virtual extern TBevelKind BevelKind { get; [param: In] set; }

        [DispId(209)]
        public virtual extern TBevelCut BevelOuter { get; [param: In] set; }

        [DispId(210)]
        public virtual extern TBorderStyle BorderStyle { get; [param: In] set; }

        [DispId(212)]
        public virtual extern bool Visible { get; [param: In] set; }

        [DispId(213)]
        public virtual extern bool ParentBackground { get; [param: In] set; }

        [DispId(214)]
        public virtual extern bool DoubleBuffered { get; [param: In] set; }
    }

    /// <summary>
    /// Wrapper for the non-visual file operation component. It is flagged both licensed and a
    /// control, so the same creation caveat applies as for the folder combo box.
    /// </summary>
    [ComImport, Guid("17A18AB3-6DAE-4FCF-AFFD-99AC25E34F44")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("ShellBrowser.IJamFileOperationEvents\0\0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
    public class JamFileOperationClass : IJamFileOperation, JamFileOperation, IJamFileOperationEvents_Event
    {
        /// <summary>
        /// The lowercase name must stay as it is, because it binds by DispId 201 and the member
        /// name. The bool result is the control's own success report.
        /// </summary>
        [DispId(201), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool execute();
        /// <summary>
        /// Returns an int from the control with no arguments.
        /// </summary>
        [DispId(210), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual int DrawTextBiDiModeFlagsReadingOnly();
        [DispId(211), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void InitiateAction();
        /// <summary>
        /// IsRightToLeft, UseRightToLeftReading and UseRightToLeftScrollBar take no arguments. Each
        /// returns a bool from the control.
        /// </summary>
        [DispId(212), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool IsRightToLeft();
        [DispId(213), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool UseRightToLeftReading();
        [DispId(214), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool UseRightToLeftScrollBar();
        /// <summary>
        /// IsSubComponent is a single bool passed by value. Nothing is returned.
        /// </summary>
        [DispId(216), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void SetSubComponent([In] bool IsSubComponent);
        /// <summary>
        /// GetOptions and SetOptions are restricted in the type library (0x40). They test or change
        /// one TJamFileOperationOptions flag at a time. The Include argument of SetOptions adds the
        /// flag when true and removes it when false.
        /// </summary>
        [DispId(217), TypeLibFunc((Int16)0x0040 /*FRestricted*/), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool GetOptions([In] TJamFileOperationOptions Flag);
        [DispId(218), TypeLibFunc((Int16)0x0040 /*FRestricted*/), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void SetOptions([In] TJamFileOperationOptions Flag, [In] bool Include);

        [DispId(-514)]
        public virtual extern bool Enabled { get; [param: In] set; }

        /// <summary>
        /// A bool with both a getter and a setter, under DispId 202 right after execute at 201.
        /// </summary>
        [DispId(202)]
        public virtual extern bool OperationAborted { get; [param: In] set; }

        /// <summary>
        /// Destination is a BSTR string, and Operation (204) is a TxJamOperationType enum value.
        /// Both can be set before execute is called.
        /// </summary>
        [DispId(203)]
        public virtual extern string Destination { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(204)]
        public virtual extern TxJamOperationType Operation { get; [param: In] set; }

        [DispId(205)]
        public virtual extern string Title { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(206)]
        public virtual extern bool ParentBackground { get; [param: In] set; }

        [DispId(207)]
        public virtual extern bool DoubleBuffered { get; [param: In] set; }

        [DispId(208)]
        public virtual extern bool AlignDisabled { get; }

        [DispId(209)]
        public virtual extern int VisibleDockClientCount { get; }

        [DispId(215)]
        public virtual extern bool Visible { get; [param: In] set; }

        /// <summary>
        /// soAllowUndo through soSimpleProgress are eight bools with consecutive DispIds from 219
        /// to 226. Unlike the restricted GetOptions and SetOptions, they are not hidden from
        /// scripting hosts.
        /// </summary>
        [DispId(219)]
        public virtual extern bool soAllowUndo { get; [param: In] set; }

        [DispId(220)]
        public virtual extern bool soFilesOnly { get; [param: In] set; }

        [DispId(221)]
        public virtual extern bool soNoConfirmation { get; [param: In] set; }

        [DispId(222)]
        public virtual extern bool soNoConfirmMkDir { get; [param: In] set; }

        [DispId(223)]
        public virtual extern bool soNoErrorUI { get; [param: In] set; }

        [DispId(224)]
        public virtual extern bool soRenameCollision { get; [param: In] set; }

        [DispId(225)]
        public virtual extern bool soSilent { get; [param: In] set; }

        [DispId(226)]
        public virtual extern bool soSimpleProgress { get; [param: In] set; }

        /// <summary>
        /// SourceFiles passes an IStrings interface pointer in both directions. The list is shared
        /// with the control, not copied.
        /// </summary>
        [DispId(227)]
        public virtual extern StdVCL.IStrings SourceFiles { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }
    }

    /// <summary>
    /// Wrapper for the path label control. It is licensed like the file operation class and exposes
    /// only Font and AboutBox here.
    /// </summary>
    [ComImport, Guid("980884E4-742F-4D24-A1F5-CE8B04B8AC15")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("ShellBrowser.IJamPathLabelEvents\0\0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
    public class JamPathLabelClass : IJamPathLabel, JamPathLabel, IJamPathLabelEvents_Event
    {
        /// <summary>
        /// This uses the standard Font dispatch ID. The get, let and set forms share -512, as in
        /// the other classes.
        /// </summary>
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        [return: MarshalAs(UnmanagedType.Interface)]
        [return: ComAliasName("stdole.IFontDisp")]
        public extern virtual stdole.IFontDisp get_Font();
        /// <summary>
        /// By-value put of the font. set_Font below passes the IFontDisp by ref instead.
        /// </summary>
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void let_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Value);
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void set_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] ref stdole.IFontDisp Value);
        /// <summary>
        /// Stock -552 AboutBox, as on the file list and path edit wrappers.
        /// </summary>
        [DispId(-552), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void AboutBox();
    }
}
