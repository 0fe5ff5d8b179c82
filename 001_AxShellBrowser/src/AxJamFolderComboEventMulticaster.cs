/*
 * Receives the IJamFolderComboXEvents events and forwards each one to the owning AxJamFolderCombo
 * through its matching RaiseOnOn method, passing that wrapper as the sender. Five events send a
 * new empty EventArgs. The key-press event wraps its key in an argument object and hands e.key
 * back through its ref parameter.
 */
#pragma warning disable 1591

namespace AxShellBrowser {

    /// <summary>
    /// Support class  for AxHost.ConnectionPointCookie on class JamFolderCombo
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxJamFolderComboEventMulticaster : ShellBrowser.IJamFolderComboXEvents {
        
        /// <summary>
        /// Set only by the constructor; every handler dereferences it, so a null parent makes each
        /// event call throw.
        /// </summary>
        private AxJamFolderCombo parent;
        
        public AxJamFolderComboEventMulticaster(AxJamFolderCombo parent) {
            this.parent = parent;
        }
        
        [System.Diagnostics.DebuggerStepThroughAttribute()]
        public virtual void OnChange() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnChange(this.parent, e);
        }
        
        [System.Diagnostics.DebuggerStepThroughAttribute()]
        public virtual void OnClick() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnClick(this.parent, e);
        }
        
        [System.Diagnostics.DebuggerStepThroughAttribute()]
        public virtual void OnDblClick() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnDblClick(this.parent, e);
        }
        
        [System.Diagnostics.DebuggerStepThroughAttribute()]
        public virtual void OnDropDown() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnDropDown(this.parent, e);
        }
        
        [System.Diagnostics.DebuggerStepThroughAttribute()]
        public virtual void OnKeyPress(ref short key) {
            IJamFolderComboXEvents_OnKeyPressEvent e = new IJamFolderComboXEvents_OnKeyPressEvent(key);
            this.parent.RaiseOnOnKeyPress(this.parent, e);
            // Runs after the raise, so the value left in e.key is what the event's caller
            // receives.
            key = e.key;
        }
        
        [System.Diagnostics.DebuggerStepThroughAttribute()]
        public virtual void OnCloseUp() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnOnCloseUp(this.parent, e);
        }
    }
}

#pragma warning restore 1591
