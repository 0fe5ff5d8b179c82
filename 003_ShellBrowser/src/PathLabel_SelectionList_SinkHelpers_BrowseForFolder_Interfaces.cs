/*
 * Declares the COM interop surface for folder-browsing and selection-list components. Sink classes
 * receive callbacks from a COM object and pass them on to .NET delegates. Imported interfaces
 * describe the browse-for-folder object and its events. A sink's delegate fields must be set
 * before its callbacks fire, or those callbacks do nothing.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ShellBrowser
{
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class IJamPathLabelEvents_SinkHelper : IJamPathLabelEvents
    {
        /// <summary>
        /// Cookie slot, set to zero by the constructor; nothing in this class reads or changes it
        /// afterwards.
        /// </summary>
        public int m_dwCookie;

        internal IJamPathLabelEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }

    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class IJamSelectionListXEvents_SinkHelper : IJamSelectionListXEvents
    {
        /// <summary>
        /// Each delegate field is public and null until it is assigned from outside; while a field
        /// is null, the matching callback is a no-op.
        /// </summary>
        public IJamSelectionListXEvents_OnChangeEventHandler m_OnChangeDelegate;
        public IJamSelectionListXEvents_OnCompletedCalculateFilesEventHandler m_OnCompletedCalculateFilesDelegate;
        public int m_dwCookie;

        public void OnChange()
        {
            // The null check lets the COM object raise OnChange with no handler attached, without
            // throwing a NullReferenceException.
            if (m_OnChangeDelegate != null)
                m_OnChangeDelegate();
        }

        public void OnCompletedCalculateFiles()
        {
            if (m_OnCompletedCalculateFilesDelegate != null)
                m_OnCompletedCalculateFilesDelegate();
        }

        internal IJamSelectionListXEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_OnChangeDelegate = null;
            m_OnCompletedCalculateFilesDelegate = null;
        }
    }

    [Guid("BE0A654C-CA9F-4328-9BA1-840DDAA2BC13")]
    [TypeLibType((short)0x1040)]
    [ComImport]
    public interface IJamBrowseForFolderX
    {
        /// <summary>
        /// InternalCall marks these as runtime-dispatched COM calls with no managed body; each
        /// DispId value selects the member on the COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(201)]
        void SetRootedAtFileSystemFolder([In] [MarshalAs(UnmanagedType.BStr)] string aRootedPath);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(224)]
        bool execute();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc((short)0x40)]
        [DispId(203)]
        void SetBrowseOptions([In] TJamBrowseFlag Flag, [In] bool Include);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(213)]
        [TypeLibFunc((short)0x40)]
        bool GetBrowseOptions([In] TJamBrowseFlag Flag);
    }

    [Guid("FE52EAB0-CB36-42E8-9007-103893F9160F")]
    [TypeLibType((short)0x1000)]
    [InterfaceType((short)2)]
    [ComImport]
    public interface IJamBrowseForFolderXEvents
    {
        /// <summary>
        /// PreserveSig makes the managed signature match the native callback exactly, with no
        /// HRESULT translation.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [DispId(201)]
        void OnChange();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [DispId(202)]
        void OnClose();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [DispId(203)]
        void OnShow();
    }

    /// <summary>
    /// Parameterless delegates, one for each event in IJamBrowseForFolderXEvents, hidden from COM
    /// by ComVisible(false).
    /// </summary>
    [ComVisible(false)]
    public delegate void IJamBrowseForFolderXEvents_OnChangeEventHandler();

    [ComVisible(false)]
    public delegate void IJamBrowseForFolderXEvents_OnCloseEventHandler();

    [ComVisible(false)]
    public delegate void IJamBrowseForFolderXEvents_OnShowEventHandler();
}
