/*
 * Receives the browse-for-folder control's COM events through the IJamBrowseForFolderXEvents
 * interface and passes each one to the owning AxJamBrowseForFolder's matching RaiseOn method. That
 * call gets the wrapper as sender and a fresh empty EventArgs.
 */
using System;

namespace AxShellBrowser
{
    /// <summary>
    /// With ClassInterfaceType.None no class interface is generated, so COM sees only the
    /// implemented event interface.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxJamBrowseForFolderEventMulticaster : ShellBrowser.IJamBrowseForFolderXEvents
    {

        private AxJamBrowseForFolder parent;

        public AxJamBrowseForFolderEventMulticaster(AxJamBrowseForFolder parent)
        {
            this.parent = parent;
        }


        public virtual void OnChange()
        {
            System.EventArgs e = new System.EventArgs();
            // Sender is the wrapper, not this sink object.
            parent.RaiseOnOnChange(parent, e);
        }

        public virtual void OnClose()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnOnClose(parent, e);
        }

        public virtual void OnShow()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnOnShow(parent, e);
        }
    }
}
