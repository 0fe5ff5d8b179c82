/*
 * Declares the managed COM view of two shell-browsing controls. For each control there is a dual
 * interface that the host calls to drive it (IJamDriveList, IJamFileListX), a dispatch-only
 * interface listing the events it raises, and delegate types that copy those event signatures.
 * Strings cross as BSTRs, string lists as StdVCL.IStrings references and fonts as
 * stdole.IFontDisp. No logic lives here, so everything depends on the GUIDs, DispIds, member order
 * and marshaling attributes matching the COM object exactly.
 */
namespace ShellBrowser {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport with no InterfaceType attribute makes the runtime treat this interface as dual.
    /// Early-bound calls therefore go through vtable slots in declaration order, not DispId order,
    /// which is why 229, 230 and 255–257 sit after 254. Inserting, removing or reordering any
    /// member, property accessors included, shifts every later slot and sends calls to the wrong
    /// method. Late-bound IDispatch calls still resolve by DispId.
    /// </summary>
    [Guid("F4477D13-740B-4F2D-A3AF-3F745354429A")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    public interface IJamDriveList
    {
        /// <summary>
        /// The method is not marked PreserveSig, so a failing HRESULT is raised as a COMException.
        /// With no MarshalAs, a bool in a COM interface method marshals as VARIANT_BOOL.
        /// </summary>
        [DispId(201)]
        void AddEditable([In, MarshalAs(UnmanagedType.BStr)] string Path, [In] bool Checked);
        
        [DispId(202)]
        void CheckAll();
        
        [DispId(205)]
        void SmartRefresh();
        
        [DispId(206)]
        void FullRefresh();
        
        [DispId(207)]
        void Clear();
        
        [DispId(208)]
        void SelectAll();
        
        /// <summary>
        /// Filename goes in as a BSTR, and the VARIANT_BOOL result is converted back to a managed
        /// bool.
        /// </summary>
        [DispId(209)]
        bool IsItemInList([In, MarshalAs(UnmanagedType.BStr)] string Filename);
        
        [DispId(210)]
        bool InvokeContextMenuCommand([In, MarshalAs(UnmanagedType.BStr)] string Command);
        
        [DispId(211)]
        void DeleteItem([In, MarshalAs(UnmanagedType.BStr)] string Filename);
        
        /// <summary>
        /// get_Font, let_Font and set_Font all share DispId -512, so through IDispatch they address
        /// one Font property. let_Font passes the font interface by value and set_Font passes it by
        /// reference. They stay separate methods because each takes its own vtable slot.
        /// </summary>
        [DispId(-512)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [return: ComAliasName("stdole.IFontDisp")]
        stdole.IFontDisp get_Font();

        [DispId(-512)]
        void let_Font(
                [In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Value);

        [DispId(-512)]
        void set_Font(
                [In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IFontDisp")] ref stdole.IFontDisp Value);
        
        [DispId(237)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetSearchString();
        
        /// <summary>
        /// Only the int result is declared here; its unit is not stated.
        /// </summary>
        [DispId(238)]
        int StringWidth([In, MarshalAs(UnmanagedType.BStr)] string S);
        
        [DispId(239)]
        bool AlphaSort();
        
        /// <summary>
        /// TxListArrangement marshals as its underlying integer. IJamFileListX.Arrange takes a
        /// different enum, TListArrangement, so values must not be mixed between the two.
        /// </summary>
        [DispId(240)]
        void Arrange([In] TxListArrangement Code);
        
        [DispId(241)]
        void ClearSelection();
        
        [DispId(242)]
        void DeleteSelected();

        [DispId(243)]
        bool IsEditing();
        
        [DispId(244)]
        void Scroll([In] int DX, [In] int DY);
        
        [DispId(247)]
        void UpdateItems([In] int FirstIndex, [In] int LastIndex);
        
        [DispId(254)]
        void InitiateAction();
        
        /// <summary>
        /// The BSTR returned by the control is converted by the interop marshaler into a managed
        /// string.
        /// </summary>
        [DispId(229)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetFullPath([In] int Index);
        
        /// <summary>
        /// Paths is passed as an IStrings interface pointer rather than a managed collection, so
        /// the caller must supply an object that implements StdVCL.IStrings.
        /// </summary>
        [DispId(230)]
        void AddStrings([In, MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings Paths, [In] bool Checked);
        
        [DispId(255)]
        void UnCheckAll();
        
        /// <summary>
        /// x and y are plain ints. The result comes back as a BSTR string.
        /// </summary>
        [DispId(256)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ShowContextMenu([In] int x, [In] int y);
        
        [DispId(257)]
        void CancelEdit();

        /// <summary>
        /// Negative DispIds here are standard OLE stock ones: -514 for Enabled, -501 for Color and
        /// -512 for Font. Generic containers can therefore reach them by those well-known ids.
        /// </summary>
        [DispId(-514)]
        bool Enabled { get; [param: In] set; }

        /// <summary>
        /// uint matches the unsigned 32-bit OLE_COLOR form, so values with the high bit set do not
        /// turn negative.
        /// </summary>
        [DispId(-501)]
        uint Color { get; [param: In] set; }

        [DispId(203)]
        bool ReadOnly { get; [param: In] set; }

        [DispId(204)]
        bool MultiSelect { get; [param: In] set; }

        [DispId(212)]
        int SortColumn { get; [param: In] set; }

        [DispId(213)]
        bool ReverseSortOrder { get; [param: In] set; }

        /// <summary>
        /// The property has a getter only, so it gets just one vtable slot.
        /// </summary>
        [DispId(214)]
        string SelectedPath { [return: MarshalAs(UnmanagedType.BStr)] get; }

        [DispId(215)]
        int SelCount { get; }

        [DispId(216)]
        bool AutomaticRefresh { get; [param: In] set; }

        [DispId(217)]
        bool Details { get; [param: In] set; }

        [DispId(218)]
        bool Checkboxes { get; [param: In] set; }

        [DispId(219)]
        bool ShellContextMenu { get; [param: In] set; }

        [DispId(220)]
        TScrollStyle ScrollBars { get; [param: In] set; }

        [DispId(221)]
        bool UseSystemFont { get; [param: In] set; }

        [DispId(222)]
        bool OleDragDrop { get; [param: In] set; }

        [DispId(223)]
        TBorderStyle BorderStyle { get; [param: In] set; }

        /// <summary>
        /// CheckedDrives is read-only and returns an IStrings interface.
        /// </summary>
        [DispId(224)]
        StdVCL.IStrings CheckedDrives { [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(226)]
        int Selected { get; }

        [DispId(227)]
        bool HideSelection { get; [param: In] set; }

        [DispId(228)]
        StdVCL.IStrings SelectedPaths { [return: MarshalAs(UnmanagedType.Interface)] get; }

        /// <summary>
        /// Unlike the other list properties, ExcludeList has a setter, which takes an IStrings
        /// interface.
        /// </summary>
        [DispId(231)]
        StdVCL.IStrings ExcludeList { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        [DispId(232)]
        bool RowSelect { get; [param: In] set; }

        [DispId(233)]
        bool ShowColumnHeaders { get; [param: In] set; }

        [DispId(234)]
        bool Visible { get; [param: In] set; }

        [DispId(235)]
        bool HotTrack { get; [param: In] set; }

        [DispId(236)]
        bool FullDrag { get; [param: In] set; }

        [DispId(245)]
        bool FlatScrollBars { get; [param: In] set; }

        [DispId(246)]
        bool GridLines { get; [param: In] set; }

        [DispId(248)]
        int VisibleRowCount { get; }

        [DispId(249)]
        int ItemIndex { get; [param: In] set; }

        [DispId(250)]
        bool DoubleBuffered { get; [param: In] set; }

        [DispId(251)]
        bool AlignDisabled { get; }

        [DispId(252)]
        bool ShowShellObjectNames { get; [param: In] set; }

        [DispId(253)]
        uint StatusBarColor { get; [param: In] set; }

        /// <summary>
        /// Items is declared as an indexed getter method rather than a C# property. Its place as
        /// the last member fixes it to the final vtable slot, even though its DispId is 225.
        /// </summary>
        [DispId(225)]
        [return: MarshalAs(UnmanagedType.BStr)] string get_Items([In] int Index);
    }
    
    /// <summary>
    /// InterfaceIsIDispatch means the control calls a sink for these events only through
    /// IDispatch::Invoke. Each method is matched by DispId, so declaration order does not matter
    /// here, but DispIds and parameter types must match the control.
    /// </summary>
    [Guid("2FDD6E83-59B0-4F92-9979-FED6A9E5C79C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    public interface IJamDriveListEvents {
        
        /// <summary>
        /// PreserveSig keeps the signature exactly as written, with no HRESULT-to-exception
        /// rewriting. CanAdd is in/out, so whatever value the handler leaves in it is copied back
        /// to the caller.
        /// </summary>
        [PreserveSig]
        [DispId(201)]
        void OnAddPath(
                [In] [MarshalAs(UnmanagedType.BStr)] string Path, 
                [In] [Out] ref bool CanAdd);
        
        [PreserveSig]
        [DispId(202)]
        void OnCreateColumns();
        
        /// <summary>
        /// CheckState is a TxJamSelectionState enum passed as its underlying integer, next to the
        /// item's index and path.
        /// </summary>
        [PreserveSig]
        [DispId(203)]
        void OnCheckStateChanged(
                [In] int ItemIndex, 
                [In] [MarshalAs(UnmanagedType.BStr)] string Path, 
                [In] TxJamSelectionState CheckState);
        
        [PreserveSig]
        [DispId(204)]
        void OnMouseEnter();
        
        [PreserveSig]
        [DispId(205)]
        void OnMouseLeave();
        
        [PreserveSig]
        [DispId(206)]
        void OnClick();
        
        [PreserveSig]
        [DispId(207)]
        void OnDblClick();
        
        /// <summary>
        /// Key is a 16-bit value passed in/out, so a change the handler makes is copied back to the
        /// caller.
        /// </summary>
        [PreserveSig]
        [DispId(208)]
        void OnKeyPress([In] [Out] ref short Key);
        
        [PreserveSig]
        [DispId(209)]
        void OnResize();
        
        [PreserveSig]
        [DispId(210)]
        void OnColumnDragged();
        
        /// <summary>
        /// DroppedFiles arrives as an IStrings interface. ExecuteDrop is in/out, so the handler's
        /// final value is returned to the caller.
        /// </summary>
        [PreserveSig]
        [DispId(211)]
        void OnBeforeShellDrop(
                [In] [MarshalAs(UnmanagedType.BStr)] string DropTarget, 
                [In] [MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings DroppedFiles, 
                [In] [Out] ref bool ExecuteDrop);
        
        /// <summary>
        /// Operation is a TJamShellOperation enum, and Files and Destination describe the items
        /// involved.
        /// </summary>
        [PreserveSig]
        [DispId(212)]
        void OnOperation(
                [In] TJamShellOperation Operation, 
                [In] [MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings Files, 
                [In] [MarshalAs(UnmanagedType.BStr)] string Destination);
    }
    
    /// <summary>
    /// ComVisible(false) keeps these delegate types out of any type library exported from the
    /// assembly. Each one repeats the matching event method's parameters and marshaling exactly,
    /// including the ref parameters that carry a handler's answer back.
    /// </summary>
    [ComVisible(false)]
    public delegate void IJamDriveListEvents_OnAddPathEventHandler(
            [In] [MarshalAs(UnmanagedType.BStr)] string Path, 
            [In] [Out] ref bool CanAdd);

    [ComVisible(false)]
    public delegate void IJamDriveListEvents_OnCreateColumnsEventHandler();

    [ComVisible(false)]
    public delegate void IJamDriveListEvents_OnCheckStateChangedEventHandler(
            [In] int ItemIndex, 
            [In] [MarshalAs(UnmanagedType.BStr)] string Path, 
            [In] TxJamSelectionState CheckState);

    [ComVisible(false)]
    public delegate void IJamDriveListEvents_OnMouseEnterEventHandler();

    [ComVisible(false)]
    public delegate void IJamDriveListEvents_OnMouseLeaveEventHandler();

    [ComVisible(false)]
    public delegate void IJamDriveListEvents_OnClickEventHandler();

    [ComVisible(false)]
    public delegate void IJamDriveListEvents_OnDblClickEventHandler();

    /// <summary>
    /// The ref short matches OnKeyPress, so a handler bound to this delegate can change the key
    /// value the same way the sink method can.
    /// </summary>
    [ComVisible(false)]
    public delegate void IJamDriveListEvents_OnKeyPressEventHandler(
            [In] [Out] ref short Key);

    [ComVisible(false)]
    public delegate void IJamDriveListEvents_OnResizeEventHandler();

    [ComVisible(false)]
    public delegate void IJamDriveListEvents_OnColumnDraggedEventHandler();

    /// <summary>
    /// The signature mirrors OnBeforeShellDrop, including the in/out ExecuteDrop flag.
    /// </summary>
    [ComVisible(false)]
    public delegate void IJamDriveListEvents_OnBeforeShellDropEventHandler(
            [In] [MarshalAs(UnmanagedType.BStr)] string DropTarget, 
            [In] [MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings DroppedFiles, 
            [In] [Out] ref bool ExecuteDrop);

    [ComVisible(false)]
    public delegate void IJamDriveListEvents_OnOperationEventHandler(
            [In] TJamShellOperation Operation, 
            [In] [MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings Files, 
            [In] [MarshalAs(UnmanagedType.BStr)] string Destination);

    /// <summary>
    /// This is also dual by default, so the vtable follows declaration order. That is why 268–270
    /// and 220 sit among the 200s and -552 appears mid-list; moving a member breaks early-bound
    /// calls.
    /// </summary>
    [ComImport()]
    [Guid("42DDA7D2-E005-4715-AA40-437D1DE167D3")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IJamFileListX {
        
        [DispId(201)]
        void Add([In, MarshalAs(UnmanagedType.BStr)] string Path);
        
        [DispId(202)]
        void Search([In, MarshalAs(UnmanagedType.BStr)] string Path);
        
        [DispId(203)]
        void Stop();
        
        [DispId(204)]
        void Clear();
        
        [DispId(230)]
        bool AlphaSort();
        
        /// <summary>
        /// Arrange takes TListArrangement here, not the TxListArrangement used by IJamDriveList.
        /// </summary>
        [DispId(231)]
        void Arrange([In] TListArrangement Code);
        
        [DispId(232)]
        void ClearSelection();
        
        [DispId(233)]
        void DeleteSelected();
        
        [DispId(234)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetSearchString();
        
        [DispId(235)]
        bool IsEditing();
        
        [DispId(236)]
        void SelectAll();
        
        [DispId(237)]
        void Scroll([In] int DX, [In] int DY);
        
        [DispId(242)]
        int StringWidth([In, MarshalAs(UnmanagedType.BStr)] string S);
        
        [DispId(243)]
        void UpdateItems([In] int FirstIndex, [In] int LastIndex);
        
        /// <summary>
        /// -552 is the standard OLE stock DispId for an About box.
        /// </summary>
        [DispId(-552)]
        void AboutBox();
        
        /// <summary>
        /// FHidden hides the method from type-library browsers. The result comes back as IUnknown
        /// marshaled to object, with no more specific type declared.
        /// </summary>
        [DispId(216)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        object GetDelphiControl();
        
        [DispId(221)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetFullPath([In] int Index);
        
        [DispId(222)]
        bool IsItemInList([In, MarshalAs(UnmanagedType.BStr)] string Filename);
        
        [DispId(268)]
        void FullRefresh();
        
        [DispId(269)]
        void SmartRefresh();
        
        [DispId(270)]
        bool InvokeContextMenuCommand([In, MarshalAs(UnmanagedType.BStr)] string Command);
        
        [DispId(220)]
        void DeleteItem([In, MarshalAs(UnmanagedType.BStr)] string Filename);
        
        /// <summary>
        /// let_Font shares DispId 251 with the Font property declared later, so both reach one
        /// property through IDispatch. Each still takes its own vtable slot at its own position.
        /// </summary>
        [DispId(251)]
        void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Value);
        
        [DispId(257)]
        void CheckAll();
        
        [DispId(258)]
        void UnCheckAll();
        
        [DispId(260)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ShowContextMenu([In] int x, [In] int y);
        
        [DispId(261)]
        void CancelEdit();

        [DispId(-514)]
        bool Enabled { get; [param: In] set; }

        [DispId(-501)]
        uint Color { get; [param: In] set; }

        [DispId(205)]
        int SortColumn { get; [param: In] set; }

        [DispId(206)]
        bool ReverseSortOrder { get; [param: In] set; }

        [DispId(207)]
        bool Details { get; [param: In] set; }

        [DispId(208)]
        bool ShellContextMenu { get; [param: In] set; }

        [DispId(209)]
        bool Thumbnails { get; [param: In] set; }

        [DispId(210)]
        int ThumbnailHeight { get; [param: In] set; }

        [DispId(211)]
        int ThumbnailWidth { get; [param: In] set; }

        [DispId(212)]
        bool OleDragDrop { get; [param: In] set; }

        [DispId(213)]
        bool AutomaticRefresh { get; [param: In] set; }

        [DispId(214)]
        TBorderStyle BorderStyle { get; [param: In] set; }

        /// <summary>
        /// ShellLink gets and sets a JamShellLink interface reference, marshaled as an interface
        /// pointer in both directions.
        /// </summary>
        [DispId(215)]
        JamShellLink ShellLink { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        [DispId(217)]
        int ItemsCount { get; }

        [DispId(218)]
        bool HideSelection { get; [param: In] set; }

        /// <summary>
        /// SearchOptions is get-only: callers receive a JamSearchOptions interface and cannot
        /// replace it.
        /// </summary>
        [DispId(219)]
        JamSearchOptions SearchOptions { [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(223)]
        bool ReadOnly { get; [param: In] set; }

        [DispId(224)]
        bool RowSelect { get; [param: In] set; }

        [DispId(225)]
        bool ShowColumnHeaders { get; [param: In] set; }

        [DispId(226)]
        TViewStyle ViewStyle { get; [param: In] set; }

        [DispId(227)]
        bool Visible { get; [param: In] set; }

        [DispId(228)]
        bool HotTrack { get; [param: In] set; }

        [DispId(229)]
        bool FullDrag { get; [param: In] set; }

        [DispId(238)]
        bool Checkboxes { get; [param: In] set; }

        [DispId(239)]
        bool FlatScrollBars { get; [param: In] set; }

        [DispId(240)]
        bool GridLines { get; [param: In] set; }

        [DispId(241)]
        int SelCount { get; }

        [DispId(244)]
        int VisibleRowCount { get; }

        [DispId(245)]
        bool MultiSelect { get; [param: In] set; }

        [DispId(246)]
        int ItemIndex { get; [param: In] set; }

        [DispId(247)]
        bool DoubleBuffered { get; [param: In] set; }

        [DispId(249)]
        int Selected { get; }

        [DispId(250)]
        TScrollStyle ScrollBars { get; [param: In] set; }

        [DispId(251)]
        stdole.IFontDisp Font { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        [DispId(252)]
        bool UseSystemFont { get; [param: In] set; }

        /// <summary>
        /// TJamCopyMode marshals as its underlying integer.
        /// </summary>
        [DispId(253)]
        TJamCopyMode CopyMode { get; [param: In] set; }

        [DispId(254)]
        string SelectedPath { [return: MarshalAs(UnmanagedType.BStr)] get; }

        [DispId(255)]
        StdVCL.IStrings SelectedPaths { [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(256)]
        bool ShowOverlayIcons { get; [param: In] set; }

        [DispId(259)]
        bool CheckIfExists { get; [param: In] set; }

        /// <summary>
        /// Items is again an indexed getter method placed last, so its vtable slot follows every
        /// property, whatever its DispId of 248.
        /// </summary>
        [DispId(248)]
        [return: MarshalAs(UnmanagedType.BStr)] string get_Items([In] int Index);
    }
    
    /// <summary>
    /// The event sink is dispatch-only, like IJamDriveListEvents, so methods are matched by DispId
    /// alone. Its DispIds differ from the drive list's, so a sink cannot be shared between the two
    /// controls.
    /// </summary>
    [ComImport()]
    [Guid("D6B536F8-B3DC-49BE-9F20-948F3CD11B0A")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IJamFileListXEvents {
        
        [PreserveSig]
        [DispId(201)]
        void OnCreateColumns();
        
        [PreserveSig]
        [DispId(202)]
        void OnClick();
        
        [PreserveSig]
        [DispId(203)]
        void OnDblClick();
        
        [PreserveSig]
        [DispId(204)]
        void OnKeyPress([In] [Out] ref short Key);
        
        [PreserveSig]
        [DispId(205)]
        void OnResize();
        
        [PreserveSig]
        [DispId(206)]
        void OnColumnDragged();
        
        /// <summary>
        /// OnEndSearch takes no arguments. It and OnSearchProgress are the only events in either
        /// sink that carry search-related names.
        /// </summary>
        [PreserveSig]
        [DispId(207)]
        void OnEndSearch();
        
        /// <summary>
        /// Path arrives as a BSTR converted to a managed string.
        /// </summary>
        [PreserveSig]
        [DispId(208)]
        void OnSearchProgress([In] [MarshalAs(UnmanagedType.BStr)] string Path);
        
        /// <summary>
        /// CanAdd is in/out, so the handler's value for ItemFullPath is copied back to the control.
        /// </summary>
        [PreserveSig]
        [DispId(209)]
        void OnAddItem(
                [In] [MarshalAs(UnmanagedType.BStr)] string ItemFullPath, 
                [In] [Out] ref bool CanAdd);
        
        [PreserveSig]
        [DispId(210)]
        void OnBeforeShellDrop(
                [In] [MarshalAs(UnmanagedType.BStr)] string DropTarget, 
                [In] [MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings DroppedFiles, 
                [In] [Out] ref bool ExecuteDrop);
        
        [PreserveSig]
        [DispId(211)]
        void OnOperation(
                [In] TJamShellOperation Operation, 
                [In] [MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings Files, 
                [In] [MarshalAs(UnmanagedType.BStr)] string Destination);
        
        [PreserveSig]
        [DispId(212)]
        void OnMouseLeave();
        
        [PreserveSig]
        [DispId(213)]
        void OnMouseEnter();
    }
    
    /// <summary>
    /// These delegates copy their IJamFileListXEvents methods parameter for parameter, with
    /// ComVisible(false) keeping them out of exported type libraries.
    /// </summary>
    [ComVisible(false)]
    public delegate void IJamFileListXEvents_OnClickEventHandler();

    /// <summary>
    /// The ref bool matches OnAddItem, so a handler's CanAdd value is returned the same way.
    /// </summary>
    [ComVisible(false)]
    public delegate void IJamFileListXEvents_OnAddItemEventHandler(
            [In] [MarshalAs(UnmanagedType.BStr)] string ItemFullPath, 
            [In] [Out] ref bool CanAdd);

    [ComVisible(false)]
    public delegate void IJamFileListXEvents_OnBeforeShellDropEventHandler(
            [In] [MarshalAs(UnmanagedType.BStr)] string DropTarget, 
            [In] [MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings DroppedFiles, 
            [In] [Out] ref bool ExecuteDrop);
}
