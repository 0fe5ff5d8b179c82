/*
 * Forwards event callbacks from three COM shell controls to their managed wrapper controls. Each
 * multicaster implements one ShellBrowser event interface and is built with the wrapper it serves.
 * Each callback it receives makes a new EventArgs with no data and calls the matching RaiseOnOn
 * method on that wrapper. The only state is the stored parent reference, which the classes do not
 * share.
 */
namespace AxShellBrowser {
    
    
    /// <summary>
    ///Wrapper class for event OnChange
    ///</summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxJamShellComboEventMulticaster : ShellBrowser.IJamShellComboXEvents
    {
        
        /// <summary>
        /// Set once by the constructor; every callback dereferences it, so it must not be null.
        /// </summary>
        private AxShellBrowser.AxJamShellCombo parent;
        
        public AxJamShellComboEventMulticaster(AxShellBrowser.AxJamShellCombo parent)
        {
            this.parent = parent;
        }
        /// <summary>
        /// The wrapper, not this multicaster, is passed as sender, so handlers see the control they
        /// subscribed to.
        /// </summary>
        public virtual void OnChange()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnChange(this.parent, e);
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
        public virtual void OnDropDown()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnDropDown(this.parent, e);
        }
        public virtual void OnCloseUp()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnCloseUp(this.parent, e);
        }
    }
    
    /// <summary>
    ///Wrapper class for event OnChange
    ///</summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxJamShellLinkEventMulticaster : ShellBrowser.IJamShellLinkXEvents
    {
        
        /// <summary>
        /// The link wrapper that receives its single forwarded event, OnChange.
        /// </summary>
        private AxShellBrowser.AxJamShellLink parent;
        
        public AxJamShellLinkEventMulticaster(AxShellBrowser.AxJamShellLink parent)
        {
            this.parent = parent;
        }
        /// <summary>
        /// The interface has only this callback, so no other link events reach the wrapper.
        /// </summary>
        public virtual void OnChange()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnChange(this.parent, e);
        }
    }
    
    /// <summary>
    ///Wrapper class for event OnClick
    ///</summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxJamThumbnailImageEventMulticaster : ShellBrowser.IJamThumbnailImageXEvents
    {
        
        /// <summary>
        /// The thumbnail wrapper that receives the click and double-click callbacks below.
        /// </summary>
        private AxShellBrowser.AxJamThumbnailImage parent;
        
        public AxJamThumbnailImageEventMulticaster(AxShellBrowser.AxJamThumbnailImage parent)
        {
            this.parent = parent;
        }
        public virtual void OnClick()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnClick(this.parent, e);
        }
        /// <summary>
        /// A double click is forwarded as its own event, separate from the OnClick handler above.
        /// </summary>
        public virtual void OnDblClick()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnDblClick(this.parent, e);
        }
    }
}
