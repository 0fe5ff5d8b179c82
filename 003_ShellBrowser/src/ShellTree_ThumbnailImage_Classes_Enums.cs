/*
 * Declares COM interop types for two COM controls and for the enumerations their members pass back
 * and forth. JamShellTreeClass and JamThumbnailImageClass are ComImport classes. Their extern
 * methods, properties and events have no managed body, so the runtime forwards each call to the
 * COM object through the interface member it implements. Creating an instance asks COM for the
 * object registered under the class Guid. The enums cross the boundary as plain integers, so the
 * COM side sees only their numeric values, never their names.
 */
namespace ShellBrowser {
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// TypeLibType 34 is FCanCreate (2) plus FControl (32). ClassInterface 0 is
    /// ClassInterfaceType.None, so no class interface is generated and only the implemented
    /// interfaces are exposed. The ComSourceInterfaces string lists source interface names
    /// separated by null characters and ends with a double null; here it names a single interface.
    /// </summary>
    [TypeLibType(((short)(34)))]
    [Guid("FEF7EDB0-837D-429B-8FD0-EF890F70C5B3")]
    [ComSourceInterfaces("ShellBrowser.IJamShellTreeXEvents\0\0")]
    [ClassInterface(((short)(0)))]
    [ComImport()]
    public class JamShellTreeClass : IJamShellTreeX, JamShellTree, IJamShellTreeXEvents_Event {
        /// <summary>
        /// Each event is extern, so adding or removing a handler goes through the
        /// IJamShellTreeXEvents_Event interface. Handlers run when the COM object calls back on the
        /// IJamShellTreeXEvents source interface, and each delegate type fixes that event's
        /// signature.
        /// </summary>
        public virtual extern event IJamShellTreeXEvents_OnContextMenuSelectEventHandler OnContextMenuSelect;
        public virtual extern event IJamShellTreeXEvents_OnCheckStateChangedEventHandler OnCheckStateChanged;
        public virtual extern event IJamShellTreeXEvents_OnClickEventHandler OnClick;
        public virtual extern event IJamShellTreeXEvents_OnDblClickEventHandler OnDblClick;
        public virtual extern event IJamShellTreeXEvents_OnKeyPressEventHandler OnKeyPress;
        public virtual extern event IJamShellTreeXEvents_OnBeforeShellDropEventHandler OnBeforeShellDrop;
        public virtual extern event IJamShellTreeXEvents_OnAddFolderEventHandler OnAddFolder;
        public virtual extern event IJamShellTreeXEvents_OnEditCanceledEventHandler OnEditCanceled;
        public virtual extern event IJamShellTreeXEvents_OnUpdatedFolderEventHandler OnUpdatedFolder;
        public virtual extern event IJamShellTreeXEvents_OnChangeEventHandler OnChange;
        public virtual extern event IJamShellTreeXEvents_OnOperationEventHandler OnOperation;
        public virtual extern event IJamShellTreeXEvents_OnMouseEnterEventHandler OnMouseEnter;
        public virtual extern event IJamShellTreeXEvents_OnMouseLeaveEventHandler OnMouseLeave;

        
        /// <summary>
        /// The DispId on each member is the dispatch identifier used when the member is invoked by
        /// ID, so changing a number points the call at a different COM member. Parameters marked
        /// BStr are passed as COM BSTR strings.
        /// </summary>
        [DispId(201)]
        virtual public extern bool InvokeCommandOnSelected([In()] [MarshalAs(UnmanagedType.BStr)] string Command);
        
        [DispId(202)]
        virtual public extern void GoUp();
        
        [DispId(203)]
        virtual public extern void SmartRefresh();
        
        [DispId(204)]
        virtual public extern void CreateDir([In()] [MarshalAs(UnmanagedType.BStr)] string Path, [In()] [MarshalAs(UnmanagedType.BStr)] string foldername, [In()] bool EditMode);
        
        /// <summary>
        /// Takes the same int Delta as IsMovePossible below, so a caller can test a value with
        /// IsMovePossible and then pass that same value here.
        /// </summary>
        [DispId(206)]
        virtual public extern void MoveInHistory([In()] int Delta);
        
        [DispId(207)]
        virtual public extern bool IsMovePossible([In()] int Delta);
        
        /// <summary>
        /// The result maps onto TJamSelectionState, with values 0 to 4. TxJamSelectionState uses
        /// the same numbers but is a separate type, so an explicit cast is needed to convert
        /// between them.
        /// </summary>
        [DispId(208)]
        virtual public extern TJamSelectionState GetItemSelectionState([In()] int Index);
        
        [DispId(237)]
        virtual public extern bool AlphaSort([In()] bool ARecurse);
        
        [DispId(238)]
        virtual public extern void FullCollapse();
        
        [DispId(239)]
        virtual public extern void FullExpand();
        
        [DispId(240)]
        virtual public extern bool IsEditing();
        
        [DispId(244)]
        virtual public extern void ClearSelection([In()] bool KeepPrimary);
        
        /// <summary>
        /// DispId -552 is the standard DISPID_ABOUTBOX.
        /// </summary>
        [DispId(-552)]
        virtual public extern void AboutBox();
        
        /// <summary>
        /// TypeLibFunc 64 is FHidden. The result is marshaled as a raw IUnknown and typed as
        /// object, so a caller must cast it to an interface before using it.
        /// </summary>
        [TypeLibFunc(((short)(64)))]
        [DispId(254)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        virtual public extern object GetDelphiControl();
        
        [DispId(220)]
        [return: MarshalAs(UnmanagedType.BStr)]
        virtual public extern string GetFullPath([In()] int Index);
        
        [DispId(227)]
        virtual public extern void FullRefresh();
        
        [DispId(205)]
        virtual public extern void RefreshNode([In()] int Index, [In()] bool Recursive);
        
        /// <summary>
        /// The returned number is read as a TJamShellFolder value between 0 and 36.
        /// </summary>
        [DispId(232)]
        virtual public extern TJamShellFolder IsSpecialObject([In()] int Index);
        
        /// <summary>
        /// DispId -512 is the standard DISPID_FONT. get_Font reads the property, let_Font assigns
        /// it by value, and set_Font assigns it by reference through ref. All three accessors act
        /// on one property, so they must keep the same DispId.
        /// </summary>
        [DispId(-512)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [return: ComAliasName("stdole.IFontDisp")]
        virtual public extern stdole.IFontDisp get_Font();
        
        [DispId(-512)]
        virtual public extern void let_Font([In()] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Value);
        
        [DispId(-512)]
        virtual public extern void set_Font([In()] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IFontDisp")] ref stdole.IFontDisp Value);
        
        [DispId(247)]
        virtual public extern bool SelectSubFolder([In()] [MarshalAs(UnmanagedType.BStr)] string foldername);
        
        [DispId(249)]
        virtual public extern bool AddHiddenItem([In()] [MarshalAs(UnmanagedType.BStr)] string Path);
        
        [DispId(250)]
        [return: MarshalAs(UnmanagedType.BStr)]
        virtual public extern string ShowContextMenu([In()] int x, [In()] int y);
        
        [DispId(251)]
        virtual public extern void CancelEdit();

        /// <summary>
        /// This property is read-only and is returned as a BSTR.
        /// </summary>
        [DispId(209)]
        public virtual extern string SelectedFolder { [return: MarshalAs(UnmanagedType.BStr)] get; }
    }
    
    /// <summary>
    /// Uses the same attribute pattern as JamShellTreeClass, with only two events. DispIds are
    /// scoped per interface, so GetDelphiControl has DispId 222 here but 254 on the tree.
    /// </summary>
    [TypeLibType(((short)(34)))]
    [Guid("77BD21BC-2142-42AD-8ABD-62A98F2D1D36")]
    [ComSourceInterfaces("ShellBrowser.IJamThumbnailImageXEvents\0\0")]
    [ClassInterface(((short)(0)))]
    [ComImport()]
    public class JamThumbnailImageClass : IJamThumbnailImageX, JamThumbnailImage, IJamThumbnailImageXEvents_Event {
        public virtual extern event IJamThumbnailImageXEvents_OnClickEventHandler OnClick;
        public virtual extern event IJamThumbnailImageXEvents_OnDblClickEventHandler OnDblClick;

        
        [TypeLibFunc(((short)(64)))]
        [DispId(222)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        virtual public extern object GetDelphiControl();
        
        [DispId(-552)]
        virtual public extern void AboutBox();
    }
    
    /// <summary>
    /// The enum Guid identifies the type in the type library and does not affect its values. Each
    /// member crosses to COM as its plain integer.
    /// </summary>
    [Guid("9E01D537-0187-4E28-BAF6-E499774354A2")]
    public enum TAlignment {
        
        taLeftJustify = 0,
        
        taRightJustify = 1,
        
        taCenter = 2,
    }
    
    [Guid("98715A20-94F0-4858-9C6E-E6DA2128F539")]
    public enum TBevelCut {
        
        bvNone = 0,
        
        bvLowered = 1,
        
        bvRaised = 2,
        
        bvSpace = 3,
    }
    
    [Guid("58ACB9DB-09D5-4330-B2F3-2ACE26276FE4")]
    public enum TBevelKind {
        
        bkNone = 0,
        
        bkTile = 1,
        
        bkSoft = 2,
        
        bkFlat = 3,
    }
    
    [Guid("AC8E5304-B386-4E2C-9136-FF84D3E3432A")]
    public enum TBorderStyle {
        
        bsNone = 0,
        
        bsSingle = 1,
    }
    
    [Guid("AB091E2E-ECB4-41C4-B786-0D5AC1F5219D")]
    public enum TEditCharCase {
        
        ecNormal = 0,
        
        ecUpperCase = 1,
        
        ecLowerCase = 2,
    }
    
    [Guid("5C09C2EC-38EA-4971-8FC5-9CAEA34667F3")]
    public enum TJamBackgroundImageStyle {
        
        bisLeftTop = 0,
        
        bisRightBottom = 1,
        
        bisTiled = 2,
    }
    
    /// <summary>
    /// The values run 0 to 3 in sequence, so they are ordinals, not bit masks.
    /// </summary>
    [Guid("521A81D3-BD08-4970-8D2B-6A5F63F09565")]
    public enum TJamBrowseFlag {
        
        bfNewDialogStyle = 0,
        
        bfFileSystemOnly = 1,
        
        bfBrowseIncludeFiles = 2,
        
        bfEditBox = 3,
    }
    
    /// <summary>
    /// cmDefault equals 7, which is cmCopy | cmMove | cmLink (1 + 2 + 4). The other three members
    /// are single bits.
    /// </summary>
    [Guid("F1AB2C07-FA77-4AD4-B4D7-A7CD4A2EE585")]
    public enum TJamCopyMode {
        
        cmDefault = 7,
        
        cmCopy = 1,
        
        cmMove = 2,
        
        cmLink = 4,
    }
    
    /// <summary>
    /// The values run 0 to 7 in sequence, so they are ordinals, not bit flags. OR-ing two of them
    /// gives a third member: soFilesOnly | soNoConfirmation is 1 | 2 = 3, which is
    /// soNoConfirmMkDir.
    /// </summary>
    [Guid("BCF84FBF-198F-48F9-8EF8-4D84CC2B14A8")]
    public enum TJamFileOperationOptions {
        
        soAllowUndo = 0,
        
        soFilesOnly = 1,
        
        soNoConfirmation = 2,
        
        soNoConfirmMkDir = 3,
        
        soNoErrorUI = 4,
        
        soRenameCollision = 5,
        
        soSilent = 6,
        
        soSimpleProgress = 7,
    }
    
    /// <summary>
    /// ssUnused is 0, so default(TJamSelectionState) and any uninitialized field of this type read
    /// as ssUnused, not ssNone.
    /// </summary>
    [Guid("001889FC-C1B1-4CDA-80C7-26B1EE62BC98")]
    public enum TJamSelectionState {
        
        ssUnused = 0,
        
        ssNone = 1,
        
        ssChecked = 2,
        
        ssUnChecked = 3,
        
        ssGrayed = 4,
    }
    
    /// <summary>
    /// The values run from 0 to 36 with no gaps. The default value 0 is SF_FILESYSTEMFOLDER.
    /// </summary>
    [Guid("4EA0A5A8-E122-46FB-A1ED-EE9BD89F7338")]
    public enum TJamShellFolder {
        
        SF_FILESYSTEMFOLDER = 0,
        
        SF_BITBUCKET = 1,
        
        SF_CONTROLS = 2,
        
        SF_DESKTOP = 3,
        
        SF_DESKTOPDIRECTORY = 4,
        
        SF_DRIVES = 5,
        
        SF_FONTS = 6,
        
        SF_NETHOOD = 7,
        
        SF_NETWORK = 8,
        
        SF_PERSONAL = 9,
        
        SF_PRINTERS = 10,
        
        SF_PROGRAMS = 11,
        
        SF_RECENT = 12,
        
        SF_SENDTO = 13,
        
        SF_STARTMENU = 14,
        
        SF_STARTUP = 15,
        
        SF_TEMPLATES = 16,
        
        SF_FAVORITES = 17,
        
        SF_COMMON_STARTMENU = 18,
        
        SF_COMMON_STARTUP = 19,
        
        SF_COMMON_DESKTOPDIRECTORY = 20,
        
        SF_APPDATA = 21,
        
        SF_PRINTHOOD = 22,
        
        SF_COMMON_FAVORITES = 23,
        
        SF_INTERNET_CACHE = 24,
        
        SF_COOKIES = 25,
        
        SF_HISTORY = 26,
        
        SF_COMMON_PROGRAMS = 27,
        
        SF_ALTSTARTUP = 28,
        
        SF_COMMON_APPDATA = 29,
        
        SF_COMMON_DOCUMENTS = 30,
        
        SF_INTERNET = 31,
        
        SF_LOCAL_APPDATA = 32,
        
        SF_MYPICTURES = 33,
        
        SF_PROGRAM_FILES = 34,
        
        SF_SYSTEM = 35,
        
        SF_PROGRAM_FILES_COMMON = 36,
    }
    
    /// <summary>
    /// sopMove is 1 here, but otDelete is 1 in TxJamOperationType. Casting between the two enums by
    /// number therefore does not preserve the meaning of the names.
    /// </summary>
    [Guid("4D49513A-A38D-4757-BC16-FDC1DCFB619E")]
    public enum TJamShellOperation {
        
        sopCopy = 0,
        
        sopMove = 1,
        
        sopDelete = 2,
        
        sopAdd = 3,
        
        sopRename = 4,
        
        sopDrag = 5,
        
        sopDrop = 6,
        
        sopCut = 7,
        
        sopRemove = 8,
    }
    
    /// <summary>
    /// Has the same names and numbers as TxListArrangement, but the two are distinct types and need
    /// an explicit cast to convert.
    /// </summary>
    [Guid("4860550E-1E70-4C3A-A982-1510FCA1C53B")]
    public enum TListArrangement {
        
        arAlignBottom = 0,
        
        arAlignLeft = 1,
        
        arAlignRight = 2,
        
        arAlignTop = 3,
        
        arDefault = 4,
        
        arSnapToGrid = 5,
    }
    
    /// <summary>
    /// The default value 0 is mbLeft. TxMouseButton uses the same numbers as a separate type.
    /// </summary>
    [Guid("1559B62D-0BD6-4EE8-A6B9-05E603465C05")]
    public enum TMouseButton {
        
        mbLeft = 0,
        
        mbRight = 1,
        
        mbMiddle = 2,
    }
    
    /// <summary>
    /// The values run 0 to 20 in sequence, and neUnknown takes the last slot.
    /// </summary>
    [Guid("DB792E41-931F-4AA7-85A4-FCB05462966B")]
    public enum TNotificationEvent {
        
        neAssociationChange = 0,
        
        neAttributesChange = 1,
        
        neFileChange = 2,
        
        neFileCreate = 3,
        
        neFileDelete = 4,
        
        neFileRename = 5,
        
        neDriveAdd = 6,
        
        neDriveRemove = 7,
        
        neShellDriveAdd = 8,
        
        neDriveSpaceChange = 9,
        
        neMediaInsert = 10,
        
        neMediaRemove = 11,
        
        neFolderCreate = 12,
        
        neFolderDelete = 13,
        
        neFolderRename = 14,
        
        neFolderUpdate = 15,
        
        neNetShare = 16,
        
        neNetUnShare = 17,
        
        neServerDisconnect = 18,
        
        neImageListChange = 19,
        
        neUnknown = 20,
    }
    
    /// <summary>
    /// ssNone is 0 here but 1 in TJamSelectionState and TxJamSelectionState. Code that uses ssNone
    /// must qualify it with its enum type, and a value cannot be moved between these enums by name.
    /// </summary>
    [Guid("E73806F4-5BD3-4532-965E-A6C70A5A0D7A")]
    public enum TScrollStyle {
        
        ssNone = 0,
        
        ssHorizontal = 1,
        
        ssVertical = 2,
        
        ssBoth = 3,
    }
    
    [Guid("EA33333E-487C-4A57-96A4-C9101E42A82B")]
    public enum TViewStyle {
        
        vsIcon = 0,
        
        vsSmallIcon = 1,
        
        vsList = 2,
        
        vsReport = 3,
    }
    
    /// <summary>
    /// The order differs from TJamShellOperation. otMove is 2 while sopMove is 1, and otDelete is 1
    /// while sopDelete is 2.
    /// </summary>
    [Guid("7F98DF7E-C062-4A71-9DAA-A08A1E98F6B8")]
    public enum TxJamOperationType {
        
        otCopy = 0,
        
        otDelete = 1,
        
        otMove = 2,
        
        otRename = 3,
    }
    
    /// <summary>
    /// Matches TJamSelectionState member for member, including ssUnused = 0 as the default, but it
    /// is a distinct type.
    /// </summary>
    [Guid("DC3C4F31-C262-4D15-95EC-6C27A3024176")]
    public enum TxJamSelectionState {
        
        ssUnused = 0,
        
        ssNone = 1,
        
        ssChecked = 2,
        
        ssUnChecked = 3,
        
        ssGrayed = 4,
    }
    
    /// <summary>
    /// Matches TListArrangement by number, so a cast between the two keeps each name.
    /// </summary>
    [Guid("4D920C6A-E37D-4903-ABC7-303537873C9B")]
    public enum TxListArrangement {
        
        arAlignBottom = 0,
        
        arAlignLeft = 1,
        
        arAlignRight = 2,
        
        arAlignTop = 3,
        
        arDefault = 4,
        
        arSnapToGrid = 5,
    }
    
    /// <summary>
    /// Matches TMouseButton by number, so a cast between the two keeps each name.
    /// </summary>
    [Guid("C354D4AC-02D5-4E75-ACF3-52FD7FC1676E")]
    public enum TxMouseButton {
        
        mbLeft = 0,
        
        mbRight = 1,
        
        mbMiddle = 2,
    }
}
