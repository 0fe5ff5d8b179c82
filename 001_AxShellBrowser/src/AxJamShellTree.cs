/*
 * Hosts a native folder tree control. It exposes the selected folder as a read-only property and
 * declares thirteen events. AttachInterfaces stores the control's interface in ocx. CreateSink,
 * which needs ocx, connects an AxJamShellTreeEventMulticaster to the tree's event interface and
 * keeps the cookie, and DetachSink disconnects through that cookie. The multicaster calls the
 * internal Raise methods, and each one invokes its event only when it has subscribers. Property
 * reads go straight to the control through ocx.
 */
namespace AxShellBrowser
{
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;


    /// <summary>
    /// Folder tree control, hosted by the backup and export wizards. The CLSID here and the one
    /// passed to the base constructor are the JamShellTree coclass and must change together.
    /// </summary>
    [AxHost.ClsidAttribute("{fef7edb0-837d-429b-8fd0-ef890f70c5b3}")]
    [DesignTimeVisibleAttribute(true)]
    public class AxJamShellTree : AxHost
    {

        /// <summary>
        /// Null until AttachInterfaces succeeds. SelectedFolder checks it before every read.
        /// </summary>
        private ShellBrowser.IJamShellTreeX ocx;

        private AxJamShellTreeEventMulticaster eventMulticaster;

        /// <summary>
        /// Keeps the event connection. DetachSink needs it to disconnect, and it stays null if
        /// CreateSink failed.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        public AxJamShellTree() :
                base("fef7edb0-837d-429b-8fd0-ef890f70c5b3")
        {
        }

        /// <summary>
        /// Hidden from the property grid and from designer-generated code, so the value is only
        /// read at run time from the live control. There is no setter.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(209)]
        [Browsable(false)]
        public virtual string SelectedFolder
        {
            get
            {
                // Before the control is created, or if the cast in AttachInterfaces failed,
                // reading throws instead of returning null.
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelectedFolder", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SelectedFolder;
            }
        }

        /// <summary>
        /// Each event's add and remove accessors lock on this instance, so subscriptions from
        /// different threads do not overwrite each other.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellTreeXEvents_OnContextMenuSelectEventHandler OnContextMenuSelect;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellTreeXEvents_OnCheckStateChangedEventHandler OnCheckStateChanged;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnClick;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnDblClick;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellTreeXEvents_OnKeyPressEventHandler OnKeyPress;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellTreeXEvents_OnBeforeShellDropEventHandler OnBeforeShellDrop;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellTreeXEvents_OnAddFolderEventHandler OnAddFolder;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellTreeXEvents_OnEditCanceledEventHandler OnEditCanceled;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellTreeXEvents_OnUpdatedFolderEventHandler OnUpdatedFolder;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellTreeXEvents_OnChangeEventHandler OnChange;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellTreeXEvents_OnOperationEventHandler OnOperation;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnMouseEnter;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnMouseLeave;

        /// <summary>
        /// Any exception, including one caused by a null ocx, is swallowed, and the wrapper then
        /// raises no .NET events.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxJamShellTreeEventMulticaster(this);
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(ShellBrowser.IJamShellTreeXEvents));
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// If the cookie was never created, the call throws on null and the catch ignores it, so
        /// detaching after a failed CreateSink does not throw.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (System.Exception)
            {
            }
        }

        protected override void AttachInterfaces()
        {
            try
            {
                // If the cast throws, ocx stays null, and every later SelectedFolder read raises
                // InvalidActiveXStateException.
                this.ocx = ((ShellBrowser.IJamShellTreeX)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// The Raise methods are internal, so only code in this assembly can fire these events. The
        /// sender is passed through exactly as given.
        /// </summary>
        internal void RaiseOnOnContextMenuSelect(object sender, IJamShellTreeXEvents_OnContextMenuSelectEvent e)
        {
            if ((this.OnContextMenuSelect != null))
            {
                this.OnContextMenuSelect(sender, e);
            }
        }

        internal void RaiseOnOnCheckStateChanged(object sender, IJamShellTreeXEvents_OnCheckStateChangedEvent e)
        {
            if ((this.OnCheckStateChanged != null))
            {
                this.OnCheckStateChanged(sender, e);
            }
        }

        internal void RaiseOnOnClick(object sender, System.EventArgs e)
        {
            if ((this.OnClick != null))
            {
                this.OnClick(sender, e);
            }
        }

        internal void RaiseOnOnDblClick(object sender, System.EventArgs e)
        {
            if ((this.OnDblClick != null))
            {
                this.OnDblClick(sender, e);
            }
        }

        /// <summary>
        /// Handlers receive the key data object itself, so any changes they make stay in it for the
        /// caller to read afterward.
        /// </summary>
        internal void RaiseOnOnKeyPress(object sender, IJamShellTreeXEvents_OnKeyPressEvent e)
        {
            if ((this.OnKeyPress != null))
            {
                this.OnKeyPress(sender, e);
            }
        }

        /// <summary>
        /// The drop data object is handed to every subscriber in turn, so a later handler sees the
        /// values an earlier one set.
        /// </summary>
        internal void RaiseOnOnBeforeShellDrop(object sender, IJamShellTreeXEvents_OnBeforeShellDropEvent e)
        {
            if ((this.OnBeforeShellDrop != null))
            {
                this.OnBeforeShellDrop(sender, e);
            }
        }

        internal void RaiseOnOnAddFolder(object sender, IJamShellTreeXEvents_OnAddFolderEvent e)
        {
            if ((this.OnAddFolder != null))
            {
                this.OnAddFolder(sender, e);
            }
        }

        internal void RaiseOnOnEditCanceled(object sender, IJamShellTreeXEvents_OnEditCanceledEvent e)
        {
            if ((this.OnEditCanceled != null))
            {
                this.OnEditCanceled(sender, e);
            }
        }

        internal void RaiseOnOnUpdatedFolder(object sender, IJamShellTreeXEvents_OnUpdatedFolderEvent e)
        {
            if ((this.OnUpdatedFolder != null))
            {
                this.OnUpdatedFolder(sender, e);
            }
        }

        internal void RaiseOnOnChange(object sender, IJamShellTreeXEvents_OnChangeEvent e)
        {
            if ((this.OnChange != null))
            {
                this.OnChange(sender, e);
            }
        }

        internal void RaiseOnOnOperation(object sender, IJamShellTreeXEvents_OnOperationEvent e)
        {
            if ((this.OnOperation != null))
            {
                this.OnOperation(sender, e);
            }
        }

        internal void RaiseOnOnMouseEnter(object sender, System.EventArgs e)
        {
            if ((this.OnMouseEnter != null))
            {
                this.OnMouseEnter(sender, e);
            }
        }

        /// <summary>
        /// Like the other relays, this does nothing when no handler is attached.
        /// </summary>
        internal void RaiseOnOnMouseLeave(object sender, System.EventArgs e)
        {
            if ((this.OnMouseLeave != null))
            {
                this.OnMouseLeave(sender, e);
            }
        }

    }
}
