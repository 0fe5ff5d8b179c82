/*
 * Two sealed classes receive callbacks through event interfaces and hand each one on to a delegate
 * that callers store in public fields. The drive-list helper has one delegate field per event
 * method, and each method first checks that field for null, so events with no handler are dropped
 * quietly. Both helpers also carry an integer cookie that starts at zero.
 */
namespace ShellBrowser
{
    /// <summary>
    /// FHidden keeps the type out of type-library browsing, and ClassInterfaceType.None means COM
    /// clients reach it only through the interfaces it implements, not through a generated class
    /// interface.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class IJamFileOperationEvents_SinkHelper : IJamFileOperationEvents
    {
        /// <summary>
        /// The cookie is public and starts at zero. This helper has no other state.
        /// </summary>
        public int m_dwCookie;
        internal IJamFileOperationEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
        }

    }
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class IJamDriveListEvents_SinkHelper : IJamDriveListEvents
    {
        /// <summary>
        /// Each delegate field is public so that an owner can assign or replace a handler at any
        /// time. A null field means that event has no subscriber.
        /// </summary>
        public IJamDriveListEvents_OnAddPathEventHandler m_OnAddPathDelegate;
        public IJamDriveListEvents_OnCreateColumnsEventHandler m_OnCreateColumnsDelegate;
        public IJamDriveListEvents_OnCheckStateChangedEventHandler m_OnCheckStateChangedDelegate;
        public IJamDriveListEvents_OnMouseEnterEventHandler m_OnMouseEnterDelegate;
        public IJamDriveListEvents_OnMouseLeaveEventHandler m_OnMouseLeaveDelegate;
        public IJamDriveListEvents_OnClickEventHandler m_OnClickDelegate;
        public IJamDriveListEvents_OnDblClickEventHandler m_OnDblClickDelegate;
        public IJamDriveListEvents_OnKeyPressEventHandler m_OnKeyPressDelegate;
        public IJamDriveListEvents_OnResizeEventHandler m_OnResizeDelegate;
        public IJamDriveListEvents_OnColumnDraggedEventHandler m_OnColumnDraggedDelegate;
        public IJamDriveListEvents_OnBeforeShellDropEventHandler m_OnBeforeShellDropDelegate;
        public IJamDriveListEvents_OnOperationEventHandler m_OnOperationDelegate;

        /// <summary>
        /// The cookie works as in the file-operation helper. Nothing in this class reads it.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// The accept value is passed by reference, so a handler that sets it to false sends that
        /// answer back to the caller. With no handler the value comes back unchanged.
        /// </summary>
        public void OnAddPath(string path, ref bool accept)
        {
            if (m_OnAddPathDelegate != null) m_OnAddPathDelegate(path, ref accept);
        }
        public void OnCreateColumns()
        {
            if (m_OnCreateColumnsDelegate != null) m_OnCreateColumnsDelegate();
        }
        public void OnCheckStateChanged(int index, string path, TxJamSelectionState state)
        {
            if (m_OnCheckStateChangedDelegate != null) m_OnCheckStateChangedDelegate(index, path, state);
        }
        public void OnMouseEnter()
        {
            if (m_OnMouseEnterDelegate != null) m_OnMouseEnterDelegate();
        }
        public void OnMouseLeave()
        {
            if (m_OnMouseLeaveDelegate != null) m_OnMouseLeaveDelegate();
        }
        public void OnClick()
        {
            if (m_OnClickDelegate != null) m_OnClickDelegate();
        }
        public void OnDblClick()
        {
            if (m_OnDblClickDelegate != null) m_OnDblClickDelegate();
        }
        /// <summary>
        /// A handler can rewrite the key code before the caller sees it. For example, setting key
        /// to 0 returns 0 instead of the pressed code.
        /// </summary>
        public void OnKeyPress(ref short key)
        {
            if (m_OnKeyPressDelegate != null) m_OnKeyPressDelegate(ref key);
        }
        public void OnResize()
        {
            if (m_OnResizeDelegate != null) m_OnResizeDelegate();
        }
        public void OnColumnDragged()
        {
            if (m_OnColumnDraggedDelegate != null) m_OnColumnDraggedDelegate();
        }
        /// <summary>
        /// The allow value is a ref parameter and works like accept in OnAddPath, so a handler can
        /// veto the drop.
        /// </summary>
        public void OnBeforeShellDrop(string target, StdVCL.IStrings files, ref bool allow)
        {
            if (m_OnBeforeShellDropDelegate != null) m_OnBeforeShellDropDelegate(target, files, ref allow);
        }
        /// <summary>
        /// Unlike the drop event, this one has no ref parameter, so the handler can only observe
        /// the operation.
        /// </summary>
        public void OnOperation(TJamShellOperation operation, StdVCL.IStrings files, string target)
        {
            if (m_OnOperationDelegate != null) m_OnOperationDelegate(operation, files, target);
        }
        /// <summary>
        /// The constructor is internal, so only code in this assembly can create a sink. It sets
        /// every delegate to null and the cookie to zero, which matches the field defaults.
        /// </summary>
        internal IJamDriveListEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_OnAddPathDelegate = null;
            this.m_OnCreateColumnsDelegate = null;
            this.m_OnCheckStateChangedDelegate = null;
            this.m_OnMouseEnterDelegate = null;
            this.m_OnMouseLeaveDelegate = null;
            this.m_OnClickDelegate = null;
            this.m_OnDblClickDelegate = null;
            this.m_OnKeyPressDelegate = null;
            this.m_OnResizeDelegate = null;
            this.m_OnColumnDraggedDelegate = null;
            this.m_OnBeforeShellDropDelegate = null;
            this.m_OnOperationDelegate = null;
        }
    }
}
