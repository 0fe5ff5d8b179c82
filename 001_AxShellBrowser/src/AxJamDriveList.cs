/*
 * Wraps a COM ActiveX list control in a Windows Forms AxHost so .NET code can place and drive it
 * like an ordinary control. AxHost creates the ActiveX object from the class id passed to the base
 * constructor. AttachInterfaces then casts that object to ShellBrowser.IJamDriveList and keeps it
 * in _ocx, and CreateSink registers an event sink on the control's IJamDriveListEvents connection
 * point. Every property and method in the Properties and Methods regions forwards to _ocx and
 * throws InvalidActiveXStateException while it is null, except Enabled and Font, which fall back
 * to the inherited Control values. The sink is handed this host, and the internal RaiseOnOn
 * methods are how the control's events reach the public events declared here.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxShellBrowser;

/// <summary>
/// ActiveX host for the IJamDriveList control.
/// </summary>
[DesignTimeVisible(true)]
[AxHost.Clsid("{48ebb627-ab10-45f8-91b2-0c8c7c849fe5}")]
public class AxJamDriveList : AxHost {
    /// <summary>
    /// Typed reference to the created ActiveX object. It is null until AttachInterfaces succeeds,
    /// and each forwarding member checks it before use. If the cast in AttachInterfaces fails, the
    /// field stays null and those members throw.
    /// </summary>
    private ShellBrowser.IJamDriveList _ocx;
    /// <summary>
    /// Sink object built in CreateSink with a reference to this host; it is the object registered
    /// with the control's connection point.
    /// </summary>
    private AxJamDriveListEventMulticaster _eventMulticaster;
    /// <summary>
    /// Registration handle returned by the connection point, later passed to Disconnect in
    /// DetachSink. It stays null if CreateSink failed or never ran.
    /// </summary>
    private ConnectionPointCookie cookie;

    /// <summary>
    /// Events surfaced from the control. The IJamDriveListEvents_ delegate types carry the
    /// control's own argument objects; the EventHandler ones carry plain EventArgs. This class
    /// raises each one only through its matching RaiseOnOn method.
    /// </summary>
    public event IJamDriveListEvents_OnAddPathEventHandler OnAddPath;
    public event IJamDriveListEvents_OnCheckStateChangedEventHandler OnCheckStateChanged;
    public event EventHandler OnCreateColumns;
    public event EventHandler OnMouseEnter;
    public event EventHandler OnMouseLeave;
    public event EventHandler OnClick;
    public event EventHandler OnDblClick;
    public event IJamDriveListEvents_OnKeyPressEventHandler OnKeyPress;
    public event EventHandler OnResize;
    public event EventHandler OnColumnDragged;
    public event IJamDriveListEvents_OnBeforeShellDropEventHandler OnBeforeShellDrop;
    public event IJamDriveListEvents_OnOperationEventHandler OnOperation;

    /// <summary>
    /// Hands the class id to AxHost, which creates the ActiveX object from it. _ocx is not set
    /// here; it is assigned only in AttachInterfaces.
    /// </summary>
    public AxJamDriveList() : base("48ebb627-ab10-45f8-91b2-0c8c7c849fe5") { }

    #region Properties

    /// <summary>
    /// DispId ties the property to the control's dispatch id. Browsable(false) hides it from the
    /// property grid, and the Hidden serialization setting keeps the designer from writing it into
    /// generated code.
    /// </summary>
    [DispId(203)]
    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool ReadOnly {
        // For a bool, _ocx?.ReadOnly has type bool?, so the ?? throw fires only when _ocx is null;
        // a false from a live control is returned unchanged.
        get => _ocx?.ReadOnly ?? throw new InvalidActiveXStateException(nameof(ReadOnly),
            ActiveXInvokeKind.PropertyGet);
        set {
            // Setters check explicitly so that assigning before the control exists throws with
            // PropertySet as the invoke kind, rather than the value being dropped.
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(ReadOnly), ActiveXInvokeKind.PropertySet);
            _ocx!.ReadOnly = value;
        }
    }
    [DispId(204)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool MultiSelect {
        // Same pattern as ReadOnly: the getter throws with PropertyGet and the setter with
        // PropertySet when no control is attached.
        get => _ocx?.MultiSelect ?? throw new InvalidActiveXStateException(nameof(MultiSelect),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(MultiSelect), ActiveXInvokeKind.PropertySet);
            _ocx!.MultiSelect = value;
        }
    }
    [DispId(212)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [Browsable(false)]
    public virtual int SortColumn {
        // The column index goes straight to the control; nothing here checks its range, so an
        // out-of-range value is left for the control to handle.
        get => _ocx?.SortColumn ?? throw new InvalidActiveXStateException(nameof(SortColumn),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(SortColumn), ActiveXInvokeKind.PropertySet);
            _ocx!.SortColumn = value;
        }
    }
    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DispId(213)]
    public virtual bool ReverseSortOrder {
        get => _ocx?.ReverseSortOrder ?? throw new InvalidActiveXStateException(nameof(ReverseSortOrder),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(ReverseSortOrder), ActiveXInvokeKind.PropertySet);
            _ocx!.ReverseSortOrder = value;
        }
    }
    [DispId(214)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [Browsable(false)]
    public virtual string SelectedPath {
        // A string result uses an explicit null check instead of ?? throw. With ??, a null string
        // returned by a live control would be misreported as a missing control; here that null is
        // passed back unchanged.
        get {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(SelectedPath), ActiveXInvokeKind.PropertyGet);
            return _ocx.SelectedPath;
        }
    }

    /// <summary>
    /// Read-only: only a getter exists, and it throws with PropertyGet when _ocx is null.
    /// </summary>
    [Browsable(false)]
    [DispId(215)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual int SelCount =>
        _ocx?.SelCount ?? throw new InvalidActiveXStateException(nameof(SelCount), ActiveXInvokeKind.PropertyGet);

    /// <summary>
    /// A plain bool flag forwarded both ways; the wrapper keeps no copy of it, so each read asks
    /// the control again.
    /// </summary>
    [DispId(216)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool AutomaticRefresh {
        get => _ocx?.AutomaticRefresh ?? throw new InvalidActiveXStateException(nameof(AutomaticRefresh),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(AutomaticRefresh), ActiveXInvokeKind.PropertySet);
            _ocx!.AutomaticRefresh = value;
        }
    }
    [DispId(217)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool Details {
        get => _ocx?.Details ?? throw new InvalidActiveXStateException(nameof(Details), ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null) throw new InvalidActiveXStateException(nameof(Details), ActiveXInvokeKind.PropertySet);
            _ocx!.Details = value;
        }
    }
    [DispId(218)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool Checkboxes {
        get => _ocx?.Checkboxes ?? throw new InvalidActiveXStateException(nameof(Checkboxes),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(Checkboxes), ActiveXInvokeKind.PropertySet);
            _ocx!.Checkboxes = value;
        }
    }
    [DispId(219)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool ShellContextMenu {
        get => _ocx?.ShellContextMenu ?? throw new InvalidActiveXStateException(nameof(ShellContextMenu),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(ShellContextMenu), ActiveXInvokeKind.PropertySet);
            _ocx!.ShellContextMenu = value;
        }
    }
    [DispId(220)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual ShellBrowser.TScrollStyle ScrollBars {
        // The enum value passes through with no conversion; ShellBrowser.TScrollStyle is the
        // control's own type, so callers use that enum and not a Windows Forms one.
        get => _ocx?.ScrollBars ?? throw new InvalidActiveXStateException(nameof(ScrollBars),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null) throw new InvalidActiveXStateException(nameof(ScrollBars), ActiveXInvokeKind.PropertySet);
            _ocx!.ScrollBars = value;
        }
    }
    [DispId(221)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool UseSystemFont {
        get => _ocx?.UseSystemFont ?? throw new InvalidActiveXStateException(nameof(UseSystemFont),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(UseSystemFont), ActiveXInvokeKind.PropertySet);
            _ocx!.UseSystemFont = value;
        }
    }
    [DispId(222)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool OleDragDrop {
        get => _ocx?.OleDragDrop ?? throw new InvalidActiveXStateException(nameof(OleDragDrop),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(OleDragDrop), ActiveXInvokeKind.PropertySet);
            _ocx!.OleDragDrop = value;
        }
    }
    [DispId(223)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual ShellBrowser.TBorderStyle BorderStyle {
        get => _ocx?.BorderStyle ?? throw new InvalidActiveXStateException(nameof(BorderStyle),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(BorderStyle), ActiveXInvokeKind.PropertySet);
            _ocx!.BorderStyle = value;
        }
    }
    [DispId(-501)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [ComAliasName("System.UInt32")]
    public virtual Color Color {
        // The control stores the colour as an unsigned OLE value. The getter throws first if _ocx
        // is null, then converts with GetColorFromOleColor; for example, 0x000000FF, with red in
        // the low byte, becomes a Color with R 255, G 0, B 0.
        get => GetColorFromOleColor(_ocx?.Color ??
                                    throw new InvalidActiveXStateException(nameof(Color), ActiveXInvokeKind.PropertyGet));
        set {
            if (_ocx is null) throw new InvalidActiveXStateException(nameof(Color), ActiveXInvokeKind.PropertySet);
            // GetOleColorFromColor converts back to the OLE form, so Color.FromArgb(255, 0, 0) is
            // written as 0x000000FF; the alpha channel has no place in that value.
            _ocx!.Color = GetOleColorFromColor(value);
        }
    }
    [DispId(-514)]
    [Browsable(true)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public override bool Enabled {
        // Unlike the other properties this never throws. It reads the control only when _ocx is
        // set and PropsValid() allows property access; otherwise it returns the inherited
        // Control.Enabled.
        get => _ocx is not null && PropsValid() ? _ocx.Enabled : base.Enabled;
        set {
            // The inherited value is set first and unconditionally, so the host changes even
            // before the control exists; the control is updated only when _ocx is present.
            base.Enabled = value;
            if (!(_ocx is null)) _ocx!.Enabled = value;
        }
    }
    [DispId(-512)]
    [Browsable(true)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [ComAliasName("stdole.IFontDisp")]
    public override Font Font {
        // Same fallback as Enabled: when the control can be read, its IFont is turned into a Font
        // by GetFontFromIFont; otherwise base.Font is returned.
        get => _ocx is not null && PropsValid() ? GetFontFromIFont(_ocx.get_Font()) : base.Font;
        set {
            // The conversion runs before base.Font is assigned, so if GetIFontFromFont throws,
            // neither the host nor the control has been changed.
            var font = (stdole.IFontDisp)GetIFontFromFont(value);
            base.Font = value;
            // let_Font is the interop name of the control's Font put accessor. It is called only
            // when the control exists, so a font set earlier is held only in base.Font.
            if (_ocx is not null) _ocx.let_Font(font);
        }
    }
    [DispId(227)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool HideSelection {
        get => _ocx?.HideSelection ?? throw new InvalidActiveXStateException(nameof(HideSelection),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(HideSelection), ActiveXInvokeKind.PropertySet);
            _ocx!.HideSelection = value;
        }
    }
    [DispId(232)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool RowSelect {
        get => _ocx?.RowSelect ?? throw new InvalidActiveXStateException(nameof(RowSelect),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null) throw new InvalidActiveXStateException(nameof(RowSelect), ActiveXInvokeKind.PropertySet);
            _ocx!.RowSelect = value;
        }
    }
    [DispId(233)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool ShowColumnHeaders {
        get => _ocx?.ShowColumnHeaders ?? throw new InvalidActiveXStateException(nameof(ShowColumnHeaders),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(ShowColumnHeaders), ActiveXInvokeKind.PropertySet);
            _ocx!.ShowColumnHeaders = value;
        }
    }
    [DispId(234)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool CtlVisible {
        // Maps to the control's own Visible. Control already defines Visible, so this wrapper uses
        // another name; setting it leaves the host's Control.Visible untouched.
        get => _ocx?.Visible ?? throw new InvalidActiveXStateException(nameof(CtlVisible), ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null) throw new InvalidActiveXStateException(nameof(CtlVisible), ActiveXInvokeKind.PropertySet);
            _ocx!.Visible = value;
        }
    }
    [DispId(235)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool HotTrack {
        get => _ocx?.HotTrack ??
               throw new InvalidActiveXStateException(nameof(HotTrack), ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null) throw new InvalidActiveXStateException(nameof(HotTrack), ActiveXInvokeKind.PropertySet);
            _ocx!.HotTrack = value;
        }
    }
    [DispId(236)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool FullDrag {
        get => _ocx?.FullDrag ?? throw new InvalidActiveXStateException(nameof(FullDrag), ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null) throw new InvalidActiveXStateException(nameof(FullDrag), ActiveXInvokeKind.PropertySet);
            _ocx!.FullDrag = value;
        }
    }
    [DispId(245)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [Browsable(false)]
    public virtual bool FlatScrollBars {
        get => _ocx?.FlatScrollBars ?? throw new InvalidActiveXStateException(nameof(FlatScrollBars),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(FlatScrollBars), ActiveXInvokeKind.PropertySet);
            _ocx!.FlatScrollBars = value;
        }
    }
    [DispId(246)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [Browsable(false)]
    public virtual bool GridLines {
        get => _ocx?.GridLines ?? throw new InvalidActiveXStateException(nameof(GridLines),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(GridLines), ActiveXInvokeKind.PropertySet);
            _ocx!.GridLines = value;
        }
    }
    /// <summary>
    /// Read-only count taken from the control on each access; no value is cached here.
    /// </summary>
    [DispId(248)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [Browsable(false)]
    public virtual int VisibleRowCount => _ocx?.VisibleRowCount ??
                                          throw new InvalidActiveXStateException(nameof(VisibleRowCount),
                                              ActiveXInvokeKind.PropertyGet);
    [DispId(249)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [Browsable(false)]
    public virtual int ItemIndex {
        // Any int is forwarded unchanged; range checking, if any, is the control's.
        get => _ocx?.ItemIndex ?? throw new InvalidActiveXStateException(nameof(ItemIndex),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null) throw new InvalidActiveXStateException(nameof(ItemIndex), ActiveXInvokeKind.PropertySet);
            _ocx!.ItemIndex = value;
        }
    }
    [DispId(250)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [Browsable(false)]
    public virtual bool DoubleBuffered {
        get => _ocx?.DoubleBuffered ?? throw new InvalidActiveXStateException(nameof(DoubleBuffered),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(DoubleBuffered), ActiveXInvokeKind.PropertySet);
            _ocx!.DoubleBuffered = value;
        }
    }
    [DispId(251)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [Browsable(false)]
    public virtual bool AlignDisabled => _ocx?.AlignDisabled ??
                                         throw new InvalidActiveXStateException(nameof(AlignDisabled),
                                             ActiveXInvokeKind.PropertyGet);
    [DispId(224)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [Browsable(false)]
    public virtual StdVCL.IStrings CheckedDrives {
        // Returns the control's StdVCL.IStrings collection as is. The explicit null check means a
        // null collection from a live control is returned instead of being reported as a missing
        // control.
        get {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(CheckedDrives), ActiveXInvokeKind.PropertyGet);
            return _ocx.CheckedDrives;
        }
    }
    /// <summary>
    /// An int read from the control, with only a getter; the ?? throw fires only on a null _ocx.
    /// </summary>
    [DispId(226)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual int Selected => _ocx?.Selected ??
                                   throw new InvalidActiveXStateException(nameof(Selected),
                                       ActiveXInvokeKind.PropertyGet);
    /// <summary>
    /// Same explicit-check pattern as CheckedDrives, so the collection object comes straight from
    /// the control.
    /// </summary>
    [DispId(228)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [Browsable(false)]
    public virtual StdVCL.IStrings SelectedPaths {
        get {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(SelectedPaths), ActiveXInvokeKind.PropertyGet);
            return _ocx.SelectedPaths;
        }
    }
    [DispId(231)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [Browsable(false)]
    public virtual StdVCL.IStrings ExcludeList {
        get {
            if (_ocx is null) throw new InvalidActiveXStateException(nameof(ExcludeList), ActiveXInvokeKind.PropertyGet);
            return _ocx.ExcludeList;
        }
        set {
            if (_ocx is null) throw new InvalidActiveXStateException(nameof(ExcludeList), ActiveXInvokeKind.PropertySet);
            // The collection object is handed to the control as given; a null value is forwarded
            // without a check.
            _ocx!.ExcludeList = value;
        }
    }
    [DispId(252)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual bool ShowShellObjectNames {
        get => _ocx?.ShowShellObjectNames ?? throw new InvalidActiveXStateException(nameof(ShowShellObjectNames),
            ActiveXInvokeKind.PropertyGet);
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(ShowShellObjectNames), ActiveXInvokeKind.PropertySet);
            _ocx!.ShowShellObjectNames = value;
        }
    }
    [DispId(253)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [ComAliasName("System.UInt32")]
    public virtual Color StatusBarColor {
        // Converted the same way as Color: OLE value in, Color out, and back to an OLE value in
        // the setter.
        get => GetColorFromOleColor(_ocx?.StatusBarColor ??
                                    throw new InvalidActiveXStateException(nameof(StatusBarColor),
                                        ActiveXInvokeKind.PropertyGet));
        set {
            if (_ocx is null)
                throw new InvalidActiveXStateException(nameof(StatusBarColor), ActiveXInvokeKind.PropertySet);
            _ocx!.StatusBarColor = GetOleColorFromColor(value);
        }
    }
    #endregion // Properties

    #region Methods

    /// <summary>
    /// UpdateItems
    /// </summary>
    public virtual void UpdateItems(int firstIndex, int lastIndex) {
        // Methods report a missing control with MethodInvoke. Both indices are forwarded without
        // checking order or range, so firstIndex greater than lastIndex reaches the control as is.
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(UpdateItems), ActiveXInvokeKind.MethodInvoke);
        _ocx.UpdateItems(firstIndex, lastIndex);
    }

    /// <summary>
    /// InitiateAction
    /// </summary>
    public virtual void InitiateAction() {
        // Takes no argument and returns nothing; the call goes straight to the control.
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(InitiateAction), ActiveXInvokeKind.MethodInvoke);
        _ocx.InitiateAction();
    }

    /// <summary>
    /// Items
    /// </summary>
    public virtual string get_Items(int index) {
        // get_Items keeps the interop accessor name of an indexed property. It returns the
        // control's string for index, and a null string is passed through because the check is
        // explicit.
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(get_Items), ActiveXInvokeKind.MethodInvoke);
        return _ocx.get_Items(index);
    }

    /// <summary>
    /// GetFullPath
    /// </summary>
    public virtual string GetFullPath(int index) {
        // Same explicit check as get_Items, so a null path from the control reaches the caller
        // unchanged.
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(GetFullPath), ActiveXInvokeKind.MethodInvoke);
        return _ocx.GetFullPath(index);
    }

    /// <summary>
    /// AddStrings
    /// </summary>
    public virtual void AddStrings(StdVCL.IStrings paths, bool @checked) {
        // @checked escapes the C# keyword so it can serve as a parameter name; the whole
        // collection and the flag go to the control in one call.
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(AddStrings), ActiveXInvokeKind.MethodInvoke);
        _ocx.AddStrings(paths, @checked);
    }

    /// <summary>
    /// UnCheckAll
    /// </summary>
    public virtual void UnCheckAll() {
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(UnCheckAll), ActiveXInvokeKind.MethodInvoke);
        _ocx.UnCheckAll();
    }

    /// <summary>
    /// ShowContextMenu
    /// </summary>
    public virtual string ShowContextMenu(int x, int y) {
        // x and y are forwarded unchanged, and the control's string result is returned without
        // conversion.
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(ShowContextMenu), ActiveXInvokeKind.MethodInvoke);
        return _ocx.ShowContextMenu(x, y);
    }

    /// <summary>
    /// CancelEdit
    /// </summary>
    public virtual void CancelEdit() {
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(CancelEdit), ActiveXInvokeKind.MethodInvoke);
        _ocx.CancelEdit();
    }

    /// <summary>
    /// GetSearchString
    /// </summary>
    public virtual string GetSearchString() {
        // Returns the control's string directly, null included, since this method also checks _ocx
        // explicitly.
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(GetSearchString), ActiveXInvokeKind.MethodInvoke);
        return _ocx.GetSearchString();
    }

    /// <summary>
    /// StringWidth
    /// </summary>
    public virtual int StringWidth(string s) => _ocx?.StringWidth(s) ?? throw new InvalidActiveXStateException(
        nameof(StringWidth),
        ActiveXInvokeKind.MethodInvoke);

    /// <summary>
    /// AlphaSort
    /// </summary>
    public virtual bool AlphaSort() => _ocx?.AlphaSort() ??
                                       throw new InvalidActiveXStateException(nameof(AlphaSort),
                                           ActiveXInvokeKind.MethodInvoke);

    /// <summary>
    /// Arrange
    /// </summary>
    public virtual void Arrange(ShellBrowser.TxListArrangement code) {
        // StringWidth and AlphaSort, just above, return value types through ?. and ?? throw, so 0
        // or false from the control is returned and only a null _ocx throws. Arrange passes the
        // control's own TxListArrangement value with no mapping.
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(Arrange), ActiveXInvokeKind.MethodInvoke);
        _ocx.Arrange(code);
    }

    /// <summary>
    /// ClearSelection
    /// </summary>
    public virtual void ClearSelection() {
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(ClearSelection), ActiveXInvokeKind.MethodInvoke);
        _ocx.ClearSelection();
    }

    /// <summary>
    /// DeleteSelected
    /// </summary>
    public virtual void DeleteSelected() {
        // Acts on whatever selection the control holds at call time; the wrapper reads no
        // selection state itself.
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(DeleteSelected), ActiveXInvokeKind.MethodInvoke);
        _ocx.DeleteSelected();
    }

    /// <summary>
    /// IsEditing
    /// </summary>
    public virtual bool IsEditing() => _ocx?.IsEditing() ?? throw new InvalidActiveXStateException(nameof(IsEditing),
        ActiveXInvokeKind.MethodInvoke);

    /// <summary>
    /// Scroll
    /// </summary>
    public virtual void Scroll(int dX, int dY) {
        // The two deltas are forwarded as given; their units and sign are interpreted by the
        // control.
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(Scroll), ActiveXInvokeKind.MethodInvoke);
        _ocx.Scroll(dX, dY);
    }

    /// <summary>
    /// AddEditable
    /// </summary>
    public virtual void AddEditable(string path, bool @checked) {
        // The path and flag go to the control unchanged; the wrapper does not check whether the
        // path exists or is already listed.
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(AddEditable), ActiveXInvokeKind.MethodInvoke);
        _ocx.AddEditable(path, @checked);
    }

    /// <summary>
    /// CheckAll
    /// </summary>
    public virtual void CheckAll() {
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(CheckAll), ActiveXInvokeKind.MethodInvoke);
        _ocx.CheckAll();
    }

    /// <summary>
    /// SmartRefresh
    /// </summary>
    public virtual void SmartRefresh() {
        // SmartRefresh and FullRefresh, below, both forward without arguments; any difference
        // between them lies in the control.
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(SmartRefresh), ActiveXInvokeKind.MethodInvoke);
        _ocx.SmartRefresh();
    }

    /// <summary>
    /// FullRefresh
    /// </summary>
    public virtual void FullRefresh() {
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(FullRefresh), ActiveXInvokeKind.MethodInvoke);
        _ocx.FullRefresh();
    }

    /// <summary>
    /// Clear
    /// </summary>
    public virtual void Clear() {
        // Forwards to the control; the wrapper holds no item list of its own to clear.
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(Clear), ActiveXInvokeKind.MethodInvoke);
        _ocx.Clear();
    }

    /// <summary>
    /// SelectAll
    /// </summary>
    public virtual void SelectAll() {
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(SelectAll), ActiveXInvokeKind.MethodInvoke);
        _ocx.SelectAll();
    }

    /// <summary>
    /// IsItemInList
    /// </summary>
    public virtual bool IsItemInList(string filename) =>
        _ocx?.IsItemInList(filename) ?? throw new InvalidActiveXStateException(nameof(IsItemInList),
            ActiveXInvokeKind.MethodInvoke);

    /// <summary>
    /// InvokeContextMenuCommand
    /// </summary>
    public virtual bool InvokeContextMenuCommand(string command) =>
        _ocx?.InvokeContextMenuCommand(command) ?? throw new InvalidActiveXStateException(
        nameof(InvokeContextMenuCommand),
        ActiveXInvokeKind.MethodInvoke);

    /// <summary>
    /// DeleteItem
    /// </summary>
    public virtual void DeleteItem(string filename) {
        // Identifies the item by file name rather than by index, so unlike DeleteSelected it does
        // not depend on the selection. IsItemInList, above, takes the same kind of argument and
        // returns its bool through ?? throw.
        if (_ocx is null) throw new InvalidActiveXStateException(nameof(DeleteItem), ActiveXInvokeKind.MethodInvoke);
        _ocx.DeleteItem(filename);
    }

    #endregion // Methods

    /// <summary>
    /// Builds the sink with this host so that it can reach the internal RaiseOnOn methods, then
    /// registers it on the control's IJamDriveListEvents connection point. It reads _ocx, so it
    /// depends on AttachInterfaces having already stored the control.
    /// </summary>
    protected override void CreateSink() {
        // Any exception here is caught and discarded. The control then runs with no sink
        // registered, none of the public events fire, and cookie may stay null.
        try {
            _eventMulticaster = new AxJamDriveListEventMulticaster(this);
            cookie = new ConnectionPointCookie(_ocx, _eventMulticaster, typeof(ShellBrowser.IJamDriveListEvents));
        }
        catch (Exception) {
        }
    }

    /// <summary>
    /// Disconnects the sink registered by CreateSink. If cookie is null the call throws, and that
    /// exception is discarded like any other here, so detaching never lets an error out.
    /// </summary>
    protected override void DetachSink() {
        try {
            cookie.Disconnect();
        }
        catch (Exception) {
        }
    }

    /// <summary>
    /// GetOcx returns the created ActiveX object; casting it to ShellBrowser.IJamDriveList gives
    /// the typed interface that the forwarding members use.
    /// </summary>
    protected override void AttachInterfaces() {
        // A failed cast is discarded and leaves _ocx null, so the failure shows up later as
        // InvalidActiveXStateException from the forwarding members rather than here.
        try {
            _ocx = (ShellBrowser.IJamDriveList)GetOcx();
        }
        catch (Exception) {
        }
    }

    /// <summary>
    /// Each raiser invokes its event only when there are subscribers, through ?.Invoke, passing
    /// sender and arguments unchanged. They are internal, so code inside this assembly, such as the
    /// sink, can call them while outside code cannot raise the events.
    /// </summary>
    internal void RaiseOnOnAddPath(object sender, IJamDriveListEvents_OnAddPathEvent e) => OnAddPath?.Invoke(sender, e);
    internal void RaiseOnOnCreateColumns(object sender, EventArgs e) => OnCreateColumns?.Invoke(sender, e);
    internal void RaiseOnOnCheckStateChanged(object sender, IJamDriveListEvents_OnCheckStateChangedEvent e) => OnCheckStateChanged?.Invoke(sender, e);
    internal void RaiseOnOnMouseEnter(object sender, EventArgs e) => OnMouseEnter?.Invoke(sender, e);
    internal void RaiseOnOnMouseLeave(object sender, EventArgs e) => OnMouseLeave?.Invoke(sender, e);
    internal void RaiseOnOnClick(object sender, EventArgs e) => OnClick?.Invoke(sender, e);
    internal void RaiseOnOnDblClick(object sender, EventArgs e) => OnDblClick?.Invoke(sender, e);
    /// <summary>
    /// Key press arguments arrive in the control's own event type, not KeyPressEventArgs, so
    /// handlers read them from IJamDriveListEvents_OnKeyPressEvent.
    /// </summary>
    internal void RaiseOnOnKeyPress(object sender, IJamDriveListEvents_OnKeyPressEvent e) => OnKeyPress?.Invoke(sender, e);
    internal void RaiseOnOnResize(object sender, EventArgs e) => OnResize?.Invoke(sender, e);
    internal void RaiseOnOnColumnDragged(object sender, EventArgs e) => OnColumnDragged?.Invoke(sender, e);
    /// <summary>
    /// Handlers receive the same argument object the caller passed in; no copy is made here.
    /// </summary>
    internal void RaiseOnOnBeforeShellDrop(object sender, IJamDriveListEvents_OnBeforeShellDropEvent e) => OnBeforeShellDrop?.Invoke(sender, e);
    internal void RaiseOnOnOperation(object sender, IJamDriveListEvents_OnOperationEvent e) => OnOperation?.Invoke(sender, e);
}
