/*
 * Wraps a COM control that exposes a path, folder mode, file filter, dialog title and bevel
 * settings as a Windows Forms AxHost control, and defines plain holder classes for the parameters
 * of file-list events. AxHost drives the wrapper: AttachInterfaces stores the COM object in ocx,
 * CreateSink connects an event sink to it, and DetachSink disconnects that sink. Every property
 * and AboutBox go straight through ocx, so all of them except Enabled and Font throw
 * InvalidActiveXStateException while ocx is null. Change notifications arrive through the sink and
 * reach OnChange subscribers by way of RaiseOnOnChange.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System.ComponentModel;
using System.Windows.Forms;
namespace AxShellBrowser
{
#pragma warning disable 1591

    /// <summary>
    /// Carries the key of a key-press event as a 16-bit value, stored exactly as passed with no
    /// range check.
    /// </summary>
    public class IJamFileListXEvents_OnKeyPressEvent
    
    { 
        public short key ;
        public  IJamFileListXEvents_OnKeyPressEvent (short key)
        
        {
            this.key = key;
        }
        
    }

    /// <summary>
    /// Carries the path reported while a search is in progress; a null path is stored as given.
    /// </summary>
    public class IJamFileListXEvents_OnSearchProgressEvent
    
    { 
        public string path ;
        public  IJamFileListXEvents_OnSearchProgressEvent (string path)
        
        {
            this.path = path;
        }
        
    }

    /// <summary>
    /// Pairs an item's full path with a canAdd flag in public, writable fields, so a handler can
    /// read or overwrite the flag on the instance it receives.
    /// </summary>
    public class IJamFileListXEvents_OnAddItemEvent
    
    { 
        public string itemFullPath ;
        public bool canAdd ;
        public  IJamFileListXEvents_OnAddItemEvent (string itemFullPath,bool canAdd)
        
        {
            this.itemFullPath = itemFullPath;
            this.canAdd = canAdd;
        }
        
    }

    /// <summary>
    /// Groups a drop target, the dropped file list and an executeDrop flag; the file list is stored
    /// by reference, so the holder shares it with the caller.
    /// </summary>
    public class IJamFileListXEvents_OnBeforeShellDropEvent
    
    { 
        public string dropTarget ;
        public StdVCL.IStrings droppedFiles ;
        public bool executeDrop ;
        public  IJamFileListXEvents_OnBeforeShellDropEvent (string dropTarget,StdVCL.IStrings droppedFiles,bool executeDrop)
        
        {
            this.dropTarget = dropTarget;
            this.droppedFiles = droppedFiles;
            this.executeDrop = executeDrop;
        }
        
    }

    /// <summary>
    /// Groups a shell operation value with the affected file list and a destination string, each
    /// stored unchanged and without validation.
    /// </summary>
    public class IJamFileListXEvents_OnOperationEvent
    
    { 
        public ShellBrowser.TJamShellOperation operation ;
        public StdVCL.IStrings files ;
        public string destination ;
        public  IJamFileListXEvents_OnOperationEvent (ShellBrowser.TJamShellOperation operation,StdVCL.IStrings files,string destination)
        
        {
            this.operation = operation;
            this.files = files;
            this.destination = destination;
        }
        
    }
	/// <summary>
	/// The class id here and the string passed to the base constructor must name the same COM
	/// class; AxHost uses the constructor's string to create the underlying object.
	/// </summary>
	[AxHost.Clsid("{5b5cf19e-6389-4acc-ab3b-85af79d7dc4e}")]
	[DesignTimeVisible(true)]
    public class AxJamPathEdit : AxHost
    {
        /// <summary>
        /// Stays null until AttachInterfaces casts the hosted object successfully; every guarded
        /// member below checks it before use.
        /// </summary>
        private ShellBrowser.IJamPathEditX  ocx;
		private AxJamPathEditEventMulticaster eventMulticaster;
		/// <summary>
		/// Returned when CreateSink connects the sink; DetachSink disconnects through it, so it
		/// must outlive the connection.
		/// </summary>
		private AxHost.ConnectionPointCookie cookie;
		/// <summary>
		/// Holds every OnChange subscriber combined into one delegate, and is null when there are
		/// none.
		/// </summary>
		private System.EventHandler onChangeEventHandler;
        public AxJamPathEdit() : base("5b5cf19e-6389-4acc-ab3b-85af79d7dc4e")
        {
			// Registers AboutBox with AxHost, which calls it when the About entry is chosen, so
			// that call goes through the same null check as direct calls.
			SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }
        /// <summary>
        /// DispId must match the member's dispatch id on the COM interface. Hidden stops the
        /// designer from writing this value into generated code, so it has to be set at run time
        /// once the control exists.
        /// </summary>
        [DispId(201)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Path
        {
            get
            {
                // Before the control is created or after a failed cast, ocx is null, and the
                // access fails with a typed exception naming the property and the kind of access
                // instead of a null reference.
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("Path", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Path;
            }
            set
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("Path", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Path = value;
            }
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(202)]
        public virtual Boolean FolderMode
        {
            get
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("FolderMode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FolderMode;
            }
            set
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("FolderMode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.FolderMode = value;
            }
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(203)]
        public virtual string DialogTitle
        {
            get
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("DialogTitle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DialogTitle;
            }
            set
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("DialogTitle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DialogTitle = value;
            }
        }
        [DispId(205)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Boolean IsValidPath
        {
            get
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("IsValidPath", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.IsValidPath;
            }
            set
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("IsValidPath", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.IsValidPath = value;
            }
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(206)]
        public virtual string FileFilter
        {
            get
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("FileFilter", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FileFilter;
            }
            set
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("FileFilter", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.FileFilter = value;
            }
        }
        [DispId(207)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ShellBrowser.TBevelCut BevelInner
        {
            get
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("BevelInner", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BevelInner;
            }
            set
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("BevelInner", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BevelInner = value;
            }
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(208)]
        public virtual ShellBrowser.TBevelKind BevelKind
        {
            get
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("BevelKind", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BevelKind;
            }
            set
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("BevelKind", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BevelKind = value;
            }
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(209)]
        public virtual ShellBrowser.TBevelCut BevelOuter
        {
            get
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("BevelOuter", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BevelOuter;
            }
            set
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("BevelOuter", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BevelOuter = value;
            }
        }
        [DispId(210)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ShellBrowser.TBorderStyle BorderStyle
        {
            get
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BorderStyle;
            }
            set
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BorderStyle = value;
            }
        }
        /// <summary>
        /// Unlike most properties, Enabled does not throw before the control exists; the base
        /// Control keeps the value until ocx is available.
        /// </summary>
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-514)]
        public override bool Enabled
        {
            get
            {
                // Reports the COM control's state only when ocx is set and PropsValid holds;
                // otherwise it falls back to the value stored in the base class.
                if(ocx != null && PropsValid()) 
					return ocx.Enabled;
                return base.Enabled; 
            }
            set
            {
                // The base value is written first, so a value set while ocx is null is still kept
                // and can be read back through the fallback in the getter.
                base.Enabled = value;
                if (ocx != null)
				    ocx.Enabled = value;
            }
        }
        /// <summary>
        /// Reads and writes the COM control's own Visible property, which is separate from the
        /// wrapper's Control.Visible.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(212)]
        public virtual Boolean CtlVisible
        {
            get
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("CtlVisible", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Visible;
            }
            set
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("CtlVisible", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Visible = value;
            }
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(213)]
        public virtual Boolean ParentBackground
        {
            get
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("ParentBackground", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ParentBackground;
            }
            set
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("ParentBackground", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ParentBackground = value;
            }
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(214)]
        public virtual Boolean DoubleBuffered
        {
            get
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("DoubleBuffered", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DoubleBuffered;
            }
            set
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("DoubleBuffered", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DoubleBuffered = value;
            }
        }
        /// <summary>
        /// Font is converted between the .NET Font and the COM IFontDisp form, since the COM
        /// control works with the latter.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-512)]
        [ComAliasName("stdole.IFontDisp")]
        [Browsable(true)]
        public override System.Drawing.Font Font
        {
            get
            {
                // Same fallback as Enabled: without a live control or valid properties, the base
                // Font is returned.
                if(ocx != null && PropsValid()) 
					return AxHost.GetFontFromIFont(ocx.get_Font());
                return base.Font; 
            }
            set
            {
                // The conversion runs before the null check on ocx, so it happens even when only
                // the base Font ends up being updated.
                stdole.IFontDisp oStdFont = (stdole.IFontDisp) AxHost.GetIFontFromFont(value);
                base.Font = value;
                if(ocx != null) 
				    ocx.let_Font(oStdFont);
            }
        }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(204)]
        public virtual Boolean UseSystemFont
        {
            get
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("UseSystemFont", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.UseSystemFont;
            }
            set
            {
                if(ocx == null )
                {
                    throw new AxHost.InvalidActiveXStateException("UseSystemFont", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.UseSystemFont = value;
            }
        }
        public event System.EventHandler OnChange
        {
            // Synchronized locks on the instance, so concurrent add and remove calls cannot lose a
            // handler from the combined delegate in onChangeEventHandler.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { onChangeEventHandler = (System.EventHandler) System.Delegate.Combine(onChangeEventHandler, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { onChangeEventHandler = (System.EventHandler) System.Delegate.Remove(onChangeEventHandler, value);}
        }
        /// <summary>
        /// Shows the COM control's About box; like the properties, it throws while ocx is null.
        /// </summary>
        public virtual void AboutBox()
        {
            if (ocx == null )
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.AboutBox();
        }
        
        /// <summary>
        /// Runs after AttachInterfaces and relies on ocx being set. Any exception is swallowed, so
        /// a failed connection leaves OnChange with nothing feeding it and no error reported.
        /// </summary>
        protected override void CreateSink()
        {
            try {
				// The multicaster receives a reference to this wrapper so the events it gets can
				// be routed back to RaiseOnOnChange.
				eventMulticaster = new AxJamPathEditEventMulticaster(this);
				// Connects the multicaster to the control's connection point for the given events
				// interface; the returned cookie is needed later to disconnect.
				cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(ShellBrowser.IJamPathEditXEvents));
			} catch (Exception) {
			}
        }
        /// <summary>
        /// Any exception from Disconnect is caught and dropped, including the one raised when
        /// cookie is still null because CreateSink never assigned it.
        /// </summary>
        protected override void DetachSink() 
        {
			try {
				cookie.Disconnect();
			} catch (Exception) {
			}
        }
        protected override void AttachInterfaces() 
        {
            try { 
                // A failed cast is swallowed and leaves ocx null, so the guarded members then
                // throw InvalidActiveXStateException instead of this step failing.
                ocx = (ShellBrowser.IJamPathEditX)GetOcx();
            }
            catch (Exception)
            {
            }
        }
		/// <summary>
		/// The multicaster forwards the control's change notification here. The handler list is
		/// read once into a local, so a handler removed on another thread during the call may still
		/// run this time.
		/// </summary>
		internal void RaiseOnOnChange(object sender, System.EventArgs e)
		{
			// Because the delegate is copied into a local first, a subscriber removed between the
			// null check and the call cannot turn the invocation into a null reference.
			System.EventHandler handler = onChangeEventHandler;
			if (handler != null) handler(sender, e);
		}
    }
}
#pragma warning restore 1591
