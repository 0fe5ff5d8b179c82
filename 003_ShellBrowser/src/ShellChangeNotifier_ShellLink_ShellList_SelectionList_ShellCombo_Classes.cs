/*
 * Declares .NET wrapper classes for a set of COM shell-browsing controls: a change notifier, a
 * link object, a shell list view, a selection list and a folder combo box. Managed code creates
 * these classes and calls them through their dispatch ids. Every member is extern and marked for
 * runtime implementation, so the CLR forwards each call, property access and event subscription to
 * the underlying COM object, and no C# logic runs here. The link class takes list, tree, combo,
 * file list and thumbnail instances through register and unregister pairs, while the list and
 * combo receive a link back through SetShellLink or a write-only ShellLink property. Events come
 * from the source interface named on each class and reach .NET handlers through the matching
 * _Event interface.
 */
namespace ShellBrowser
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using stdole;

    /// <summary>
    /// Wraps the change notifier COM class; the attribute string is a null-delimited list of source
    /// interface names, here holding only the events interface that supplies OnChange.
    /// </summary>
    [ComImport, Guid("4DC01CEA-D6BA-4A2B-B0BF-479E6CD0DCB1"), TypeLibType((short) 0x26), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("ShellBrowser.IJamShellChangeNotifierXEvents\0\0")]
    public class JamShellChangeNotifierClass : IJamShellChangeNotifierX, JamShellChangeNotifier, IJamShellChangeNotifierXEvents_Event
    {
        /// <summary>
        /// Adding a handler makes the runtime advise a sink on the COM object's connection point,
        /// and removing the handler undoes that; the wrapper must stay alive for handlers to keep
        /// firing.
        /// </summary>
        public virtual extern event IJamShellChangeNotifierXEvents_OnChangeEventHandler OnChange;

        /// <summary>
        /// Takes one TNotificationEvent value and returns a bool straight from the COM call; it
        /// pairs with SetNotificationEvent, which takes the same event argument plus the flag to
        /// apply.
        /// </summary>
        [DispId(0xcc), TypeLibFunc((short) 0x40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool GetNotificationEvent([In] TNotificationEvent Event);
        /// <summary>
        /// Both arguments are passed by value into the dispatch call; nothing on the .NET side
        /// records the flag, so reading it back means calling GetNotificationEvent.
        /// </summary>
        [DispId(0xce), TypeLibFunc((short) 0x40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetNotificationEvent([In] TNotificationEvent Event, [In] bool Include);
    }

    /// <summary>
    /// Wraps the link object that the other controls attach to; its register methods are typed on
    /// the COM interfaces (JamShellList, JamShellTree and so on) rather than on the wrapper
    /// classes, so any object exposing those interfaces can be passed.
    /// </summary>
    [ComImport, Guid("A8B02DCA-7648-46D6-95A8-B84EC80CA49D"), TypeLibType((short) 0x22), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("ShellBrowser.IJamShellLinkXEvents\0\0")]
    public class JamShellLinkClass : IJamShellLinkX, JamShellLink, IJamShellLinkXEvents_Event
    {
        /// <summary>
        /// Raised from IJamShellLinkXEvents; subscribing follows the same connection-point rules as
        /// the notifier's OnChange.
        /// </summary>
        public virtual extern event IJamShellLinkXEvents_OnChangeEventHandler OnChange;

        /// <summary>
        /// The list is marshalled as an interface pointer, so the link receives the same COM object
        /// that the list wrapper holds; UnregisterShellList takes the same argument to detach it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xd5)]
        public virtual extern void RegisterShellList([In, MarshalAs(UnmanagedType.Interface)] JamShellList ShellList);
        /// <summary>
        /// DispId -552 is the standard OLE about-box id, which the list and combo classes use as
        /// well.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-552)]
        public virtual extern void AboutBox();
        /// <summary>
        /// Register and unregister calls come in pairs per control type (file list, shell list,
        /// tree, combo, thumbnail image), each pair with its own dispatch ids.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xca)]
        public virtual extern void RegisterFileList([In, MarshalAs(UnmanagedType.Interface)] JamFileList FileList);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xd7)]
        public virtual extern void RegisterShellTree([In, MarshalAs(UnmanagedType.Interface)] JamShellTree ShellTree);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xd8)]
        public virtual extern void UnregisterShellTree([In, MarshalAs(UnmanagedType.Interface)] JamShellTree ShellTree);
        [DispId(0xd6), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void UnregisterShellList([In, MarshalAs(UnmanagedType.Interface)] JamShellList ShellList);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xda)]
        public virtual extern void UnregisterShellCombo([In, MarshalAs(UnmanagedType.Interface)] JamShellCombo ShellCombo);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xd9)]
        public virtual extern void RegisterShellCombo([In, MarshalAs(UnmanagedType.Interface)] JamShellCombo ShellCombo);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xdb)]
        public virtual extern void RegisterThumbnailImage([In, MarshalAs(UnmanagedType.Interface)] JamThumbnailImage ThumbnailImage);
        /// <summary>
        /// SmartRefresh and FullRefresh take no arguments and are dispatched to the link itself;
        /// the list class has its own SmartRefresh and FullRefresh under different ids, so calling
        /// them on the link and on a list reaches different COM methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xe0)]
        public virtual extern void SmartRefresh();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xdf)]
        public virtual extern void FullRefresh();
        [DispId(0xdc), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void UnregisterThumbnailImage([In, MarshalAs(UnmanagedType.Interface)] JamThumbnailImage ThumbnailImage);
        [DispId(0xcc), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void UnregisterFileList([In, MarshalAs(UnmanagedType.Interface)] JamFileList FileList);
        /// <summary>
        /// GoUp here is the link's own method, separate from JamShellListClass.GoUp, which has a
        /// different dispatch id.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xde)]
        public virtual extern void GoUp();
        /// <summary>
        /// SelectAll on the link is a parameterless dispatch call distinct from the list's and
        /// combo's SelectAll.
        /// </summary>
        [DispId(0xe1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SelectAll();
    }

    /// <summary>
    /// Wraps the shell list view control: sixteen events, methods that address items by integer
    /// index, and a large set of dispatch properties for display, sorting, filtering and
    /// drag-and-drop options.
    /// </summary>
    [ComImport, Guid("9CDE10DA-6917-4FEA-9E89-9FBB451D8BC8"), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("ShellBrowser.IJamShellListEvents\0\0"), TypeLibType((short) 0x22)]
    public class JamShellListClass : IJamShellList, JamShellList, IJamShellListEvents_Event
    {
        /// <summary>
        /// Every event below comes from IJamShellListEvents; a handler only runs while it is
        /// subscribed and the wrapper is alive.
        /// </summary>
        public virtual extern event IJamShellListEvents_OnPopulatedEventHandler OnPopulated;
        public virtual extern event IJamShellListEvents_OnCreateColumnsEventHandler OnCreateColumns;
        public virtual extern event IJamShellListEvents_OnContextMenuSelectEventHandler OnContextMenuSelect;
        public virtual extern event IJamShellListEvents_OnCheckStateChangedEventHandler OnCheckStateChanged;
        public virtual extern event IJamShellListEvents_OnClickEventHandler OnClick;
        public virtual extern event IJamShellListEvents_OnDblClickEventHandler OnDblClick;
        public virtual extern event IJamShellListEvents_OnKeyPressEventHandler OnKeyPress;
        public virtual extern event IJamShellListEvents_OnResizeEventHandler OnResize;
        public virtual extern event IJamShellListEvents_OnColumnDraggedEventHandler OnColumnDragged;
        public virtual extern event IJamShellListEvents_OnPathChangedEventHandler OnPathChanged;
        public virtual extern event IJamShellListEvents_OnAddItemEventHandler OnAddItem;
        public virtual extern event IJamShellListEvents_OnBeforeShellDropEventHandler OnBeforeShellDrop;
        public virtual extern event IJamShellListEvents_OnOperationEventHandler OnOperation;
        public virtual extern event IJamShellListEvents_OnMouseEnterEventHandler OnMouseEnter;
        public virtual extern event IJamShellListEvents_OnMouseLeaveEventHandler OnMouseLeave;
        public virtual extern event IJamShellListEvents_OnBeforeFullRefreshEventHandler OnBeforeFullRefresh;

        /// <summary>
        /// Shares DispId -512 with the Font property, which gives callers a separate by-value put
        /// entry point for the font next to the property's own setter.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(-512)]
        public virtual extern void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] IFontDisp Value);
        /// <summary>
        /// The TListArrangement value is passed through unchanged to the control.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xf2)]
        public virtual extern void Arrange([In] TListArrangement Code);
        /// <summary>
        /// The bool result is returned as the COM call produced it.
        /// </summary>
        [DispId(0xf1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool AlphaSort();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xf5)]
        public virtual extern void DeleteSelected();
        [DispId(0xf4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ClearSelection();
        [DispId(0xf3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Clear();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-552)]
        public virtual extern void AboutBox();
        /// <summary>
        /// The caption is marshalled as a BSTR; the int result comes back without any translation
        /// in this class.
        /// </summary>
        [DispId(0xe6), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int FindCaption([In, MarshalAs(UnmanagedType.BStr)] string Value);
        /// <summary>
        /// Takes the text as a BSTR and returns the control's measured width as an int.
        /// </summary>
        [DispId(0xfd), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int StringWidth([In, MarshalAs(UnmanagedType.BStr)] string S);
        /// <summary>
        /// DX and DY are passed as plain ints, with no clamping in the wrapper.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xf9)]
        public virtual extern void Scroll([In] int DX, [In] int DY);
        [DispId(0xd0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SmartRefresh();
        /// <summary>
        /// FirstIndex and LastIndex go to the control as given; this class does not check them
        /// against ItemsCount.
        /// </summary>
        [DispId(0xfe), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void UpdateItems([In] int FirstIndex, [In] int LastIndex);
        /// <summary>
        /// EditMode is forwarded together with the folder name; the bool result is whatever the
        /// control reports.
        /// </summary>
        [DispId(0xca), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool CreateDir([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] bool EditMode);
        /// <summary>
        /// Returns TJamSelectionState, the same enum that JamSelectionListClass.IsPathSelected
        /// returns, so per-item states in the list and per-path states in a selection list can be
        /// compared directly.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xcd)]
        public virtual extern TJamSelectionState GetItemSelectionState([In] int i);
        /// <summary>
        /// SetShellLink and the write-only ShellLink property give the list its link under two
        /// different dispatch ids; neither route lets a caller read the link back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x10b)]
        public virtual extern void SetShellLink([In, MarshalAs(UnmanagedType.Interface)] JamShellLink Param1);
        /// <summary>
        /// The object is marshalled as a bare IUnknown and returned as object, so a caller has to
        /// cast it to a known interface before use.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc((short) 0x40), DispId(0x10c)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        public virtual extern object GetDelphiControl();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xf8)]
        public virtual extern void SelectAll();
        /// <summary>
        /// Index is forwarded without a range check here, as in GetFullPath and IsSpecialObject.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x107)]
        public virtual extern bool IsFolder([In] int Index);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xf6)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetSearchString();
        /// <summary>
        /// InvokeCommandOnSelected and InvokeCommandOnFolder both take a command string as a BSTR
        /// and return a bool, but they are separate dispatch methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xcb)]
        public virtual extern bool InvokeCommandOnSelected([In, MarshalAs(UnmanagedType.BStr)] string Command);
        /// <summary>
        /// The screen coordinates are passed as ints and the result comes back as a BSTR string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x118)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string ShowContextMenu([In] int x, [In] int y);
        [DispId(0xcc), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool InvokeCommandOnFolder([In, MarshalAs(UnmanagedType.BStr)] string Command);
        /// <summary>
        /// The return is marshalled as a VARIANT and arrives as a boxed object, so a caller must
        /// check its runtime type before converting it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xe2)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object SelectedFilesSize();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xc9)]
        public virtual extern void GoUp();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xf7)]
        public virtual extern bool IsEditing();
        /// <summary>
        /// Returns the path as a BSTR for the given item index.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xe3)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetFullPath([In] int Index);
        [DispId(0x119), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void CancelEdit();
        [DispId(0xe9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void FullRefresh();
        /// <summary>
        /// Returns a TJamShellFolder, the same enum type as the SpecialFolder property, so the
        /// result can be compared with that property.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xea)]
        public virtual extern TJamShellFolder IsSpecialObject([In] int Index);

        /// <summary>
        /// DispId -514 is the standard OLE Enabled id; the combo class uses the same id.
        /// </summary>
        [DispId(-514)]
        public virtual extern bool Enabled { get; [param: In] set; }

        /// <summary>
        /// The getter and setter marshal the font as an IFontDisp interface pointer, on the same
        /// DispId as let_Font.
        /// </summary>
        [DispId(-512)]
        public virtual extern stdole.IFontDisp Font { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        /// <summary>
        /// The color is a uint on the standard OLE background color id (-501), so values with the
        /// high bit set stay positive here.
        /// </summary>
        [DispId(-501)]
        public virtual extern uint Color { get; [param: In] set; }

        /// <summary>
        /// SortColumn and ReverseSortOrder are separate dispatch properties; setting one does not
        /// set the other on the .NET side.
        /// </summary>
        [DispId(206)]
        public virtual extern int SortColumn { get; [param: In] set; }

        [DispId(207)]
        public virtual extern bool ReverseSortOrder { get; [param: In] set; }

        [DispId(209)]
        public virtual extern bool Details { get; [param: In] set; }

        [DispId(210)]
        public virtual extern bool FileSystemOnly { get; [param: In] set; }

        /// <summary>
        /// The filter is exchanged as a BSTR in both directions.
        /// </summary>
        [DispId(211)]
        public virtual extern string Filter { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        /// <summary>
        /// Path (a string) and SpecialFolder (a TJamShellFolder) are independent dispatch
        /// properties.
        /// </summary>
        [DispId(212)]
        public virtual extern string Path { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(213)]
        public virtual extern TJamShellFolder SpecialFolder { get; [param: In] set; }

        [DispId(214)]
        public virtual extern bool OleDragDrop { get; [param: In] set; }

        [DispId(215)]
        public virtual extern bool ShellContextMenu { get; [param: In] set; }

        [DispId(216)]
        public virtual extern bool ShowFolders { get; [param: In] set; }

        [DispId(217)]
        public virtual extern bool ShowParentFolder { get; [param: In] set; }

        /// <summary>
        /// Thumbnails, ThumbnailHeight and ThumbnailWidth are separate properties; each is a plain
        /// get or set call on the control.
        /// </summary>
        [DispId(218)]
        public virtual extern bool Thumbnails { get; [param: In] set; }

        [DispId(219)]
        public virtual extern TViewStyle ViewStyle { get; [param: In] set; }

        [DispId(220)]
        public virtual extern bool CreateLinkOnDrop { get; [param: In] set; }

        [DispId(221)]
        public virtual extern bool Checkboxes { get; [param: In] set; }

        [DispId(222)]
        public virtual extern int ThumbnailHeight { get; [param: In] set; }

        [DispId(223)]
        public virtual extern int ThumbnailWidth { get; [param: In] set; }

        /// <summary>
        /// Read-only; returns a StdVCL IStrings interface pointer rather than a .NET collection.
        /// </summary>
        [DispId(224)]
        public virtual extern StdVCL.IStrings SelectedFiles { [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(225)]
        public virtual extern TBorderStyle BorderStyle { get; [param: In] set; }

        [DispId(228)]
        public virtual extern short DragCursor { get; [param: In] set; }

        [DispId(229)]
        public virtual extern bool HideSelection { get; [param: In] set; }

        /// <summary>
        /// Read-only count; the index-taking methods and get_Items do not check against it in this
        /// class.
        /// </summary>
        [DispId(231)]
        public virtual extern int ItemsCount { get; }

        [DispId(232)]
        public virtual extern bool MultiSelect { get; [param: In] set; }

        [DispId(235)]
        public virtual extern bool ReadOnly { get; [param: In] set; }

        [DispId(236)]
        public virtual extern bool RowSelect { get; [param: In] set; }

        [DispId(237)]
        public virtual extern bool ShowColumnHeaders { get; [param: In] set; }

        [DispId(238)]
        public virtual extern bool Visible { get; [param: In] set; }

        [DispId(239)]
        public virtual extern bool HotTrack { get; [param: In] set; }

        [DispId(240)]
        public virtual extern bool FullDrag { get; [param: In] set; }

        [DispId(250)]
        public virtual extern bool FlatScrollBars { get; [param: In] set; }

        [DispId(251)]
        public virtual extern bool GridLines { get; [param: In] set; }

        /// <summary>
        /// SelCount and Selected are read-only, while ItemIndex can also be set; all three are
        /// plain ints from the control.
        /// </summary>
        [DispId(252)]
        public virtual extern int SelCount { get; }

        [DispId(255)]
        public virtual extern int VisibleRowCount { get; }

        [DispId(256)]
        public virtual extern int ItemIndex { get; [param: In] set; }

        [DispId(257)]
        public virtual extern bool DoubleBuffered { get; [param: In] set; }

        /// <summary>
        /// Write-only: there is no getter, so the assigned image path cannot be read back through
        /// this wrapper.
        /// </summary>
        [DispId(258)]
        public virtual extern string BackgroundImage { [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(260)]
        public virtual extern int HoverTime { get; [param: In] set; }

        [DispId(261)]
        public virtual extern bool UseSystemFont { get; [param: In] set; }

        /// <summary>
        /// CopyMode uses the TJamCopyMode enum and is passed through unchanged.
        /// </summary>
        [DispId(262)]
        public virtual extern TJamCopyMode CopyMode { get; [param: In] set; }

        [DispId(264)]
        public virtual extern bool ShowOverlayIcons { get; [param: In] set; }

        [DispId(265)]
        public virtual extern TJamBackgroundImageStyle BackgroundImageStyle { get; [param: In] set; }

        [DispId(266)]
        public virtual extern int Selected { get; }

        /// <summary>
        /// Write-only interface setter, on DispId 269, while SetShellLink uses 267.
        /// </summary>
        [DispId(269)]
        public virtual extern JamShellLink ShellLink { [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        [DispId(270)]
        public virtual extern bool AutomaticRefresh { get; [param: In] set; }

        [DispId(271)]
        public virtual extern bool ShowNetHood { get; [param: In] set; }

        [DispId(272)]
        public virtual extern bool ShowRecycleBin { get; [param: In] set; }

        [DispId(273)]
        public virtual extern bool ShowErrorMessages { get; [param: In] set; }

        [DispId(274)]
        public virtual extern bool ShowHidden { get; [param: In] set; }

        [DispId(275)]
        public virtual extern bool ShowFiles { get; [param: In] set; }

        [DispId(276)]
        public virtual extern bool ShowContextMenuOnTop { get; [param: In] set; }

        [DispId(277)]
        public virtual extern bool ColorCompressed { get; [param: In] set; }

        [DispId(278)]
        public virtual extern bool NoFillOnStartup { get; [param: In] set; }

        [DispId(279)]
        public virtual extern bool ColorEncrypted { get; [param: In] set; }

        /// <summary>
        /// Exposed as a method because C# cannot declare a named indexed property; it is the getter
        /// of the Items property on DispId 259, taking an index and returning a BSTR.
        /// </summary>
        [DispId(259)]
        [return: MarshalAs(UnmanagedType.BStr)] public virtual extern string get_Items([In] int Index);
    }

    /// <summary>
    /// Wraps a selection list that holds fully qualified paths, with two events and methods to add,
    /// remove, query, enumerate and persist them.
    /// </summary>
    [ComImport, ComSourceInterfaces("ShellBrowser.IJamSelectionListXEvents\0\0"), Guid("186BD6FE-E1E6-4C1A-A5A5-63DB5B9E888D"), TypeLibType((short) 0x22), ClassInterface(ClassInterfaceType.None)]
    public class JamSelectionListClass : IJamSelectionListX, JamSelectionList, IJamSelectionListXEvents_Event
    {
        /// <summary>
        /// Raised from IJamSelectionListXEvents, alongside OnChange.
        /// </summary>
        public virtual extern event IJamSelectionListXEvents_OnCompletedCalculateFilesEventHandler OnCompletedCalculateFiles;
        public virtual extern event IJamSelectionListXEvents_OnChangeEventHandler OnChange;

        [DispId(0xcf), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Clear();
        /// <summary>
        /// Takes no parameters, so its result depends only on the COM object's own state.
        /// </summary>
        [DispId(0xd0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string FindNext();
        /// <summary>
        /// Both the file name and the section name are passed as BSTRs; SaveToIniFile and
        /// LoadFromIniFile take the same pair of arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xd4)]
        public virtual extern void SaveToIniFile([In, MarshalAs(UnmanagedType.BStr)] string sFileName, [In, MarshalAs(UnmanagedType.BStr)] string section);
        [DispId(0xd5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void LoadFromIniFile([In, MarshalAs(UnmanagedType.BStr)] string sFileName, [In, MarshalAs(UnmanagedType.BStr)] string section);
        /// <summary>
        /// Returns TJamSelectionState for one path; this is the same enum that
        /// JamShellListClass.GetItemSelectionState uses.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xca)]
        public virtual extern TJamSelectionState IsPathSelected([In, MarshalAs(UnmanagedType.BStr)] string Path);
        /// <summary>
        /// BeginUpdate and EndUpdate are forwarded as they are; nothing in this class checks that
        /// they are paired or counts nesting.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xcd)]
        public virtual extern void BeginUpdate();
        /// <summary>
        /// A method rather than a property: it takes an int index and returns the stored path as a
        /// BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xd3)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string Path([In] int Index);
        /// <summary>
        /// AddPathToSelection and RemovePathFromSelection each take one fully qualified path
        /// string, one call per path.
        /// </summary>
        [DispId(0xcb), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void AddPathToSelection([In, MarshalAs(UnmanagedType.BStr)] string sFQPath);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xcc)]
        public virtual extern void RemovePathFromSelection([In, MarshalAs(UnmanagedType.BStr)] string sFQPath);
        [DispId(0xce), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void EndUpdate();
    }

    /// <summary>
    /// Wraps the folder combo box control, with five events, editing-related text properties and
    /// the same show/hide and color options as the list.
    /// </summary>
    [ComImport, TypeLibType((short) 0x22), ComSourceInterfaces("ShellBrowser.IJamShellComboXEvents\0\0"), Guid("5999A3EE-E436-434A-A277-5A8A83CF3E98"), ClassInterface(ClassInterfaceType.None)]
    public class JamShellComboClass : IJamShellComboX, JamShellCombo, IJamShellComboXEvents_Event
    {
        public virtual extern event IJamShellComboXEvents_OnChangeEventHandler OnChange;
        public virtual extern event IJamShellComboXEvents_OnClickEventHandler OnClick;
        public virtual extern event IJamShellComboXEvents_OnDropDownEventHandler OnDropDown;
        public virtual extern event IJamShellComboXEvents_OnCloseUpEventHandler OnCloseUp;
        public virtual extern event IJamShellComboXEvents_OnDblClickEventHandler OnDblClick;

        /// <summary>
        /// Like the list's let_Font, it shares DispId -512 with the Font property as a separate
        /// by-value put.
        /// </summary>
        [DispId(-512), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] IFontDisp Value);
        /// <summary>
        /// Path, Indent and Persistent are passed by value in that order, and no check is made in
        /// the wrapper.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xc9)]
        public virtual extern void AddFolder([In, MarshalAs(UnmanagedType.BStr)] string Path, [In] int Indent, [In] bool Persistent);
        [DispId(0xe4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Clear();
        [DispId(0xe5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ClearSelection();
        /// <summary>
        /// DeleteSelected's dispatch id is written in decimal (230), while its neighbours use hex,
        /// but the value is the same kind of plain DispId.
        /// </summary>
        [DispId(230), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void DeleteSelected();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xe7)]
        public virtual extern void SelectAll();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-552)]
        public virtual extern void AboutBox();
        /// <summary>
        /// Returns a bare IUnknown as object, exactly as the list's GetDelphiControl does, so a
        /// cast is needed before use.
        /// </summary>
        [DispId(0xf5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc((short) 0x40)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        public virtual extern object GetDelphiControl();
        [DispId(0xce), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void FullRefresh();

        /// <summary>
        /// DispId -517 is the standard OLE Text id; the text goes to and from the control as a
        /// BSTR.
        /// </summary>
        [DispId(-517)]
        public virtual extern string Text { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(-514)]
        public virtual extern bool Enabled { get; [param: In] set; }

        [DispId(-512)]
        public virtual extern stdole.IFontDisp Font { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        [DispId(-501)]
        public virtual extern uint Color { get; [param: In] set; }

        /// <summary>
        /// SelectedFolder is a separate string property from Text, with its own dispatch id.
        /// </summary>
        [DispId(202)]
        public virtual extern string SelectedFolder { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(203)]
        public virtual extern int ItemIndex { get; [param: In] set; }

        [DispId(204)]
        public virtual extern bool FileSystemOnly { get; [param: In] set; }

        [DispId(205)]
        public virtual extern bool ShowContextMenu { get; [param: In] set; }

        [DispId(207)]
        public virtual extern bool ShowFiles { get; [param: In] set; }

        /// <summary>
        /// Read-only item count reported by the control.
        /// </summary>
        [DispId(208)]
        public virtual extern int ItemsCount { get; }

        [DispId(209)]
        public virtual extern short DragCursor { get; [param: In] set; }

        [DispId(210)]
        public virtual extern int DropDownCount { get; [param: In] set; }

        [DispId(211)]
        public virtual extern bool UseSystemFont { get; [param: In] set; }

        [DispId(213)]
        public virtual extern int ItemHeight { get; [param: In] set; }

        [DispId(214)]
        public virtual extern int MaxLength { get; [param: In] set; }

        [DispId(217)]
        public virtual extern bool Visible { get; [param: In] set; }

        [DispId(218)]
        public virtual extern bool Editable { get; [param: In] set; }

        [DispId(219)]
        public virtual extern bool ShowFullPath { get; [param: In] set; }

        [DispId(220)]
        public virtual extern TBevelCut BevelInner { get; [param: In] set; }

        [DispId(221)]
        public virtual extern TBevelKind BevelKind { get; [param: In] set; }

        [DispId(222)]
        public virtual extern TBevelCut BevelOuter { get; [param: In] set; }

        [DispId(223)]
        public virtual extern bool AutoComplete { get; [param: In] set; }

        [DispId(224)]
        public virtual extern bool AutoCloseUp { get; [param: In] set; }

        [DispId(225)]
        public virtual extern bool AutoDropDown { get; [param: In] set; }

        [DispId(226)]
        public virtual extern TEditCharCase CharCase { get; [param: In] set; }

        [DispId(227)]
        public virtual extern string SelText { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(232)]
        public virtual extern bool DroppedDown { get; [param: In] set; }

        /// <summary>
        /// Unlike the list's SelectedFiles, this IStrings property can also be set, with the
        /// interface pointer marshalled in both directions.
        /// </summary>
        [DispId(233)]
        public virtual extern StdVCL.IStrings Items { [return: MarshalAs(UnmanagedType.Interface)] get; [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        /// <summary>
        /// SelLength, SelStart and SelText are independent dispatch properties, and the wrapper
        /// does not keep them consistent with one another.
        /// </summary>
        [DispId(234)]
        public virtual extern int SelLength { get; [param: In] set; }

        [DispId(235)]
        public virtual extern int SelStart { get; [param: In] set; }

        [DispId(236)]
        public virtual extern bool DoubleBuffered { get; [param: In] set; }

        /// <summary>
        /// Write-only setter; the combo has no SetShellLink method, so this property is its only
        /// way to receive a link.
        /// </summary>
        [DispId(246)]
        public virtual extern JamShellLink ShellLink { [param: In, MarshalAs(UnmanagedType.Interface)] set; }

        [DispId(247)]
        public virtual extern bool ShowNetHood { get; [param: In] set; }

        [DispId(248)]
        public virtual extern bool ShowRecycleBin { get; [param: In] set; }

        [DispId(249)]
        public virtual extern bool ShowErrorMessages { get; [param: In] set; }

        [DispId(250)]
        public virtual extern bool ShowHidden { get; [param: In] set; }

        [DispId(252)]
        public virtual extern bool ShowContextMenuOnTop { get; [param: In] set; }

        [DispId(253)]
        public virtual extern bool ColorCompressed { get; [param: In] set; }

        [DispId(254)]
        public virtual extern bool ColorEncrypted { get; [param: In] set; }

        /// <summary>
        /// NoFillOnStartup sits on DispId 255 here but on 278 in the list class, so the ids are
        /// only meaningful within each class.
        /// </summary>
        [DispId(255)]
        public virtual extern bool NoFillOnStartup { get; [param: In] set; }
    }
}
