/*
 * Two sealed classes take calls through the event interfaces they implement and pass each one on
 * to a matching public delegate field. Every event method checks its field for null and, when a
 * handler is set, calls it at once with the same arguments; with no handler set, the call returns
 * and does nothing. Callers hook an event by assigning the delegate field. The public m_dwCookie
 * field starts at zero and no code here reads it. Ref arguments go straight through, so a value a
 * handler writes goes back to the caller.
 */
namespace ShellBrowser
{
    /// <summary>
    /// ClassInterfaceType.None stops COM interop from generating a class interface, so COM clients
    /// reach this object only through the interfaces it implements; FHidden marks the class as
    /// hidden in type library browsers.
    /// </summary>
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class IJamPathEditXEvents_SinkHelper : IJamPathEditXEvents
    {
        /// <summary>
        /// Stays null until a caller assigns it, and while it is null OnChange does nothing.
        /// </summary>
        public IJamPathEditXEvents_OnChangeEventHandler m_OnChangeDelegate;

        /// <summary>
        /// Public, so code outside the class can store and read it; it is zero after construction.
        /// </summary>
        public int m_dwCookie;

        internal IJamPathEditXEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_OnChangeDelegate = null;
        }

        /// <summary>
        /// No data comes with this event, unlike the tree helper's OnChange, which passes a path.
        /// </summary>
        public void OnChange()
        {
            if (m_OnChangeDelegate !=  null) 
                m_OnChangeDelegate();

        }
    }

    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class IJamShellTreeXEvents_SinkHelper : IJamShellTreeXEvents
    {
        public IJamShellTreeXEvents_OnContextMenuSelectEventHandler m_OnContextMenuSelectDelegate;

        public IJamShellTreeXEvents_OnCheckStateChangedEventHandler m_OnCheckStateChangedDelegate;

        public IJamShellTreeXEvents_OnClickEventHandler m_OnClickDelegate;

        public IJamShellTreeXEvents_OnDblClickEventHandler m_OnDblClickDelegate;

        public IJamShellTreeXEvents_OnKeyPressEventHandler m_OnKeyPressDelegate;

        public IJamShellTreeXEvents_OnBeforeShellDropEventHandler m_OnBeforeShellDropDelegate;

        public IJamShellTreeXEvents_OnAddFolderEventHandler m_OnAddFolderDelegate;

        public IJamShellTreeXEvents_OnEditCanceledEventHandler m_OnEditCanceledDelegate;

        public IJamShellTreeXEvents_OnUpdatedFolderEventHandler m_OnUpdatedFolderDelegate;

        public IJamShellTreeXEvents_OnChangeEventHandler m_OnChangeDelegate;

        public IJamShellTreeXEvents_OnOperationEventHandler m_OnOperationDelegate;

        public IJamShellTreeXEvents_OnMouseEnterEventHandler m_OnMouseEnterDelegate;

        public IJamShellTreeXEvents_OnMouseLeaveEventHandler m_OnMouseLeaveDelegate;

        public int m_dwCookie;

        /// <summary>
        /// The explicit nulls and zero match the field defaults; the internal constructor means
        /// only code in this assembly can create the helper.
        /// </summary>
        internal IJamShellTreeXEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_OnContextMenuSelectDelegate = null;
            m_OnCheckStateChangedDelegate = null;
            m_OnClickDelegate = null;
            m_OnDblClickDelegate = null;
            m_OnKeyPressDelegate = null;
            m_OnBeforeShellDropDelegate = null;
            m_OnAddFolderDelegate = null;
            m_OnEditCanceledDelegate = null;
            m_OnUpdatedFolderDelegate = null;
            m_OnChangeDelegate = null;
            m_OnOperationDelegate = null;
            m_OnMouseEnterDelegate = null;
            m_OnMouseLeaveDelegate = null;
        }

        /// <summary>
        /// execute is passed by ref so the handler can write a result back to the control; with no
        /// handler it stays as the control set it.
        /// </summary>
        public void OnContextMenuSelect(string command, ref bool execute)
        {
            if (m_OnContextMenuSelectDelegate !=  null) 
                m_OnContextMenuSelectDelegate(command, ref execute);

        }

        public void OnCheckStateChanged(int itemIndex, string path, ShellBrowser.TJamSelectionState checkState)
        {
            if (m_OnCheckStateChangedDelegate !=  null) 
                m_OnCheckStateChangedDelegate(itemIndex, path, checkState);

        }

        public void OnClick()
        {
            if (m_OnClickDelegate !=  null) 
                m_OnClickDelegate();

        }

        public void OnDblClick()
        {
            if (m_OnDblClickDelegate !=  null) 
                m_OnDblClickDelegate();

        }

        /// <summary>
        /// key is by ref, so a handler that assigns it changes the value the caller sees after the
        /// call returns; with no handler it keeps its incoming value.
        /// </summary>
        public void OnKeyPress(ref short key)
        {
            if (m_OnKeyPressDelegate !=  null) 
                m_OnKeyPressDelegate(ref key);

        }

        /// <summary>
        /// executeDrop is by ref, so a handler's change to it is returned to the control before the
        /// drop goes ahead.
        /// </summary>
        public void OnBeforeShellDrop(string dropTarget, global::StdVCL.IStrings droppedFiles, ref bool executeDrop)
        {
            // If the delegate holds several handlers, each runs in turn and sees executeDrop as
            // the previous one left it, so the last handler to write it decides the result.
            if (m_OnBeforeShellDropDelegate !=  null) 
                m_OnBeforeShellDropDelegate(dropTarget, droppedFiles, ref executeDrop);

        }

        /// <summary>
        /// canAdd is by ref; the control reads whatever the handler leaves in it.
        /// </summary>
        public void OnAddFolder(string itemFullPath, ref bool canAdd)
        {
            if (m_OnAddFolderDelegate !=  null) 
                m_OnAddFolderDelegate(itemFullPath, ref canAdd);

        }

        public void OnEditCanceled(string itemFullPath)
        {
            if (m_OnEditCanceledDelegate !=  null) 
                m_OnEditCanceledDelegate(itemFullPath);

        }

        public void OnUpdatedFolder(string itemFullPath)
        {
            if (m_OnUpdatedFolderDelegate !=  null) 
                m_OnUpdatedFolderDelegate(itemFullPath);

        }

        public void OnChange(string path)
        {
            if (m_OnChangeDelegate !=  null) 
                m_OnChangeDelegate(path);

        }

        /// <summary>
        /// The operation kind, file list and destination go to the handler as they arrive; nothing
        /// here inspects them.
        /// </summary>
        public void OnOperation(ShellBrowser.TJamShellOperation operation, global::StdVCL.IStrings files, string destination)
        {
            if (m_OnOperationDelegate !=  null) 
                m_OnOperationDelegate(operation, files, destination);

        }

        /// <summary>
        /// Enter and leave have separate fields, so a caller can hook one without the other.
        /// </summary>
        public void OnMouseEnter()
        {
            if (m_OnMouseEnterDelegate !=  null) 
                m_OnMouseEnterDelegate();

        }

        public void OnMouseLeave()
        {
            if (m_OnMouseLeaveDelegate !=  null) 
                m_OnMouseLeaveDelegate();

        }
    }
}
