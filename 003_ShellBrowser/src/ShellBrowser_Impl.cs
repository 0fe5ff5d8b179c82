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
        public virtual extern event IJamFileListXEvents_OnCreateColumnsEventHandler OnCreateColumns;
        public virtual extern event IJamFileListXEvents_OnClickEventHandler OnClick;
        public virtual extern event IJamFileListXEvents_OnDblClickEventHandler OnDblClick;
        public virtual extern event IJamFileListXEvents_OnKeyPressEventHandler OnKeyPress;
        public virtual extern event IJamFileListXEvents_OnResizeEventHandler OnResize;
        public virtual extern event IJamFileListXEvents_OnColumnDraggedEventHandler OnColumnDragged;
        public virtual extern event IJamFileListXEvents_OnEndSearchEventHandler OnEndSearch;
        public virtual extern event IJamFileListXEvents_OnSearchProgressEventHandler OnSearchProgress;
        public virtual extern event IJamFileListXEvents_OnAddItemEventHandler OnAddItem;
        public virtual extern event IJamFileListXEvents_OnBeforeShellDropEventHandler OnBeforeShellDrop;
        public virtual extern event IJamFileListXEvents_OnOperationEventHandler OnOperation;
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
        [DispId(202), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Search([In][MarshalAs(UnmanagedType.BStr)] string Path);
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
        [DispId(234), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string GetSearchString();
        [DispId(235), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool IsEditing();
        [DispId(236), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void SelectAll();
        [DispId(237), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Scroll([In] int DX, [In] int DY);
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
        [DispId(221), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string GetFullPath([In] int Index);
        [DispId(222), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool IsItemInList([In][MarshalAs(UnmanagedType.BStr)] string Filename);
        [DispId(268), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void FullRefresh();
        [DispId(269), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void SmartRefresh();
        [DispId(270), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool InvokeContextMenuCommand([In][MarshalAs(UnmanagedType.BStr)] string Command);
        [DispId(220), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void DeleteItem([In][MarshalAs(UnmanagedType.BStr)] string Filename);
        /// <summary>
        /// Only the setter of Font is declared here, under the control's own DispId 251 rather than
        /// the standard -512. Hosts that set the stock Font property by the standard ID will not
        /// reach this member through this declaration.
        /// </summary>
        [DispId(251), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void let_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Value);
        [DispId(257), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void CheckAll();
        [DispId(258), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void UnCheckAll();
        [DispId(260), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string ShowContextMenu([In] int x, [In] int y);
        [DispId(261), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void CancelEdit();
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
        public virtual extern event IJamDriveListEvents_OnAddPathEventHandler OnAddPath;
        public virtual extern event IJamDriveListEvents_OnCreateColumnsEventHandler OnCreateColumns;
        public virtual extern event IJamDriveListEvents_OnCheckStateChangedEventHandler OnCheckStateChanged;
        public virtual extern event IJamDriveListEvents_OnMouseEnterEventHandler OnMouseEnter;
        public virtual extern event IJamDriveListEvents_OnMouseLeaveEventHandler OnMouseLeave;
        public virtual extern event IJamDriveListEvents_OnClickEventHandler OnClick;
        public virtual extern event IJamDriveListEvents_OnDblClickEventHandler OnDblClick;
        public virtual extern event IJamDriveListEvents_OnKeyPressEventHandler OnKeyPress;
        public virtual extern event IJamDriveListEvents_OnResizeEventHandler OnResize;
        public virtual extern event IJamDriveListEvents_OnColumnDraggedEventHandler OnColumnDragged;
        public virtual extern event IJamDriveListEvents_OnBeforeShellDropEventHandler OnBeforeShellDrop;
        public virtual extern event IJamDriveListEvents_OnOperationEventHandler OnOperation;

        /// <summary>
        /// DispIds are unique only within one interface. The values repeated from the file list
        /// class, such as 201 and 242, name different members here.
        /// </summary>
        [DispId(201), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void AddEditable([In][MarshalAs(UnmanagedType.BStr)] string Path, [In] bool Checked);
        [DispId(202), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void CheckAll();
        [DispId(205), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void SmartRefresh();
        [DispId(206), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void FullRefresh();
        [DispId(207), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Clear();
        [DispId(208), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void SelectAll();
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
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void let_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Value);
        /// <summary>
        /// The ref parameter reflects the propputref form. The font object is passed as a reference
        /// rather than its value copied into the control.
        /// </summary>
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void set_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] ref stdole.IFontDisp Value);
        [DispId(237), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string GetSearchString();
        [DispId(238), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual int StringWidth([In][MarshalAs(UnmanagedType.BStr)] string S);
        [DispId(239), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool AlphaSort();
        [DispId(240), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Arrange([In] TxListArrangement Code);
        [DispId(241), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void ClearSelection();
        [DispId(242), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void DeleteSelected();
        [DispId(243), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool IsEditing();
        [DispId(244), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Scroll([In] int DX, [In] int DY);
        [DispId(247), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void UpdateItems([In] int FirstIndex, [In] int LastIndex);
        [DispId(254), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void InitiateAction();
        [DispId(229), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string GetFullPath([In] int Index);
        /// <summary>
        /// Paths is an StdVCL IStrings interface, not a .NET collection. Callers must supply a COM
        /// object that implements it.
        /// </summary>
        [DispId(230), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void AddStrings([In][MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings Paths, [In] bool Checked);
        [DispId(255), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void UnCheckAll();
        [DispId(256), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string ShowContextMenu([In] int x, [In] int y);
        [DispId(257), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void CancelEdit();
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
        [DispId(204), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool SelectFolder([In][MarshalAs(UnmanagedType.BStr)] string aFolder);
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        [return: MarshalAs(UnmanagedType.Interface)]
        [return: ComAliasName("stdole.IFontDisp")]
        public extern virtual stdole.IFontDisp get_Font();
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void let_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Value);
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void set_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] ref stdole.IFontDisp Value);
        [DispId(226), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void Clear();
        [DispId(227), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void ClearSelection();
        [DispId(228), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void DeleteSelected();
        [DispId(229), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void SelectAll();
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
        public virtual extern event IJamPathEditXEvents_OnChangeEventHandler OnChange;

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
        [DispId(210), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual int DrawTextBiDiModeFlagsReadingOnly();
        [DispId(211), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void InitiateAction();
        [DispId(212), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool IsRightToLeft();
        [DispId(213), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool UseRightToLeftReading();
        [DispId(214), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual bool UseRightToLeftScrollBar();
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
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void let_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Value);
        [DispId(-512), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), SpecialName]
        public extern virtual void set_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] ref stdole.IFontDisp Value);
        [DispId(-552), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public extern virtual void AboutBox();
    }
}
