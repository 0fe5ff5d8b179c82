/*
 * Hosts a COM ActiveX list control as a Windows Forms control by deriving from AxHost, so a form
 * can place it and talk to it through typed .NET members. AxHost drives the lifecycle:
 * AttachInterfaces casts the created COM object to IJamShellList and stores it in ocx, CreateSink
 * connects an event sink for IJamShellListEvents, and DetachSink disconnects it again. Nearly
 * every property and method checks ocx first and then forwards the call unchanged, so they all
 * depend on AttachInterfaces having succeeded. Enabled and Font alone also keep a value on the
 * Control base, so they can be read and written before the COM object exists. The internal
 * RaiseOnOn... methods are the forwarding points for control events; each one invokes the matching
 * public event when it has handlers.
 */
using StdVCL;
using System;
using System.Runtime.InteropServices;
namespace AxShellBrowser
{
    using ShellBrowser;
    using System.Drawing;
    using System.ComponentModel;
    using System.Windows.Forms;
    using System.Runtime.CompilerServices;
    
    
    /// <summary>
    /// Tells AxHost and the designer which COM class this wrapper stands for; the same identifier
    /// is passed to the base constructor, so the two strings must be kept identical when either is
    /// changed. DesignTimeVisible(true) lets the control be shown and placed in the Forms designer.
    /// </summary>
    [AxHost.ClsidAttribute("{9cde10da-6917-4fea-9e89-9fbb451d8bc8}")]
    [DesignTimeVisibleAttribute(true)]
    public class AxJamShellList : AxHost
    {
        
        /// <summary>
        /// Typed COM interface of the hosted control. AttachInterfaces is the only place that
        /// assigns it, so it stays null before that call and after a failed cast, and every
        /// forwarding member treats null as "control not available".
        /// </summary>
        private ShellBrowser.IJamShellList ocx;
        
        /// <summary>
        /// Sink object handed to the connection point in CreateSink. It is built with a reference
        /// back to this wrapper and is kept in a field for as long as the connection lasts.
        /// </summary>
        private AxJamShellListEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Connection created in CreateSink and released in DetachSink. It stays null when
        /// CreateSink fails, and DetachSink relies on its catch block to absorb the resulting
        /// error.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// The CLSID string goes to AxHost, which uses it to create the COM object. This
        /// constructor does not set ocx, so members that need the control throw until
        /// AttachInterfaces has run.
        /// </summary>
        public AxJamShellList() : 
                base("9cde10da-6917-4fea-9e89-9fbb451d8bc8")
        {
            // Registers AboutBox as AxHost's about-box callback. Because AboutBox itself throws
            // while ocx is null, an about request only succeeds once the COM object is attached.
            SetAboutBoxDelegate(new AxHost.AboutBoxDelegate(AboutBox));
        }
        
        /// <summary>
        /// DesignerSerializationVisibility.Hidden keeps the designer from writing this property
        /// into generated code, and Browsable(false) also keeps it out of the Properties window.
        /// Properties further down that lack Browsable(false) still show in the grid, but none of
        /// them are serialized as code.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(206)]
        [Browsable(false)]
        public virtual int SortColumn
        {
            get
            {
                // ocx is null before AttachInterfaces has run or when its cast failed. The
                // exception names the member and the kind of access (PropertyGet here). Every
                // forwarding member below repeats this pattern, using PropertyGet, PropertySet or
                // MethodInvoke as fits.
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SortColumn", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returned exactly as the control reports it. Nothing is cached in this wrapper,
                // so each read is a fresh call into the COM object.
                return this.ocx.SortColumn;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SortColumn", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Passed through without any range check, so a column number the control does not
                // have is left for the control to handle.
                this.ocx.SortColumn = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        [DispId(207)]
        public virtual bool ReverseSortOrder
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ReverseSortOrder", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Read independently of SortColumn; this wrapper never couples the two, so code
                // that wants a column and a direction must set both properties.
                return this.ocx.ReverseSortOrder;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ReverseSortOrder", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ReverseSortOrder = value;
            }
        }
        
        /// <summary>
        /// This property has no Browsable attribute, so it stays visible in the Properties window
        /// even though Hidden keeps it out of generated code.
        /// </summary>
        [DispId(209)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Details
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Details", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Like the other getters, this asks the control each time instead of echoing the
                // last value written through the setter, because nothing is stored on this side.
                return this.ocx.Details;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Details", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Details = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(210)]
        public virtual bool FileSystemOnly
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FileSystemOnly", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // A plain bool round trip through the interface; the wrapper adds no default and
                // no validation.
                return this.ocx.FileSystemOnly;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FileSystemOnly", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FileSystemOnly = value;
            }
        }
        
        /// <summary>
        /// The string is handed over unchanged in both directions, so any pattern syntax it accepts
        /// is decided by the control and not checked here.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(211)]
        public virtual string Filter
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Filter", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Filter;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Filter", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Filter = value;
            }
        }
        
        /// <summary>
        /// No value is stored in the wrapper, so a read after a set returns whatever the control
        /// now reports, not necessarily the exact string that was written.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(212)]
        public virtual string Path
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Path", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Path;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Path", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Path = value;
            }
        }
        
        /// <summary>
        /// Typed with TJamShellFolder from the ShellBrowser interop namespace. Values cross as that
        /// enumeration with no mapping in this wrapper.
        /// </summary>
        [DispId(213)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ShellBrowser.TJamShellFolder SpecialFolder
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SpecialFolder", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The same enumeration type is returned by IsSpecialObject, so a result from that
                // method can be compared directly with this property.
                return this.ocx.SpecialFolder;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SpecialFolder", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SpecialFolder = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(214)]
        public virtual bool OleDragDrop
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("OleDragDrop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Forwarded as is; the wrapper does not touch Control.AllowDrop or any other
                // Windows Forms drag setting when this changes.
                return this.ocx.OleDragDrop;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("OleDragDrop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OleDragDrop = value;
            }
        }
        
        [DispId(215)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ShellContextMenu
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShellContextMenu", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Only the flag is forwarded here. The menu itself is shown through the
                // ShowContextMenu method, which has its own null check.
                return this.ocx.ShellContextMenu;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShellContextMenu", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShellContextMenu = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(216)]
        public virtual bool ShowFolders
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowFolders", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShowFolders;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowFolders", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShowFolders = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(217)]
        public virtual bool ShowParentFolder
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowParentFolder", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShowParentFolder;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowParentFolder", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShowParentFolder = value;
            }
        }
        
        /// <summary>
        /// Forwarded unchanged. ThumbnailHeight and ThumbnailWidth are separate properties and are
        /// not adjusted by this setter.
        /// </summary>
        [DispId(218)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Thumbnails
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Thumbnails", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Thumbnails;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Thumbnails", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Thumbnails = value;
            }
        }
        
        /// <summary>
        /// Typed as ShellBrowser.TViewStyle. Any conversion from a Windows Forms View value needs
        /// an explicit mapping in the caller, because the types are unrelated.
        /// </summary>
        [DispId(219)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ShellBrowser.TViewStyle ViewStyle
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ViewStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ViewStyle;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ViewStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ViewStyle = value;
            }
        }
        
        [DispId(220)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CreateLinkOnDrop
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CreateLinkOnDrop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CreateLinkOnDrop;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CreateLinkOnDrop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CreateLinkOnDrop = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(221)]
        public virtual bool Checkboxes
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Checkboxes", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Checkboxes;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Checkboxes", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Checkboxes = value;
            }
        }
        
        /// <summary>
        /// Plain int with no bound checked here, so zero or negative sizes go straight to the
        /// control.
        /// </summary>
        [DispId(222)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ThumbnailHeight
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ThumbnailHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ThumbnailHeight;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ThumbnailHeight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ThumbnailHeight = value;
            }
        }
        
        /// <summary>
        /// Independent of ThumbnailHeight; setting one never changes the other in this wrapper.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(223)]
        public virtual int ThumbnailWidth
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ThumbnailWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ThumbnailWidth;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ThumbnailWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ThumbnailWidth = value;
            }
        }
        
        /// <summary>
        /// Uses the control's own TBorderStyle enumeration, not System.Windows.Forms.BorderStyle,
        /// so a Windows Forms value cannot be assigned without a cast.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(225)]
        public virtual ShellBrowser.TBorderStyle BorderStyle
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BorderStyle;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BorderStyle = value;
            }
        }
        
        /// <summary>
        /// ComAliasName records that the COM side holds this value as an unsigned 32-bit OLE color,
        /// while .NET callers see System.Drawing.Color.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-501)]
        [ComAliasName("System.UInt32")]
        public virtual Color Color
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Color", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // AxHost's helper turns the OLE value into a Color. For example, an OLE value of
                // 0x000000FF reads back as pure red, because OLE colors keep red in the low byte.
                return GetColorFromOleColor(this.ocx.Color);
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Color", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Converted the other way before sending: Color.Blue (R=0, G=0, B=255) becomes
                // 0x00FF0000 on the COM side.
                this.ocx.Color = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// A 16-bit short, matching the interface type, so values outside short's range cannot be
        /// passed.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        [DispId(228)]
        public virtual short DragCursor
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("DragCursor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DragCursor;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("DragCursor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DragCursor = value;
            }
        }
        
        /// <summary>
        /// Overrides Control.Enabled, so Windows Forms code that checks or changes Enabled reaches
        /// both the host window and the COM control.
        /// </summary>
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-514)]
        public override bool Enabled
        {
            get
            {
                // Reads from the COM object only when it exists and AxHost's PropsValid() allows
                // property access. Otherwise the Control base value is returned instead of
                // throwing, so layout and designer code can read Enabled at any time.
                if (((this.ocx != null) 
                            && this.PropsValid()))
                {
                    return this.ocx.Enabled;
                }
                else
                {
                    return base.Enabled;
                }
            }
            set
            {
                // The base is written first and unconditionally, so a value set before the COM
                // object exists is still kept on the Control.
                base.Enabled = value;
                // Forwarded only when ocx exists. Unlike the other setters, a missing control is
                // not an error here.
                if ((this.ocx != null))
                {
                    this.ocx.Enabled = value;
                }
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(229)]
        public virtual bool HideSelection
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HideSelection", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HideSelection;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HideSelection", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Forwarded as is. Whether the selection is drawn while the control lacks focus is
                // left entirely to the control.
                this.ocx.HideSelection = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(232)]
        public virtual bool MultiSelect
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MultiSelect", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MultiSelect;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MultiSelect", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Only the flag is forwarded; this wrapper does not clear an existing multi-item
                // selection when the flag is turned off.
                this.ocx.MultiSelect = value;
            }
        }
        
        [DispId(235)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ReadOnly
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ReadOnly", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ReadOnly;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ReadOnly", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Forwarded without change; none of the wrapper's own methods, such as
                // DeleteSelected or CreateDir, check this flag before calling the control.
                this.ocx.ReadOnly = value;
            }
        }
        
        [DispId(236)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool RowSelect
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RowSelect", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RowSelect;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RowSelect", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Forwarded unchanged. Like Details and ShowColumnHeaders, it is a separate
                // property, and the wrapper does not keep these flags consistent with one another.
                this.ocx.RowSelect = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(237)]
        public virtual bool ShowColumnHeaders
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowColumnHeaders", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShowColumnHeaders;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowColumnHeaders", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShowColumnHeaders = value;
            }
        }
        
        /// <summary>
        /// Named with a Ctl prefix because Control already defines Visible. This one reads and
        /// writes the COM control's own Visible flag, and setting it does not change
        /// Control.Visible in this wrapper.
        /// </summary>
        [DispId(238)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CtlVisible
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CtlVisible", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The interface member is Visible; only the .NET name differs, and the exception
                // text uses the .NET name.
                return this.ocx.Visible;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CtlVisible", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Visible = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(239)]
        public virtual bool HotTrack
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HotTrack", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HotTrack;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HotTrack", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HotTrack = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(240)]
        public virtual bool FullDrag
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FullDrag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FullDrag;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FullDrag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FullDrag = value;
            }
        }
        
        /// <summary>
        /// Hidden from the Properties window by Browsable(false), but still fully readable and
        /// writable from code.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(250)]
        [Browsable(false)]
        public virtual bool FlatScrollBars
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FlatScrollBars", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FlatScrollBars;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FlatScrollBars", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FlatScrollBars = value;
            }
        }
        
        /// <summary>
        /// Another code-only flag: Browsable(false) keeps it out of the grid, and Hidden keeps it
        /// out of generated code.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(251)]
        public virtual bool GridLines
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GridLines", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GridLines;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("GridLines", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GridLines = value;
            }
        }
        
        /// <summary>
        /// Get-only: the wrapper declares no setter, so assigning it does not compile.
        /// </summary>
        [Browsable(false)]
        [DispId(252)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int SelCount
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SelCount;
            }
        }
        
        /// <summary>
        /// Read-only count from the control, fetched afresh on each access.
        /// </summary>
        [Browsable(false)]
        [DispId(255)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int VisibleRowCount
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("VisibleRowCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.VisibleRowCount;
            }
        }
        
        /// <summary>
        /// Read-write index passed through unchecked; a value outside the item range is not
        /// rejected by this wrapper.
        /// </summary>
        [Browsable(false)]
        [DispId(256)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ItemIndex
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ItemIndex", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ItemIndex;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ItemIndex", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ItemIndex = value;
            }
        }
        
        /// <summary>
        /// Declared public virtual without override, so it hides the protected
        /// Control.DoubleBuffered. Code using this type reads and writes the COM control's flag,
        /// while code inside the Control base still sees the base flag.
        /// </summary>
        [Browsable(false)]
        [DispId(257)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool DoubleBuffered
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("DoubleBuffered", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DoubleBuffered;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("DoubleBuffered", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DoubleBuffered = value;
            }
        }
        
        /// <summary>
        /// Write-only: the wrapper has only a setter, so the current link cannot be read back
        /// through this property. SetShellLink passes the same type through a method call instead.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        [DispId(269)]
        public virtual ShellBrowser.JamShellLink ShellLink
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShellLink", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShellLink = value;
            }
        }
        
        /// <summary>
        /// Forwarded as is. SmartRefresh and FullRefresh remain available to call explicitly
        /// whatever this flag holds.
        /// </summary>
        [DispId(270)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AutomaticRefresh
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AutomaticRefresh", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutomaticRefresh;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AutomaticRefresh", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutomaticRefresh = value;
            }
        }
        
        /// <summary>
        /// ShowNetHood, ShowRecycleBin, ShowHidden and ShowFiles are independent flags; this
        /// wrapper sets each one alone and refreshes nothing after a change.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(271)]
        public virtual bool ShowNetHood
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowNetHood", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShowNetHood;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowNetHood", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShowNetHood = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(272)]
        public virtual bool ShowRecycleBin
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowRecycleBin", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShowRecycleBin;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowRecycleBin", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShowRecycleBin = value;
            }
        }
        
        /// <summary>
        /// Forwarded unchanged. The wrapper itself shows no messages and does not catch errors
        /// coming back from forwarded calls.
        /// </summary>
        [DispId(273)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ShowErrorMessages
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowErrorMessages", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShowErrorMessages;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowErrorMessages", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShowErrorMessages = value;
            }
        }
        
        [DispId(274)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ShowHidden
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowHidden", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShowHidden;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowHidden", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShowHidden = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(275)]
        public virtual bool ShowFiles
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowFiles", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShowFiles;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowFiles", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShowFiles = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(276)]
        public virtual bool ShowContextMenuOnTop
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowContextMenuOnTop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShowContextMenuOnTop;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowContextMenuOnTop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShowContextMenuOnTop = value;
            }
        }
        
        [DispId(277)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ColorCompressed
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ColorCompressed", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColorCompressed;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ColorCompressed", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorCompressed = value;
            }
        }
        
        /// <summary>
        /// Forwarded as is. The property gives no guarantee about when the control first fills
        /// itself; the wrapper only passes the flag along.
        /// </summary>
        [DispId(278)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool NoFillOnStartup
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("NoFillOnStartup", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NoFillOnStartup;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("NoFillOnStartup", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.NoFillOnStartup = value;
            }
        }
        
        [DispId(279)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ColorEncrypted
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ColorEncrypted", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColorEncrypted;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ColorEncrypted", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorEncrypted = value;
            }
        }
        
        /// <summary>
        /// Typed as the StdVCL.IStrings COM interface, so callers work with the returned object
        /// through that interface rather than through a .NET collection.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        [DispId(224)]
        public virtual StdVCL.IStrings SelectedFiles
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelectedFiles", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SelectedFiles;
            }
        }
        
        /// <summary>
        /// Get-only int. Its meaning beside ItemIndex and SelCount is defined by the control; the
        /// wrapper just returns it.
        /// </summary>
        [DispId(266)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int Selected
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Selected", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Selected;
            }
        }
        
        /// <summary>
        /// Overrides Control.Font. ComAliasName marks the COM side as IFontDisp, so the getter and
        /// setter convert between that and System.Drawing.Font.
        /// </summary>
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-512)]
        [ComAliasName("stdole.IFontDisp")]
        public override Font Font
        {
            get
            {
                // The same fallback as Enabled: with no COM object, or while PropsValid() is
                // false, the Control base font is returned instead of an exception.
                if (((this.ocx != null) 
                            && this.PropsValid()))
                {
                    // AxHost's GetFontFromIFont builds a System.Drawing.Font from the control's
                    // font object.
                    return GetFontFromIFont(this.ocx.Font);
                }
                else
                {
                    return base.Font;
                }
            }
            set
            {
                // The base is updated before forwarding, so a font chosen before the COM object
                // exists is still kept on the Control.
                base.Font = value;
                if ((this.ocx != null))
                {
                    // GetIFontFromFont yields an object that is cast to IFontDisp, the type the
                    // interface property expects. If that object does not implement IFontDisp, the
                    // cast throws InvalidCastException.
                    this.ocx.Font = ((stdole.IFontDisp)(GetIFontFromFont(value)));
                }
            }
        }
        
        /// <summary>
        /// Get-only count from the control. get_Items, GetFullPath, IsFolder and the other
        /// index-taking methods accept indexes without checking them against this value.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(231)]
        public virtual int ItemsCount
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ItemsCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ItemsCount;
            }
        }
        
        /// <summary>
        /// Plain int passed through; the unit and valid range are the control's concern and are not
        /// checked here.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(260)]
        public virtual int HoverTime
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HoverTime", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HoverTime;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HoverTime", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HoverTime = value;
            }
        }
        
        /// <summary>
        /// Independent of the Font property in this wrapper; setting either one does not change the
        /// other here.
        /// </summary>
        [DispId(261)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool UseSystemFont
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("UseSystemFont", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UseSystemFont;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("UseSystemFont", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UseSystemFont = value;
            }
        }
        
        /// <summary>
        /// Typed with the control's TJamCopyMode enumeration and forwarded unchanged.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(262)]
        public virtual ShellBrowser.TJamCopyMode CopyMode
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CopyMode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CopyMode;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CopyMode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CopyMode = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(264)]
        public virtual bool ShowOverlayIcons
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowOverlayIcons", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShowOverlayIcons;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ShowOverlayIcons", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShowOverlayIcons = value;
            }
        }
        
        /// <summary>
        /// Named with a Ctl prefix because Control.BackgroundImage is an Image. This write-only
        /// string goes to the control's BackgroundImage and leaves Control.BackgroundImage
        /// untouched.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        [DispId(258)]
        public virtual string CtlBackgroundImage
        {
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CtlBackgroundImage", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BackgroundImage = value;
            }
        }
        
        /// <summary>
        /// Readable and writable even though CtlBackgroundImage is write-only. The style can be
        /// read back, but the image string cannot.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(265)]
        public virtual ShellBrowser.TJamBackgroundImageStyle BackgroundImageStyle
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BackgroundImageStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BackgroundImageStyle;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BackgroundImageStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BackgroundImageStyle = value;
            }
        }
        
        /// <summary>
        /// Synchronized on an instance member locks this object while a handler is added or
        /// removed, so subscriptions made at the same moment from different threads are not lost.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnPopulated;
        
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnCreateColumns;
        
        /// <summary>
        /// Uses an event-specific delegate whose argument object comes from the control. The
        /// EventHandler-based events receive only EventArgs.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellListEvents_OnContextMenuSelectEventHandler OnContextMenuSelect;
        
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellListEvents_OnCheckStateChangedEventHandler OnCheckStateChanged;
        
        /// <summary>
        /// Declared separately from Control.Click; handlers attached here are reached through
        /// RaiseOnOnClick and not through the Control base's click event.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnClick;
        
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnDblClick;
        
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellListEvents_OnKeyPressEventHandler OnKeyPress;
        
        /// <summary>
        /// Distinct from Control.Resize; attaching a handler to one does not subscribe it to the
        /// other.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnResize;
        
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnColumnDragged;
        
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnPathChanged;
        
        /// <summary>
        /// Each of these event-specific delegates takes its own argument type, so a handler written
        /// for one event cannot be attached to another.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellListEvents_OnAddItemEventHandler OnAddItem;
        
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellListEvents_OnBeforeShellDropEventHandler OnBeforeShellDrop;
        
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellListEvents_OnOperationEventHandler OnOperation;
        
        /// <summary>
        /// Separate from Control.MouseEnter, just as OnMouseLeave is separate from
        /// Control.MouseLeave; subscribers must choose which event they want.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnMouseEnter;
        
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnMouseLeave;
        
        /// <summary>
        /// Only declared and raised here; none of the wrapper's own methods, including FullRefresh,
        /// raises it directly.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnBeforeFullRefresh;
        
        /// <summary>
        /// x and y go to the control unchanged, and the string it returns is passed back as is.
        /// Their coordinate space is defined by the control, not converted here.
        /// </summary>
        public virtual string ShowContextMenu(int x, int y)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ShowContextMenu", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.ShowContextMenu(x, y);
        }
        
        public virtual void CancelEdit()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CancelEdit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CancelEdit();
        }
        
        /// <summary>
        /// Returns object because the interface returns an untyped value; callers must inspect or
        /// convert it themselves.
        /// </summary>
        public virtual object SelectedFilesSize()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SelectedFilesSize", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SelectedFilesSize();
        }
        
        /// <summary>
        /// The index is passed unchecked, so an out-of-range value reaches the control as is.
        /// </summary>
        public virtual string GetFullPath(int index)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetFullPath", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetFullPath(index);
        }
        
        public virtual void FullRefresh()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("FullRefresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.FullRefresh();
        }
        
        /// <summary>
        /// Returns the TJamShellFolder value the control reports for the item, the same enumeration
        /// used by the SpecialFolder property.
        /// </summary>
        public virtual ShellBrowser.TJamShellFolder IsSpecialObject(int index)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("IsSpecialObject", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.IsSpecialObject(index);
        }
        
        /// <summary>
        /// C# cannot declare a named property that takes parameters, so the interface's indexed
        /// Items property appears as this get_Items method.
        /// </summary>
        public virtual string get_Items(int index)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("get_Items", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_Items(index);
        }
        
        /// <summary>
        /// Returns the control's int for the given caption. This wrapper gives no particular value,
        /// such as a not-found result, any special meaning.
        /// </summary>
        public virtual int FindCaption(string value)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("FindCaption", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.FindCaption(value);
        }
        
        public virtual bool IsFolder(int index)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("IsFolder", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.IsFolder(index);
        }
        
        /// <summary>
        /// The bool result is passed back untouched; a false result does not raise an exception
        /// here.
        /// </summary>
        public virtual bool AlphaSort()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AlphaSort", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.AlphaSort();
        }
        
        /// <summary>
        /// Takes the control's TListArrangement enumeration and forwards it unchanged.
        /// </summary>
        public virtual void Arrange(ShellBrowser.TListArrangement code)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Arrange", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Arrange(code);
        }
        
        public virtual void Clear()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Clear", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Clear();
        }
        
        public virtual void ClearSelection()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ClearSelection", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ClearSelection();
        }
        
        /// <summary>
        /// Forwarded without confirmation or checks in this wrapper, and ReadOnly is not consulted
        /// first.
        /// </summary>
        public virtual void DeleteSelected()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DeleteSelected", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DeleteSelected();
        }
        
        public virtual string GetSearchString()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetSearchString", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSearchString();
        }
        
        public virtual bool IsEditing()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("IsEditing", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.IsEditing();
        }
        
        public virtual void SelectAll()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SelectAll", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SelectAll();
        }
        
        /// <summary>
        /// dX and dY are passed straight through, with no clamping to the content size.
        /// </summary>
        public virtual void Scroll(int dX, int dY)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Scroll", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Scroll(dX, dY);
        }
        
        /// <summary>
        /// Returns the int width the control computes for s; no measurement is done on the .NET
        /// side.
        /// </summary>
        public virtual int StringWidth(string s)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("StringWidth", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.StringWidth(s);
        }
        
        /// <summary>
        /// The two indexes are forwarded as given, and the wrapper does not check that firstIndex
        /// is not greater than lastIndex.
        /// </summary>
        public virtual void UpdateItems(int firstIndex, int lastIndex)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("UpdateItems", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.UpdateItems(firstIndex, lastIndex);
        }
        
        /// <summary>
        /// Also the target of the delegate registered in the constructor, so the designer's about
        /// request goes through this null check too.
        /// </summary>
        public virtual void AboutBox()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }
        
        /// <summary>
        /// Method form of the write-only ShellLink property; both forward the same JamShellLink
        /// type.
        /// </summary>
        public virtual void SetShellLink(ShellBrowser.JamShellLink param1)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetShellLink", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetShellLink(param1);
        }
        
        /// <summary>
        /// Returns the control's result as a plain object; the wrapper gives it no type.
        /// </summary>
        public virtual object GetDelphiControl()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetDelphiControl", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetDelphiControl();
        }
        
        public virtual void GoUp()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GoUp", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GoUp();
        }
        
        /// <summary>
        /// Both arguments and the bool result cross unchanged; a false result is not turned into an
        /// exception.
        /// </summary>
        public virtual bool CreateDir(string name, bool editMode)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CreateDir", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.CreateDir(name, editMode);
        }
        
        /// <summary>
        /// The command string is neither validated nor translated here, and the control's bool
        /// result is simply handed back.
        /// </summary>
        public virtual bool InvokeCommandOnSelected(string command)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("InvokeCommandOnSelected", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.InvokeCommandOnSelected(command);
        }
        
        public virtual bool InvokeCommandOnFolder(string command)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("InvokeCommandOnFolder", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.InvokeCommandOnFolder(command);
        }
        
        /// <summary>
        /// The parameter name differs from the index parameters elsewhere, but it is passed through
        /// the same way, without a check.
        /// </summary>
        public virtual ShellBrowser.TJamSelectionState GetItemSelectionState(int i)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetItemSelectionState", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetItemSelectionState(i);
        }
        
        public virtual void SmartRefresh()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SmartRefresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SmartRefresh();
        }
        
        /// <summary>
        /// AxHost calls this to connect COM events. It depends on ocx already being set by
        /// AttachInterfaces, because the connection is made against that object.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                // The sink has to exist before the cookie, because the cookie constructor advises
                // the connection point with it.
                this.eventMulticaster = new AxJamShellListEventMulticaster(this);
                // Connects the sink to the control's IJamShellListEvents connection point. Any
                // failure, including a null ocx, is swallowed and leaves cookie null, so none of
                // the public events fire, while properties and methods keep working.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(ShellBrowser.IJamShellListEvents));
            }
            catch (Exception)
            {
            }
        }
        
        protected override void DetachSink()
        {
            try
            {
                // Ends the connection made in CreateSink. If CreateSink failed, cookie is null, so
                // this throws NullReferenceException, which the catch discards so teardown
                // continues.
                this.cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }
        
        /// <summary>
        /// AxHost calls this once the COM object exists. It is the only place ocx is assigned.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // GetOcx returns the underlying COM object. If it does not support IJamShellList,
                // the InvalidCastException is discarded and ocx stays null, so later members throw
                // InvalidActiveXStateException.
                this.ocx = ((ShellBrowser.IJamShellList)(this.GetOcx()));
            }
            catch (Exception)
            {
            }
        }
        
        /// <summary>
        /// Invokes OnPopulated with the sender and arguments it is given. With no subscribers the
        /// delegate field is null and the call does nothing.
        /// </summary>
        internal void RaiseOnOnPopulated(object sender, System.EventArgs e)
        {
            if ((this.OnPopulated != null))
            {
                this.OnPopulated(sender, e);
            }
        }
        
        internal void RaiseOnOnCreateColumns(object sender, System.EventArgs e)
        {
            if ((this.OnCreateColumns != null))
            {
                this.OnCreateColumns(sender, e);
            }
        }
        
        /// <summary>
        /// Passes the control's event-specific argument object through to subscribers unchanged.
        /// </summary>
        internal void RaiseOnOnContextMenuSelect(object sender, IJamShellListEvents_OnContextMenuSelectEvent e)
        {
            if ((this.OnContextMenuSelect != null))
            {
                this.OnContextMenuSelect(sender, e);
            }
        }
        
        /// <summary>
        /// Same shape as the other raise methods: a null check on the delegate, then a direct call
        /// with the arguments supplied.
        /// </summary>
        internal void RaiseOnOnCheckStateChanged(object sender, IJamShellListEvents_OnCheckStateChangedEvent e)
        {
            if ((this.OnCheckStateChanged != null))
            {
                this.OnCheckStateChanged(sender, e);
            }
        }
        
        /// <summary>
        /// Raises only the wrapper's OnClick event, not Control.Click, so subscribers to the base
        /// event are not notified.
        /// </summary>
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
        /// The key-press argument object is handed to handlers as received; this wrapper does not
        /// inspect or translate it.
        /// </summary>
        internal void RaiseOnOnKeyPress(object sender, IJamShellListEvents_OnKeyPressEvent e)
        {
            if ((this.OnKeyPress != null))
            {
                this.OnKeyPress(sender, e);
            }
        }
        
        /// <summary>
        /// Raises OnResize alone. The Control base's Resize event and layout logic are not involved
        /// in this call.
        /// </summary>
        internal void RaiseOnOnResize(object sender, System.EventArgs e)
        {
            if ((this.OnResize != null))
            {
                this.OnResize(sender, e);
            }
        }
        
        internal void RaiseOnOnColumnDragged(object sender, System.EventArgs e)
        {
            if ((this.OnColumnDragged != null))
            {
                this.OnColumnDragged(sender, e);
            }
        }
        
        /// <summary>
        /// Raises OnPathChanged only. This method does not read or cache the Path property.
        /// </summary>
        internal void RaiseOnOnPathChanged(object sender, System.EventArgs e)
        {
            if ((this.OnPathChanged != null))
            {
                this.OnPathChanged(sender, e);
            }
        }
        
        /// <summary>
        /// Forwards the add-item argument object to subscribers unchanged.
        /// </summary>
        internal void RaiseOnOnAddItem(object sender, IJamShellListEvents_OnAddItemEvent e)
        {
            if ((this.OnAddItem != null))
            {
                this.OnAddItem(sender, e);
            }
        }
        
        /// <summary>
        /// Forwards the drop argument object unchanged to the OnBeforeShellDrop subscribers.
        /// </summary>
        internal void RaiseOnOnBeforeShellDrop(object sender, IJamShellListEvents_OnBeforeShellDropEvent e)
        {
            if ((this.OnBeforeShellDrop != null))
            {
                this.OnBeforeShellDrop(sender, e);
            }
        }
        
        /// <summary>
        /// The operation argument object reaches handlers exactly as it was passed in.
        /// </summary>
        internal void RaiseOnOnOperation(object sender, IJamShellListEvents_OnOperationEvent e)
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
        
        internal void RaiseOnOnMouseLeave(object sender, System.EventArgs e)
        {
            if ((this.OnMouseLeave != null))
            {
                this.OnMouseLeave(sender, e);
            }
        }
        
        /// <summary>
        /// Raises OnBeforeFullRefresh with the given sender and arguments. Like the other raise
        /// methods, it does nothing when no handler is attached.
        /// </summary>
        internal void RaiseOnOnBeforeFullRefresh(object sender, System.EventArgs e)
        {
            if ((this.OnBeforeFullRefresh != null))
            {
                this.OnBeforeFullRefresh(sender, e);
            }
        }
    }
}
