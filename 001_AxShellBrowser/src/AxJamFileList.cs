/*
 * Wraps an ActiveX file list control for WinForms through AxHost, exposing its methods, properties
 * and events as .NET members. AxHost first calls AttachInterfaces, which stores the control's
 * typed interface in ocx. From then on, each method and property forwards to ocx and throws
 * InvalidActiveXStateException while it is null; Enabled is the exception and falls back to the
 * WinForms value. CreateSink then connects a multicaster to the control's event interface through
 * a connection point cookie, and the multicaster calls the internal RaiseOn methods. Those invoke
 * handlers kept in one delegate field per event. DetachSink disconnects the cookie at teardown.
 */
namespace AxShellBrowser
{
    using Microsoft.Win32;
    using ShellBrowser;
    using StdVCL;
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;

    /// <summary>
    /// The class ID here and the string passed to the base constructor must name the same control;
    /// AxHost creates the control from the string, and the attribute carries the same ID as
    /// metadata.
    /// </summary>
    [AxHost.ClsidAttribute("{97b838b4-5c17-4bb5-b6e8-b6db12b2c3a3}"), DesignTimeVisible(true)]
    public class AxJamFileList : AxHost
    {
        /// <summary>
        /// Backing field for OnCreateColumns. Null means no handler is subscribed, and that is
        /// exactly what RaiseOnOnCreateColumns tests before invoking. Every delegate field from
        /// here to onMouseEnterEventHandler follows the same rule for its own event, and each is
        /// written only by its event's add and remove accessors.
        /// </summary>
        private EventHandler onCreateColumnsEventHandler;
        private EventHandler onClickEventHandler;
        private EventHandler onDblClickEventHandler;
        /// <summary>
        /// Typed with the control's own delegate rather than EventHandler, so handlers receive the
        /// control's event object for this event instead of plain EventArgs. The search progress,
        /// add item, before shell drop and operation fields below are typed the same way.
        /// </summary>
        private IJamFileListXEvents_OnKeyPressEventHandler onKeyPressEventHandler;
        private EventHandler onResizeEventHandler;
        private EventHandler onColumnDraggedEventHandler;
        private EventHandler onEndSearchEventHandler;
        private IJamFileListXEvents_OnSearchProgressEventHandler onSearchProgressEventHandler;
        private IJamFileListXEvents_OnAddItemEventHandler onAddItemEventHandler;
        private IJamFileListXEvents_OnBeforeShellDropEventHandler onBeforeShellDropEventHandler;
        private IJamFileListXEvents_OnOperationEventHandler onOperationEventHandler;
        private EventHandler onMouseLeaveEventHandler;
        private EventHandler onMouseEnterEventHandler;
        /// <summary>
        /// Created in CreateSink and passed to the connection point. Keeping it in a field means
        /// the object the control calls back into stays referenced by this wrapper for as long as
        /// the connection lasts.
        /// </summary>
        private AxJamFileListEventMulticaster eventMulticaster;
        /// <summary>
        /// Typed interface to the created control, assigned only in AttachInterfaces. Every
        /// forwarding member reads it, and its null check is what separates a usable wrapper from
        /// one whose control was never created or could not be cast.
        /// </summary>
        private IJamFileListX ocx;
        /// <summary>
        /// Handle returned when the connection point is opened. It is assigned only in CreateSink,
        /// and DetachSink calls Disconnect on it.
        /// </summary>
        private ConnectionPointCookie cookie;

        /// <summary>
        /// Passes the class ID to AxHost as a string without braces; AxHost uses it later to create
        /// the control. Because ocx is still null while the constructor runs, calling any
        /// forwarding member from here would throw.
        /// </summary>
        public AxJamFileList() : base("97b838b4-5c17-4bb5-b6e8-b6db12b2c3a3")
        {
            // Registers AboutBox so AxHost can show the control's About box, for example from the
            // designer.
            this.SetAboutBoxDelegate(new AboutBoxDelegate(this.AboutBox));
        }

        /// <summary>
        /// AxHost calls this once the control has been created; until then ocx is null and all
        /// control-backed members throw.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // If this cast fails, the exception is swallowed and ocx stays null, so every
                // member that checks ocx then throws InvalidActiveXStateException instead of a
                // cast or COM error.
                this.ocx = (IJamFileListX) this.GetOcx();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Every member below that calls the control first checks ocx and throws
        /// InvalidActiveXStateException naming itself and whether it was a method call, property
        /// get or property set, so callers see which access was made before the control existed.
        /// </summary>
        public virtual void CancelEdit()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("CancelEdit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Forwards directly, and the wrapper keeps no edit state of its own, so IsEditing
            // reflects only what the control reports.
            this.ocx.CancelEdit();
        }

        public virtual void AboutBox()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // This is the method the constructor registers with SetAboutBoxDelegate. An About box
            // request routed through AxHost before the control exists therefore also ends in
            // InvalidActiveXStateException rather than a null reference error.
            this.ocx.AboutBox();
        }

        public virtual void Clear()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Clear", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Clear();
        }

        public virtual void FullRefresh()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("FullRefresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.FullRefresh();
        }

        public virtual object GetDelphiControl()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetDelphiControl", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The result is typed object and returned exactly as the control hands it over. The
            // wrapper adds no conversion, so callers must cast it to whatever interface they need.
            return this.ocx.GetDelphiControl();
        }

        /// <summary>
        /// The index is passed through unchanged; its range is enforced by the control.
        /// </summary>
        public virtual string get_Items(int index)
        {
            if (this.ocx == null)
            {
                // Reported as MethodInvoke, not PropertyGet, because the index is taken as an
                // ordinary method argument rather than through a C# indexer, even though the name
                // follows the property getter pattern.
                throw new AxHost.InvalidActiveXStateException("get_Items", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_Items(index);
        }

        public virtual string GetFullPath(int index)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetFullPath", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Takes the same kind of item index as get_Items. Like it, the wrapper does no range
            // check and leaves both the result and any error for a bad index to the control.
            return this.ocx.GetFullPath(index);
        }

        public virtual bool InvokeContextMenuCommand(string command)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("InvokeContextMenuCommand", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The command string is passed through unchanged, and the bool result comes straight
            // from the control. The wrapper neither validates the command nor raises any event for
            // it.
            return this.ocx.InvokeContextMenuCommand(command);
        }

        public virtual bool IsItemInList(string filename)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("IsItemInList", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Membership is decided by the control for the name exactly as given. The wrapper does
            // not trim, resolve or change the case of the string before asking.
            return this.ocx.IsItemInList(filename);
        }

        public virtual void SmartRefresh()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SmartRefresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SmartRefresh();
        }

        public virtual string ShowContextMenu(int x, int y)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ShowContextMenu", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Coordinates go to the control unchanged, with no conversion between screen and
            // client space, so callers must supply whatever space the control expects. The
            // returned string is the control's result and is not interpreted here.
            return this.ocx.ShowContextMenu(x, y);
        }

        public virtual void UnCheckAll()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("UnCheckAll", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.UnCheckAll();
        }

        public virtual void Add(string path)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Add", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Passes the path string as given. The wrapper fires no event of its own here, so any
            // OnAddItem notification can only come from the control through the multicaster.
            this.ocx.Add(path);
        }

        public virtual bool AlphaSort()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AlphaSort", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Returns the control's bool result unchanged. The wrapper does not pass SortColumn or
            // ReverseSortOrder to this call; those remain separate properties read and set on the
            // control.
            return this.ocx.AlphaSort();
        }

        public virtual void Arrange(TListArrangement code)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Arrange", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The TListArrangement value is forwarded without conversion or validation, so any
            // value of the enumeration, including a cast integer, reaches the control as is.
            this.ocx.Arrange(code);
        }

        public virtual void CheckAll()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("CheckAll", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CheckAll();
        }

        public virtual void ClearSelection()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ClearSelection", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ClearSelection();
        }

        public virtual void DeleteItem(string filename)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("DeleteItem", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DeleteItem(filename);
        }

        public virtual void DeleteSelected()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("DeleteSelected", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DeleteSelected();
        }

        public virtual string GetSearchString()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetSearchString", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetSearchString();
        }

        public virtual bool IsEditing()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("IsEditing", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.IsEditing();
        }

        public virtual void Scroll(int dX, int dY)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Scroll", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Both offsets are passed unchanged, so negative values reach the control as negative.
            // The wrapper does not clamp them to the visible area or to the item count.
            this.ocx.Scroll(dX, dY);
        }

        public virtual void Search(string path)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Search", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Returns void, so this call reports nothing about the outcome. Callers read the
            // control's state afterwards through its other members.
            this.ocx.Search(path);
        }

        public virtual void SelectAll()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SelectAll", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SelectAll();
        }

        public virtual int StringWidth(string s)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("StringWidth", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The width is computed by the control. The wrapper neither measures text itself nor
            // applies CtlFont to the calculation, so the result depends only on the control's
            // current font state.
            return this.ocx.StringWidth(s);
        }

        public virtual void Stop()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Stop", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Stop();
        }

        public virtual void UpdateItems(int firstIndex, int lastIndex)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("UpdateItems", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Both bounds go to the control as given. The wrapper does not check that firstIndex
            // is at most lastIndex, or that either lies below ItemsCount.
            this.ocx.UpdateItems(firstIndex, lastIndex);
        }

        /// <summary>
        /// Dispatch ID -514 is the standard OLE Enabled property, which is why this overrides the
        /// WinForms Enabled instead of adding a new member.
        /// </summary>
        [DispId(-514), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(true)]
        public override bool Enabled
        {
            // Returns the control's value only when it exists and its properties are valid;
            // otherwise it falls back to the WinForms state, so reading Enabled never throws,
            // unlike the other properties.
            get
            {
                if (this.ocx != null)
                {
                    if (this.PropsValid())
                    {
                        return this.ocx.Enabled;
                    }
                }
                return base.Enabled;
            }
            set
            {
                // The WinForms state is set first so it holds the value even while the control
                // does not exist yet; the control is updated only when it does.
                base.Enabled = value;
                if (this.ocx != null)
                {
                    // Unlike the getter, this step does not consult PropsValid, so once ocx is set
                    // the new value is pushed to the control on every assignment.
                    this.ocx.Enabled = value;
                }
            }
        }

        /// <summary>
        /// Hidden serialization keeps the designer from writing this value into generated code.
        /// That matters because reading it without a control throws. Browsable(false) also removes
        /// it from the property grid, so the designer never reads it there either.
        /// </summary>
        [DispId(0xcd), Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int SortColumn
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SortColumn", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SortColumn;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SortColumn", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SortColumn = value;
            }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0xce)]
        public virtual bool ReverseSortOrder
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ReverseSortOrder", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ReverseSortOrder;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ReverseSortOrder", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ReverseSortOrder = value;
            }
        }

        /// <summary>
        /// Details has no Browsable(false), so it stays visible in the property grid while still
        /// being left out of designer serialization. The grid's read goes through the same null
        /// check as any other caller.
        /// </summary>
        [DispId(0xcf), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Details
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Details", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Details;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Details", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Details = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0xd0)]
        public virtual bool ShellContextMenu
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShellContextMenu", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShellContextMenu;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShellContextMenu", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShellContextMenu = value;
            }
        }

        [DispId(0xd1), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Thumbnails
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Thumbnails", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Thumbnails;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Thumbnails", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Thumbnails = value;
            }
        }

        /// <summary>
        /// Dispatch IDs on these properties are written in hex or decimal. 210 here is 0xd2, which
        /// places ThumbnailHeight between Thumbnails at 0xd1 and ThumbnailWidth at 0xd3.
        /// </summary>
        [DispId(210), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ThumbnailHeight
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ThumbnailHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ThumbnailHeight;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ThumbnailHeight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ThumbnailHeight = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0xd3)]
        public virtual int ThumbnailWidth
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ThumbnailWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ThumbnailWidth;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ThumbnailWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ThumbnailWidth = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0xd4)]
        public virtual bool OleDragDrop
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("OleDragDrop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OleDragDrop;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("OleDragDrop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OleDragDrop = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0xd5)]
        public virtual bool AutomaticRefresh
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutomaticRefresh", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutomaticRefresh;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutomaticRefresh", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutomaticRefresh = value;
            }
        }

        /// <summary>
        /// Typed with the control's own TBorderStyle enumeration, not the WinForms BorderStyle, so
        /// values pass through in both directions without any mapping.
        /// </summary>
        [DispId(0xd6), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual TBorderStyle BorderStyle
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BorderStyle;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BorderStyle = value;
            }
        }

        /// <summary>
        /// Dispatch ID -501 is the standard OLE background colour property.
        /// </summary>
        [ComAliasName("System.UInt32"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(-501)]
        public virtual Color Color
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Color", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The control stores colours as OLE colour values; AxHost converts them to and
                // from System.Drawing.Color in both directions.
                return AxHost.GetColorFromOleColor(this.ocx.Color);
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Color", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Color = AxHost.GetOleColorFromColor(value);
            }
        }

        [DispId(0xda), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool HideSelection
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("HideSelection", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HideSelection;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("HideSelection", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HideSelection = value;
            }
        }

        [DispId(0xdf), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ReadOnly
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ReadOnly", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ReadOnly;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ReadOnly", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ReadOnly = value;
            }
        }

        [DispId(0xe0), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool RowSelect
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("RowSelect", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RowSelect;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("RowSelect", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RowSelect = value;
            }
        }

        [DispId(0xe1), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ShowColumnHeaders
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowColumnHeaders", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShowColumnHeaders;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowColumnHeaders", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShowColumnHeaders = value;
            }
        }

        [DispId(0xe2), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual TViewStyle ViewStyle
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ViewStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ViewStyle;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ViewStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ViewStyle = value;
            }
        }

        /// <summary>
        /// Named CtlVisible so it does not clash with the WinForms Visible property; it reads and
        /// writes the control's own Visible flag.
        /// </summary>
        [DispId(0xe3), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CtlVisible
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlVisible", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The value comes from the control's own Visible member, which is separate from
                // the host's WinForms Visible, so the two flags can hold different values.
                return this.ocx.Visible;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlVisible", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Visible = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0xe4)]
        public virtual bool HotTrack
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("HotTrack", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HotTrack;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("HotTrack", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HotTrack = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0xe5)]
        public virtual bool FullDrag
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FullDrag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FullDrag;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FullDrag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FullDrag = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0xee), Browsable(false)]
        public virtual bool Checkboxes
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Checkboxes", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Checkboxes;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Checkboxes", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Checkboxes = value;
            }
        }

        [Browsable(false), DispId(0xef), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FlatScrollBars
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FlatScrollBars", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FlatScrollBars;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FlatScrollBars", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FlatScrollBars = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false), DispId(240)]
        public virtual bool GridLines
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("GridLines", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GridLines;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("GridLines", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GridLines = value;
            }
        }

        /// <summary>
        /// Read-only: no setter is exposed for the selection count.
        /// </summary>
        [Browsable(false), DispId(0xf1), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int SelCount
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SelCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SelCount;
            }
        }

        /// <summary>
        /// Read-only. The count is fetched from the control on each read, and nothing is cached in
        /// the wrapper.
        /// </summary>
        [Browsable(false), DispId(0xf4), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int VisibleRowCount
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("VisibleRowCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.VisibleRowCount;
            }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0xf5)]
        public virtual bool MultiSelect
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MultiSelect", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MultiSelect;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MultiSelect", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MultiSelect = value;
            }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0xf6)]
        public virtual int ItemIndex
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ItemIndex", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Read and written live on the control. Setting it passes the integer unchanged,
                // with no range check against ItemsCount here.
                return this.ocx.ItemIndex;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ItemIndex", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ItemIndex = value;
            }
        }

        /// <summary>
        /// Declared without override, so it hides the inherited protected WinForms DoubleBuffered.
        /// Code that reaches the member through a Control reference gets the WinForms flag, while
        /// code using this type reads the control's flag.
        /// </summary>
        [DispId(0xf7), Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool DoubleBuffered
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DoubleBuffered", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DoubleBuffered;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DoubleBuffered", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DoubleBuffered = value;
            }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0xd7)]
        public virtual JamShellLink ShellLink
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShellLink", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The getter returns the control's object reference and the setter hands the
                // caller's object to the control. The wrapper makes no copy in either direction,
                // so changes through the returned reference act on whatever object the control
                // holds.
                return this.ocx.ShellLink;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShellLink", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShellLink = value;
            }
        }

        [DispId(0xf9), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int Selected
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Selected", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Read-only integer from the control. With no setter here, it cannot be assigned
                // through this wrapper.
                return this.ocx.Selected;
            }
        }

        [DispId(0xd9), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ItemsCount
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ItemsCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Fetched from the control on every access. A loop bound read once before
                // iterating can go stale if items are added or deleted during the loop.
                return this.ocx.ItemsCount;
            }
        }

        /// <summary>
        /// Read-only here: options are changed through the returned object, not by assigning a new
        /// one.
        /// </summary>
        [DispId(0xdb), Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual JamSearchOptions SearchOptions
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SearchOptions", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SearchOptions;
            }
        }

        /// <summary>
        /// 250 is 0xfa, which places ScrollBars between Selected at 0xf9 and CtlFont at 0xfb in the
        /// dispatch ID sequence.
        /// </summary>
        [DispId(250), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual TScrollStyle ScrollBars
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ScrollBars", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScrollBars;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ScrollBars", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScrollBars = value;
            }
        }

        /// <summary>
        /// Named CtlFont so it does not clash with the WinForms Font property; it reads and writes
        /// the control's own font.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0xfb), ComAliasName("stdole.IFontDisp")]
        public virtual Font CtlFont
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlFont", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The control exposes its font as an OLE font object; AxHost converts it to a
                // WinForms Font on read and back on write.
                return AxHost.GetFontFromIFont(this.ocx.Font);
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlFont", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // GetIFontFromFont returns object, so its result is cast to the control's font
                // interface before being assigned.
                this.ocx.Font = (stdole.IFontDisp) AxHost.GetIFontFromFont(value);
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0xfc)]
        public virtual bool UseSystemFont
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("UseSystemFont", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UseSystemFont;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("UseSystemFont", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UseSystemFont = value;
            }
        }

        [DispId(0xfd), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual TJamCopyMode CopyMode
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CopyMode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CopyMode;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CopyMode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The TJamCopyMode value is forwarded unchanged, like the other enumeration-typed
                // properties.
                this.ocx.CopyMode = value;
            }
        }

        [DispId(0xfe), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string SelectedPath
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SelectedPath", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Read-only string fetched from the control on each access; this property has no
                // setter through which the selection could be changed.
                return this.ocx.SelectedPath;
            }
        }

        /// <summary>
        /// The returned object comes from the control as is; this wrapper does not copy it.
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0xff)]
        public virtual IStrings SelectedPaths
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SelectedPaths", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SelectedPaths;
            }
        }

        [DispId(0x100), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ShowOverlayIcons
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowOverlayIcons", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShowOverlayIcons;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowOverlayIcons", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShowOverlayIcons = value;
            }
        }

        [DispId(0x103), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CheckIfExists
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CheckIfExists", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CheckIfExists;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CheckIfExists", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CheckIfExists = value;
            }
        }

        /// <summary>
        /// Each event stores its handlers in its own delegate field; add and remove are
        /// synchronized on this instance so concurrent subscribes do not lose handlers.
        /// </summary>
        public event EventHandler OnCreateColumns
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                // Delegate.Combine returns the existing list unchanged when value is null, and
                // appends value otherwise. A handler added twice is therefore invoked twice per
                // event.
                this.onCreateColumnsEventHandler = (EventHandler) System.Delegate.Combine(this.onCreateColumnsEventHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                // Delegate.Remove takes out the last matching occurrence only. Removing the only
                // handler yields null, which RaiseOnOnCreateColumns then treats as no subscribers.
                this.onCreateColumnsEventHandler = (EventHandler) System.Delegate.Remove(this.onCreateColumnsEventHandler, value);
            }
        }

        public event EventHandler OnClick
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.onClickEventHandler = (EventHandler) System.Delegate.Combine(this.onClickEventHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.onClickEventHandler = (EventHandler) System.Delegate.Remove(this.onClickEventHandler, value);
            }
        }

        public event EventHandler OnDblClick
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.onDblClickEventHandler = (EventHandler) System.Delegate.Combine(this.onDblClickEventHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.onDblClickEventHandler = (EventHandler) System.Delegate.Remove(this.onDblClickEventHandler, value);
            }
        }

        /// <summary>
        /// This event is separate from the inherited WinForms KeyPress event. It is raised only
        /// from RaiseOnOnKeyPress, while KeyPress comes from WinForms message handling.
        /// </summary>
        public event IJamFileListXEvents_OnKeyPressEventHandler OnKeyPress
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.onKeyPressEventHandler = (IJamFileListXEvents_OnKeyPressEventHandler) System.Delegate.Combine(this.onKeyPressEventHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.onKeyPressEventHandler = (IJamFileListXEvents_OnKeyPressEventHandler) System.Delegate.Remove(this.onKeyPressEventHandler, value);
            }
        }

        /// <summary>
        /// Separate from the inherited WinForms Resize event. OnResize fires only when the control
        /// reports it through the multicaster, not when the host control is resized by WinForms.
        /// </summary>
        public event EventHandler OnResize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.onResizeEventHandler = (EventHandler) System.Delegate.Combine(this.onResizeEventHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.onResizeEventHandler = (EventHandler) System.Delegate.Remove(this.onResizeEventHandler, value);
            }
        }

        public event EventHandler OnColumnDragged
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.onColumnDraggedEventHandler = (EventHandler) System.Delegate.Combine(this.onColumnDraggedEventHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.onColumnDraggedEventHandler = (EventHandler) System.Delegate.Remove(this.onColumnDraggedEventHandler, value);
            }
        }

        public event EventHandler OnEndSearch
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.onEndSearchEventHandler = (EventHandler) System.Delegate.Combine(this.onEndSearchEventHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.onEndSearchEventHandler = (EventHandler) System.Delegate.Remove(this.onEndSearchEventHandler, value);
            }
        }

        /// <summary>
        /// Handlers receive the control's progress event object. Because the delegate list is read
        /// afresh on each raise, a handler added mid-search takes part from the next notification
        /// on.
        /// </summary>
        public event IJamFileListXEvents_OnSearchProgressEventHandler OnSearchProgress
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.onSearchProgressEventHandler = (IJamFileListXEvents_OnSearchProgressEventHandler) System.Delegate.Combine(this.onSearchProgressEventHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.onSearchProgressEventHandler = (IJamFileListXEvents_OnSearchProgressEventHandler) System.Delegate.Remove(this.onSearchProgressEventHandler, value);
            }
        }

        public event IJamFileListXEvents_OnAddItemEventHandler OnAddItem
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.onAddItemEventHandler = (IJamFileListXEvents_OnAddItemEventHandler) System.Delegate.Combine(this.onAddItemEventHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.onAddItemEventHandler = (IJamFileListXEvents_OnAddItemEventHandler) System.Delegate.Remove(this.onAddItemEventHandler, value);
            }
        }

        public event IJamFileListXEvents_OnBeforeShellDropEventHandler OnBeforeShellDrop
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.onBeforeShellDropEventHandler = (IJamFileListXEvents_OnBeforeShellDropEventHandler) System.Delegate.Combine(this.onBeforeShellDropEventHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.onBeforeShellDropEventHandler = (IJamFileListXEvents_OnBeforeShellDropEventHandler) System.Delegate.Remove(this.onBeforeShellDropEventHandler, value);
            }
        }

        public event IJamFileListXEvents_OnOperationEventHandler OnOperation
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.onOperationEventHandler = (IJamFileListXEvents_OnOperationEventHandler) System.Delegate.Combine(this.onOperationEventHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.onOperationEventHandler = (IJamFileListXEvents_OnOperationEventHandler) System.Delegate.Remove(this.onOperationEventHandler, value);
            }
        }

        public event EventHandler OnMouseLeave
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.onMouseLeaveEventHandler = (EventHandler) System.Delegate.Combine(this.onMouseLeaveEventHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.onMouseLeaveEventHandler = (EventHandler) System.Delegate.Remove(this.onMouseLeaveEventHandler, value);
            }
        }

        public event EventHandler OnMouseEnter
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.onMouseEnterEventHandler = (EventHandler) System.Delegate.Combine(this.onMouseEnterEventHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.onMouseEnterEventHandler = (EventHandler) System.Delegate.Remove(this.onMouseEnterEventHandler, value);
            }
        }

        /// <summary>
        /// AxHost calls this after the control exists, so ocx is set by AttachInterfaces before the
        /// connection point is opened on it.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                // The multicaster gets this wrapper so it can call the internal RaiseOn methods
                // below when the control fires an event.
                this.eventMulticaster = new AxJamFileListEventMulticaster(this);
                // The connection point is opened on the control's event interface, so events reach
                // the multicaster only after this succeeds; if it throws, the control still works
                // but no event is ever raised here.
                this.cookie = new ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(ShellBrowser.IJamFileListXEvents));
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// AxHost calls this when the control is torn down, pairing it with CreateSink.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                // Disconnecting stops the control from calling into the multicaster after the sink
                // is detached; any exception from it, including one raised when CreateSink never
                // set the cookie, is swallowed so teardown continues.
                this.cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Called from the multicaster when the control fires the event; with no subscribers the
        /// event is dropped.
        /// </summary>
        internal void RaiseOnOnAddItem(object sender, IJamFileListXEvents_OnAddItemEvent e)
        {
            // Reads the field twice, once for the test and once for the call, so a handler removed
            // on another thread between the two can leave the call with null.
            if (this.onAddItemEventHandler != null)
            {
                this.onAddItemEventHandler(sender, e);
            }
        }

        /// <summary>
        /// With no subscribers the drop event is not passed on, so the control sees only what it
        /// set itself in the event object.
        /// </summary>
        internal void RaiseOnOnBeforeShellDrop(object sender, IJamFileListXEvents_OnBeforeShellDropEvent e)
        {
            if (this.onBeforeShellDropEventHandler != null)
            {
                this.onBeforeShellDropEventHandler(sender, e);
            }
        }

        internal void RaiseOnOnClick(object sender, EventArgs e)
        {
            // sender and e come from the multicaster and are passed on unchanged. Handlers run in
            // the order they were added, on whichever thread the multicaster is called from.
            if (this.onClickEventHandler != null)
            {
                this.onClickEventHandler(sender, e);
            }
        }

        internal void RaiseOnOnColumnDragged(object sender, EventArgs e)
        {
            if (this.onColumnDraggedEventHandler != null)
            {
                this.onColumnDraggedEventHandler(sender, e);
            }
        }

        internal void RaiseOnOnCreateColumns(object sender, EventArgs e)
        {
            // An exception thrown by a handler is not caught here. It propagates back into the
            // multicaster's call and skips any handlers added after the one that threw.
            if (this.onCreateColumnsEventHandler != null)
            {
                this.onCreateColumnsEventHandler(sender, e);
            }
        }

        internal void RaiseOnOnDblClick(object sender, EventArgs e)
        {
            if (this.onDblClickEventHandler != null)
            {
                // Fires only for the control's own double-click notification. It is not linked to
                // the inherited WinForms DoubleClick event of the host.
                this.onDblClickEventHandler(sender, e);
            }
        }

        internal void RaiseOnOnEndSearch(object sender, EventArgs e)
        {
            if (this.onEndSearchEventHandler != null)
            {
                // Raised only when the control reports the end through the multicaster. Stop and
                // Search do not call this method themselves.
                this.onEndSearchEventHandler(sender, e);
            }
        }

        internal void RaiseOnOnKeyPress(object sender, IJamFileListXEvents_OnKeyPressEvent e)
        {
            if (this.onKeyPressEventHandler != null)
            {
                // The key press event object is handed to each subscribed handler in turn, and the
                // wrapper does not inspect or change it.
                this.onKeyPressEventHandler(sender, e);
            }
        }

        internal void RaiseOnOnMouseEnter(object sender, EventArgs e)
        {
            if (this.onMouseEnterEventHandler != null)
            {
                // Fed only by the control's own notification. It is not linked to the inherited
                // WinForms MouseEnter event, so the two may fire at different moments.
                this.onMouseEnterEventHandler(sender, e);
            }
        }

        internal void RaiseOnOnMouseLeave(object sender, EventArgs e)
        {
            if (this.onMouseLeaveEventHandler != null)
            {
                this.onMouseLeaveEventHandler(sender, e);
            }
        }

        internal void RaiseOnOnOperation(object sender, IJamFileListXEvents_OnOperationEvent e)
        {
            if (this.onOperationEventHandler != null)
            {
                // Forwards the operation event object unchanged. This wrapper reads nothing back
                // from it after the handlers return.
                this.onOperationEventHandler(sender, e);
            }
        }

        internal void RaiseOnOnResize(object sender, EventArgs e)
        {
            if (this.onResizeEventHandler != null)
            {
                this.onResizeEventHandler(sender, e);
            }
        }

        internal void RaiseOnOnSearchProgress(object sender, IJamFileListXEvents_OnSearchProgressEvent e)
        {
            if (this.onSearchProgressEventHandler != null)
            {
                // Runs once for each progress notification the multicaster delivers. With
                // subscribers, the handlers' own run time is added to the handling of every
                // notification.
                this.onSearchProgressEventHandler(sender, e);
            }
        }
    }
}
