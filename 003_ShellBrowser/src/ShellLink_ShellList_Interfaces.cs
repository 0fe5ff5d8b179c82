/*
 * Declares managed COM interop types for two objects: one with register and unregister methods for
 * list, tree, combo, thumbnail and file-list objects, and one list object with navigation,
 * selection, sorting and display settings. Outgoing calls go through IJamShellLinkX and
 * IJamShellList, whose members the runtime can bind both to vtable slots in declaration order and
 * to dispatch calls by DispId. Incoming notifications arrive through the dispatch-only event
 * interfaces, where only the DispId and the argument types decide which method runs. Each event
 * method has a matching ComVisible(false) delegate with the same parameters for managed handlers.
 */
using System;
using System.Runtime.InteropServices;

namespace ShellBrowser
{
    /// <summary>
    /// With no InterfaceType attribute, a ComImport interface is treated as dual. Calls can
    /// therefore bind through vtable slots taken from declaration order. The DispIds here run out
    /// of numeric order (AboutBox at -552 sits between 220 and 202), so the members must not be
    /// reordered to sort them by DispId. The GUID must equal the interface ID the object answers to
    /// in QueryInterface.
    /// </summary>
    [ComImport]
    [Guid("6C5AEF4E-1B31-4CF2-802C-96A62E11F3F9")]
    [TypeLibType((short)4160)]
    public interface IJamShellLinkX
    {
        /// <summary>
        /// Register and Unregister come in pairs for each object kind, and both members of a pair
        /// take the same parameter type. The argument is marshaled as a COM interface pointer, not
        /// as a variant.
        /// </summary>
        [DispId(213)]
        void RegisterShellList([In][MarshalAs(UnmanagedType.Interface)] JamShellList ShellList);

        [DispId(214)]
        void UnregisterShellList([In][MarshalAs(UnmanagedType.Interface)] JamShellList ShellList);

        [DispId(215)]
        void RegisterShellTree([In][MarshalAs(UnmanagedType.Interface)] JamShellTree ShellTree);

        [DispId(216)]
        void UnregisterShellTree([In][MarshalAs(UnmanagedType.Interface)] JamShellTree ShellTree);

        [DispId(217)]
        void RegisterShellCombo([In][MarshalAs(UnmanagedType.Interface)] JamShellCombo ShellCombo);

        [DispId(218)]
        void UnregisterShellCombo([In][MarshalAs(UnmanagedType.Interface)] JamShellCombo ShellCombo);

        [DispId(219)]
        void RegisterThumbnailImage([In][MarshalAs(UnmanagedType.Interface)] JamThumbnailImage ThumbnailImage);

        [DispId(220)]
        void UnregisterThumbnailImage([In][MarshalAs(UnmanagedType.Interface)] JamThumbnailImage ThumbnailImage);

        /// <summary>
        /// -552 is the stock OLE DispId for an about box. IJamShellList.AboutBox uses the same
        /// number, which is allowed because a DispId only has to be unique within one interface.
        /// </summary>
        [DispId(-552)]
        void AboutBox();

        [DispId(202)]
        void RegisterFileList([In][MarshalAs(UnmanagedType.Interface)] JamFileList FileList);

        [DispId(204)]
        void UnregisterFileList([In][MarshalAs(UnmanagedType.Interface)] JamFileList FileList);

        /// <summary>
        /// GoUp, FullRefresh and SmartRefresh also exist on IJamShellList, but there they use
        /// DispIds 201, 233 and 208. Each interface must be called with its own numbers.
        /// </summary>
        [DispId(222)]
        void GoUp();

        [DispId(223)]
        void FullRefresh();

        [DispId(224)]
        void SmartRefresh();

        [DispId(225)]
        void SelectAll();
    }

    /// <summary>
    /// Declared InterfaceIsIDispatch, so the source reaches these methods only through
    /// IDispatch.Invoke, matched by DispId. Declaration order has no effect here, but each DispId
    /// and parameter list must stay as the source fires them.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [Guid("00593254-4F14-4076-9AC5-5698E6F19B79")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IJamShellLinkXEvents
    {
        [PreserveSig]
        [DispId(201)]
        void OnChange();
    }

    /// <summary>
    /// Takes no arguments and returns nothing, like IJamShellLinkXEvents.OnChange.
    /// ComVisible(false) keeps it out of any type library exported from this assembly.
    /// </summary>
    [ComVisible(false)]
    public delegate void IJamShellLinkXEvents_OnChangeEventHandler();

    /// <summary>
    /// Also dual by default, so declaration order fixes the vtable layout. That is why the DispIds
    /// jump around, for example 226 after 268 and 259 placed last. Inserting, removing or moving a
    /// member shifts every later slot.
    /// </summary>
    [ComImport]
    [TypeLibType((short)4160)]
    [Guid("65A4B042-43DE-474A-A3CC-96099507F958")]
    public interface IJamShellList
    {
        [DispId(201)]
        void GoUp();

        [DispId(202)]
        bool CreateDir([In][MarshalAs(UnmanagedType.BStr)] string Name,
            [In] bool EditMode);

        [DispId(203)]
        bool InvokeCommandOnSelected([In][MarshalAs(UnmanagedType.BStr)] string Command);

        [DispId(204)]
        bool InvokeCommandOnFolder([In][MarshalAs(UnmanagedType.BStr)] string Command);

        [DispId(205)]
        TJamSelectionState GetItemSelectionState([In] int i);

        [DispId(208)]
        void SmartRefresh();

        [DispId(241)]
        bool AlphaSort();

        [DispId(242)]
        void Arrange([In] TListArrangement Code);

        [DispId(243)]
        void Clear();

        [DispId(244)]
        void ClearSelection();

        [DispId(245)]
        void DeleteSelected();

        [DispId(246)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetSearchString();

        [DispId(247)]
        bool IsEditing();

        [DispId(248)]
        void SelectAll();

        [DispId(249)]
        void Scroll([In] int DX,
            [In] int DY);

        [DispId(253)]
        int StringWidth([In][MarshalAs(UnmanagedType.BStr)] string S);

        [DispId(254)]
        void UpdateItems([In] int FirstIndex,
            [In] int LastIndex);

        [DispId(-552)]
        void AboutBox();

        [DispId(267)]
        void SetShellLink([In][MarshalAs(UnmanagedType.Interface)] JamShellLink Param1);

        /// <summary>
        /// Returns the underlying control's raw IUnknown as an object. The caller receives a
        /// runtime callable wrapper and must cast it to an interface it knows before use.
        /// </summary>
        [DispId(268)]
        [TypeLibFunc((short)64)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        object GetDelphiControl();

        /// <summary>
        /// UnmanagedType.Struct on an object return means the value comes back as a VARIANT. The
        /// caller gets whatever boxed type the control puts in it and should check the type before
        /// casting.
        /// </summary>
        [DispId(226)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object SelectedFilesSize();

        [DispId(227)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetFullPath([In] int Index);

        [DispId(233)]
        void FullRefresh();

        [DispId(234)]
        TJamShellFolder IsSpecialObject([In] int Index);

        /// <summary>
        /// let_Font and the Font property share DispId -512, the stock font id. They remain
        /// separate vtable entries: let_Font is a by-value assignment method, while the property
        /// has its own getter and setter slots.
        /// </summary>
        [DispId(-512)]
        void let_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName(@"stdole.IFontDisp")] stdole.IFontDisp Value);

        [DispId(230)]
        int FindCaption([In][MarshalAs(UnmanagedType.BStr)] string Value);

        [DispId(263)]
        bool IsFolder([In] int Index);

        [DispId(280)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ShowContextMenu([In] int x,
            [In] int y);

        [DispId(281)]
        void CancelEdit();

        /// <summary>
        /// Enabled (-514) and Color (-501) use stock OLE DispIds, so containers can set them
        /// generically without knowing this interface.
        /// </summary>
        [DispId(-514)]
        bool Enabled { get; [param: In] set; }

        [DispId(-512)]
        stdole.IFontDisp Font { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        [DispId(-501)]
        uint Color { get; [param: In] set; }

        [DispId(206)]
        int SortColumn { get; [param: In] set; }

        [DispId(207)]
        bool ReverseSortOrder { get; [param: In] set; }

        [DispId(209)]
        bool Details { get; [param: In] set; }

        [DispId(210)]
        bool FileSystemOnly { get; [param: In] set; }

        [DispId(211)]
        string Filter { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(212)]
        string Path { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(213)]
        TJamShellFolder SpecialFolder { get; [param: In] set; }

        [DispId(214)]
        bool OleDragDrop { get; [param: In] set; }

        [DispId(215)]
        bool ShellContextMenu { get; [param: In] set; }

        [DispId(216)]
        bool ShowFolders { get; [param: In] set; }

        [DispId(217)]
        bool ShowParentFolder { get; [param: In] set; }

        [DispId(218)]
        bool Thumbnails { get; [param: In] set; }

        [DispId(219)]
        TViewStyle ViewStyle { get; [param: In] set; }

        [DispId(220)]
        bool CreateLinkOnDrop { get; [param: In] set; }

        [DispId(221)]
        bool Checkboxes { get; [param: In] set; }

        [DispId(222)]
        int ThumbnailHeight { get; [param: In] set; }

        [DispId(223)]
        int ThumbnailWidth { get; [param: In] set; }

        /// <summary>
        /// Get-only, and it returns a StdVCL.IStrings interface rather than a managed collection.
        /// Entries are read through that interface's own members, and what comes back is a COM
        /// reference, not a copied array.
        /// </summary>
        [DispId(224)]
        StdVCL.IStrings SelectedFiles { [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(225)]
        TBorderStyle BorderStyle { get; [param: In] set; }

        [DispId(228)]
        short DragCursor { get; [param: In] set; }

        [DispId(229)]
        bool HideSelection { get; [param: In] set; }

        /// <summary>
        /// ItemsCount, SelCount, VisibleRowCount and Selected have getters only. Code cannot assign
        /// them through this interface.
        /// </summary>
        [DispId(231)]
        int ItemsCount { get; }

        [DispId(232)]
        bool MultiSelect { get; [param: In] set; }

        [DispId(235)]
        bool ReadOnly { get; [param: In] set; }

        [DispId(236)]
        bool RowSelect { get; [param: In] set; }

        [DispId(237)]
        bool ShowColumnHeaders { get; [param: In] set; }

        [DispId(238)]
        bool Visible { get; [param: In] set; }

        [DispId(239)]
        bool HotTrack { get; [param: In] set; }

        [DispId(240)]
        bool FullDrag { get; [param: In] set; }

        [DispId(250)]
        bool FlatScrollBars { get; [param: In] set; }

        [DispId(251)]
        bool GridLines { get; [param: In] set; }

        [DispId(252)]
        int SelCount { get; }

        [DispId(255)]
        int VisibleRowCount { get; }

        [DispId(256)]
        int ItemIndex { get; [param: In] set; }

        [DispId(257)]
        bool DoubleBuffered { get; [param: In] set; }

        /// <summary>
        /// Set-only. The string can be written, but this interface offers no way to read it back,
        /// so a caller that needs the current value must keep its own copy.
        /// </summary>
        [DispId(258)]
        string BackgroundImage { [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(260)]
        int HoverTime { get; [param: In] set; }

        [DispId(261)]
        bool UseSystemFont { get; [param: In] set; }

        [DispId(262)]
        TJamCopyMode CopyMode { get; [param: In] set; }

        [DispId(264)]
        bool ShowOverlayIcons { get; [param: In] set; }

        [DispId(265)]
        TJamBackgroundImageStyle BackgroundImageStyle { get; [param: In] set; }

        [DispId(266)]
        int Selected { get; }

        /// <summary>
        /// This setter (DispId 269) and the SetShellLink method (DispId 267) both accept a
        /// JamShellLink. They are still distinct members with separate DispIds and vtable slots.
        /// </summary>
        [DispId(269)]
        JamShellLink ShellLink { [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        [DispId(270)]
        bool AutomaticRefresh { get; [param: In] set; }

        [DispId(271)]
        bool ShowNetHood { get; [param: In] set; }

        [DispId(272)]
        bool ShowRecycleBin { get; [param: In] set; }

        [DispId(273)]
        bool ShowErrorMessages { get; [param: In] set; }

        [DispId(274)]
        bool ShowHidden { get; [param: In] set; }

        [DispId(275)]
        bool ShowFiles { get; [param: In] set; }

        [DispId(276)]
        bool ShowContextMenuOnTop { get; [param: In] set; }

        [DispId(277)]
        bool ColorCompressed { get; [param: In] set; }

        [DispId(278)]
        bool NoFillOnStartup { get; [param: In] set; }

        [DispId(279)]
        bool ColorEncrypted { get; [param: In] set; }

        /// <summary>
        /// An indexed read exposed as a plain method, because C# interfaces cannot declare named
        /// indexed properties. It returns the string for Index as a BSTR. Its position at the end
        /// fixes its vtable slot after ColorEncrypted.
        /// </summary>
        [DispId(259)]
        [return: MarshalAs(UnmanagedType.BStr)] string get_Items([In] int Index);
    }

    /// <summary>
    /// Dispatch-only like IJamShellLinkXEvents, so only DispIds 201 to 216 and the parameter types
    /// matter when the source fires these.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [Guid("E5D831C8-CE00-42AF-988A-1B2354C34028")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IJamShellListEvents
    {
        [PreserveSig]
        [DispId(201)]
        void OnPopulated();

        [PreserveSig]
        [DispId(202)]
        void OnCreateColumns();

        /// <summary>
        /// An [In][Out] ref bool lets the handler write a value that is marshaled back to the
        /// caller when the method returns. OnAddItem and OnBeforeShellDrop use the same pattern,
        /// and OnKeyPress uses it for a short.
        /// </summary>
        [PreserveSig]
        [DispId(203)]
        void OnContextMenuSelect([In][MarshalAs(UnmanagedType.BStr)] string Command,
            [In][Out] ref bool execute);

        /// <summary>
        /// ItemIndex and Path both arrive together, so a handler can use either without a second
        /// call into the list. CheckState uses the same enum that GetItemSelectionState returns.
        /// </summary>
        [PreserveSig]
        [DispId(204)]
        void OnCheckStateChanged([In] int ItemIndex,
            [In][MarshalAs(UnmanagedType.BStr)] string Path,
            [In] TJamSelectionState CheckState);

        [PreserveSig]
        [DispId(205)]
        void OnClick();

        [PreserveSig]
        [DispId(206)]
        void OnDblClick();

        [PreserveSig]
        [DispId(207)]
        void OnKeyPress([In][Out] ref short Key);

        [PreserveSig]
        [DispId(208)]
        void OnResize();

        [PreserveSig]
        [DispId(209)]
        void OnColumnDragged();

        [PreserveSig]
        [DispId(210)]
        void OnPathChanged();

        [PreserveSig]
        [DispId(211)]
        void OnAddItem([In][MarshalAs(UnmanagedType.BStr)] string ItemFullPath,
            [In][Out] ref bool CanAdd);

        /// <summary>
        /// DroppedFiles arrives as a StdVCL.IStrings interface reference, not a copied list. The
        /// handler's value for ExecuteDrop is marshaled back when it returns.
        /// </summary>
        [PreserveSig]
        [DispId(212)]
        void OnBeforeShellDrop([In][MarshalAs(UnmanagedType.BStr)] string DropTarget,
            [In][MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings DroppedFiles,
            [In][Out] ref bool ExecuteDrop);

        /// <summary>
        /// Unlike the other event methods that receive a list, this one has no ref flag. The
        /// handler is only informed and cannot write a result back.
        /// </summary>
        [PreserveSig]
        [DispId(213)]
        void OnOperation([In] TJamShellOperation Operation,
            [In][MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings Files,
            [In][MarshalAs(UnmanagedType.BStr)] string Destination);

        [PreserveSig]
        [DispId(214)]
        void OnMouseEnter();

        [PreserveSig]
        [DispId(215)]
        void OnMouseLeave();

        [PreserveSig]
        [DispId(216)]
        void OnBeforeFullRefresh();
    }

    /// <summary>
    /// The delegates below appear in alphabetical order, one for each of the sixteen
    /// IJamShellListEvents methods. Each has exactly the parameters and marshaling attributes of
    /// the event method with the same suffix, so a handler receives the arguments unchanged.
    /// </summary>
    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnAddItemEventHandler(
        [In][MarshalAs(UnmanagedType.BStr)] string ItemFullPath,
        [In][Out] ref bool CanAdd);

    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnBeforeFullRefreshEventHandler();

    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnBeforeShellDropEventHandler(
        [In][MarshalAs(UnmanagedType.BStr)] string DropTarget,
        [In][MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings DroppedFiles,
        [In][Out] ref bool ExecuteDrop);

    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnCheckStateChangedEventHandler(
        [In] int ItemIndex,
        [In][MarshalAs(UnmanagedType.BStr)] string Path,
        [In] TJamSelectionState CheckState);

    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnClickEventHandler();

    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnColumnDraggedEventHandler();

    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnContextMenuSelectEventHandler(
        [In][MarshalAs(UnmanagedType.BStr)] string Command,
        [In][Out] ref bool execute);

    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnCreateColumnsEventHandler();

    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnDblClickEventHandler();

    /// <summary>
    /// Key is a short passed by reference, so the handler can replace the key value that is
    /// marshaled back to the control.
    /// </summary>
    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnKeyPressEventHandler([In][Out] ref short Key);

    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnMouseEnterEventHandler();

    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnMouseLeaveEventHandler();

    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnOperationEventHandler(
        [In] TJamShellOperation Operation,
        [In][MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings Files,
        [In][MarshalAs(UnmanagedType.BStr)] string Destination);

    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnPathChangedEventHandler();

    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnPopulatedEventHandler();

    [ComVisible(false)]
    public delegate void IJamShellListEvents_OnResizeEventHandler();
}
