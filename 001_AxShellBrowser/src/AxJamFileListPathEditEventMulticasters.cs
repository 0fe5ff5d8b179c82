/*
 * Two COM event sinks turn the native controls' callbacks into .NET events. Each method wraps its
 * arguments in an EventArgs or event-data object and calls the matching Raise method on the owning
 * wrapper, passing that wrapper as the sender. Callbacks with ref parameters read the value back
 * from the event object after the handlers return, so a handler's change reaches the control. The
 * owner given to the constructor is the only state.
 */
namespace AxShellBrowser
{
    /// <summary>
    /// Relays the file list's COM events to AxJamFileList; ref arguments go back to the control
    /// with the value the handlers left in the event object.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxJamFileListEventMulticaster : ShellBrowser.IJamFileListXEvents
    {
        /// <summary>
        /// Owner whose Raise methods receive every event. The constructor sets it once, and nothing
        /// here replaces it.
        /// </summary>
        private AxJamFileList parent;

        public AxJamFileListEventMulticaster(AxJamFileList parent)
        {
            this.parent = parent;
        }

        public virtual void OnCreateColumns()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnCreateColumns(this.parent, e);
        }

        public virtual void OnClick()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnClick(this.parent, e);
        }

        public virtual void OnDblClick()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnDblClick(this.parent, e);
        }

        /// <summary>
        /// Example: the control passes a key of 65; if a handler sets e.key to 0, then 0 goes back
        /// to the control through the ref parameter. Whatever e.key holds after the handlers run is
        /// what the control receives.
        /// </summary>
        public virtual void OnKeyPress(ref short key)
        {
            IJamFileListXEvents_OnKeyPressEvent e = new IJamFileListXEvents_OnKeyPressEvent(key);
            this.parent.RaiseOnOnKeyPress(this.parent, e);
            key = e.key;
        }

        public virtual void OnResize()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnResize(this.parent, e);
        }

        public virtual void OnColumnDragged()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnColumnDragged(this.parent, e);
        }

        public virtual void OnEndSearch()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnEndSearch(this.parent, e);
        }

        /// <summary>
        /// There is no ref parameter, so nothing flows back; handlers can only observe the path.
        /// </summary>
        public virtual void OnSearchProgress(string path)
        {
            IJamFileListXEvents_OnSearchProgressEvent e = new IJamFileListXEvents_OnSearchProgressEvent(path);
            this.parent.RaiseOnOnSearchProgress(this.parent, e);
        }

        /// <summary>
        /// This uses the same write-back as OnKeyPress: the value of e.canAdd after the handlers
        /// run replaces canAdd for the control.
        /// </summary>
        public virtual void OnAddItem(string itemFullPath, ref bool canAdd)
        {
            IJamFileListXEvents_OnAddItemEvent e = new IJamFileListXEvents_OnAddItemEvent(itemFullPath, canAdd);
            this.parent.RaiseOnOnAddItem(this.parent, e);
            canAdd = e.canAdd;
        }

        /// <summary>
        /// The value of e.executeDrop after the handlers run is written into executeDrop, so
        /// handlers decide what the control receives.
        /// </summary>
        public virtual void OnBeforeShellDrop(string dropTarget, StdVCL.IStrings droppedFiles, ref bool executeDrop)
        {
            IJamFileListXEvents_OnBeforeShellDropEvent e = new IJamFileListXEvents_OnBeforeShellDropEvent(dropTarget, droppedFiles, executeDrop);
            this.parent.RaiseOnOnBeforeShellDrop(this.parent, e);
            executeDrop = e.executeDrop;
        }

        /// <summary>
        /// There is no ref parameter here, so handler changes to the event data do not reach the
        /// control.
        /// </summary>
        public virtual void OnOperation(ShellBrowser.TJamShellOperation operation, StdVCL.IStrings files, string destination)
        {
            IJamFileListXEvents_OnOperationEvent e = new IJamFileListXEvents_OnOperationEvent(operation, files, destination);
            this.parent.RaiseOnOnOperation(this.parent, e);
        }

        public virtual void OnMouseLeave()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnMouseLeave(this.parent, e);
        }

        public virtual void OnMouseEnter()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnMouseEnter(this.parent, e);
        }
    }

    /// <summary>
    /// Sink for the path edit control, which has a single callback. It follows the same relay
    /// pattern, with no ref arguments.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxJamPathEditEventMulticaster : ShellBrowser.IJamPathEditXEvents
    {
        private AxJamPathEdit parent;

        public AxJamPathEditEventMulticaster(AxJamPathEdit parent)
        {
            this.parent = parent;
        }

        public virtual void OnChange()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnChange(this.parent, e);
        }
    }
}
