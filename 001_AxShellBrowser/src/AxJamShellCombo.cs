/*
 * Hosts a COM control, picked by the class id in the attribute and the constructor, as a Windows
 * Forms control by deriving from AxHost. AttachInterfaces stores the control's typed interface in
 * ocx, and CreateSink then uses ocx to connect an event multicaster, so COM events come back
 * through the internal Raise methods as .NET events. Every property and method except Enabled,
 * Text and Font forwards straight to ocx and throws InvalidActiveXStateException while ocx is
 * null. Enabled, Text and Font keep a copy on the base Control and fall back to it until the COM
 * object exists and its properties are valid.
 */
namespace AxShellBrowser
{

    using System;
    using System.Runtime.InteropServices;
    using System.Drawing;
    using System.Windows.Forms;

    /// <summary>
    /// AxHost reads this class id to find which COM class to create. It must match the string
    /// passed to the base constructor, or the designer and the runtime would refer to different
    /// controls.
    /// </summary>
    [System.Windows.Forms.AxHost.ClsidAttribute("{5999a3ee-e436-434a-a277-5a8a83cf3e98}")]
    [System.ComponentModel.DesignTimeVisible(true)]
    public class AxJamShellCombo : AxHost
    {
        /// <summary>
        /// Typed COM interface of the hosted control. It stays null until AttachInterfaces
        /// succeeds, and every forwarding member checks it before use.
        /// </summary>
        private ShellBrowser.IJamShellComboX ocx = null;

        /// <summary>
        /// Receives the COM events and passes them on to the Raise methods. Keeping a reference
        /// here means the sink object lives at least as long as this wrapper.
        /// </summary>
        private AxJamShellComboEventMulticaster eventMulticaster = null;

        /// <summary>
        /// Connection returned when the multicaster is advised on the COM object's event interface.
        /// DetachSink needs it later to disconnect that sink.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;


        /// <summary>
        /// Passes the class id without braces to AxHost, which creates the COM object from it when
        /// the control is created.
        /// </summary>
        public AxJamShellCombo() :
                base("5999a3ee-e436-434a-a277-5a8a83cf3e98")
        {
            // Registers AboutBox with AxHost as the about-box handler. If the handler runs before
            // ocx is attached, AboutBox throws InvalidActiveXStateException.
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }

        /// <summary>
        /// DispId -501 is the standard COM back-color dispatch id. The ComAliasName marks the COM
        /// side as a 32-bit unsigned OLE_COLOR, so both accessors convert instead of passing a
        /// Color through.
        /// </summary>
        [ComAliasName("System.UInt32"), System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(-501)]
        public virtual System.Drawing.Color Color
        {
            get
            {
                // Unlike Enabled, Text and Font, this property has no fallback, so reading it
                // before the COM object is attached throws instead of returning a default.
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Color",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // GetColorFromOleColor turns the OLE_COLOR number into a Color. For example
                // 0x000000FF, whose low byte is the red channel, comes back with R = 255 and G = B
                // = 0.
                return GetColorFromOleColor(ocx.Color);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Color",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Converts the other way before the value reaches the COM control. A Color with R
                // = 255 and G = B = 0 goes across as 0x000000FF.
                ocx.Color = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// DispId -514 is the standard Enabled dispatch id. This overrides Control.Enabled, so the
        /// wrapper's own window state and the COM control's state are both involved.
        /// </summary>
        [System.ComponentModel.Browsable(true), System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(-514)]
        public override bool Enabled
        {
            get
            {
                // The COM value is used only when the object exists and AxHost reports its
                // properties as valid. Otherwise the getter returns the value kept on the base
                // Control.
                if (ocx != null && PropsValid())
                {
                    return ocx.Enabled;
                }
                else
                {
                    // Before the COM object is created, this returns whatever was last set through
                    // the setter, because that setter always writes the base value first.
                    return base.Enabled;
                }
            }
            set
            {
                // Writing the base first means the value is kept even when ocx is still null. The
                // setter therefore never throws, unlike the forwarding-only properties.
                base.Enabled = value;
                // Forwarded only when the COM object exists. Setting Enabled to false before
                // creation keeps false on the base Control alone, and the getter reports it from
                // there.
                if (ocx != null)
                {
                    ocx.Enabled = value;
                }
            }
        }

        /// <summary>
        /// DispId -517 is the standard Text dispatch id. Like Enabled, this overrides the Control
        /// member and keeps a base copy next to the COM value.
        /// </summary>
        [System.ComponentModel.Browsable(true), System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(-517)]
        public override string Text
        {
            get
            {
                // Reads the COM text only once the object exists and its properties are valid, so
                // reading too early returns the base text instead of throwing.
                if (ocx != null && PropsValid())
                {
                    return ocx.Text;
                }
                else
                {
                    return base.Text;
                }
            }
            set
            {
                // Stores the text on the base Control first, so it survives a call made before the
                // COM control exists.
                base.Text = value;
                if (ocx != null)
                {
                    ocx.Text = value;
                }
            }
        }

        /// <summary>
        /// DispId -512 is the standard Font dispatch id. The ComAliasName marks the COM side as
        /// stdole.IFontDisp rather than a managed Font.
        /// </summary>
        [System.ComponentModel.Browsable(true), System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(-512), ComAliasName("stdole.IFontDisp")]
        public override System.Drawing.Font Font
        {
            get
            {
                if (ocx != null && PropsValid())
                {
                    // GetFontFromIFont builds a managed Font from the COM font object each time
                    // the getter runs while the COM object is present and valid.
                    return GetFontFromIFont(ocx.Font);
                }
                else
                {
                    return base.Font;
                }
            }
            set
            {
                // Stores the managed Font on the base Control first, so it can be read back before
                // the COM control exists.
                base.Font = value;
                if (ocx != null)
                {
                    // GetIFontFromFont returns an object that is cast to stdole.IFontDisp. If that
                    // object does not implement the interface, the cast throws
                    // InvalidCastException after the base font has already been changed.
                    ocx.Font = (stdole.IFontDisp)GetIFontFromFont(value);
                }
            }
        }

        /// <summary>
        /// All the properties from here on forward to ocx and throw InvalidActiveXStateException
        /// while it is null. DesignerSerializationVisibility.Hidden keeps the designer from writing
        /// their values into form code.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(202)]
        public virtual string SelectedFolder
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SelectedFolder",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returns the string the COM control reports. The wrapper keeps no copy, so each
                // read goes to the COM object.
                return ocx.SelectedFolder;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SelectedFolder",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Passed straight to the COM control with no checks here. Any validation or
                // failure happens inside the COM object.
                ocx.SelectedFolder = value;
            }
        }

        /// <summary>
        /// DispId 203 is the dispatch id this member is called through on the COM side.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(203)]
        public virtual int ItemIndex
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ItemIndex",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returns the COM control's own integer. No range check or conversion is done in
                // the wrapper.
                return ocx.ItemIndex;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ItemIndex",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Any integer is passed on as is. How out-of-range values are handled is left to
                // the COM control.
                ocx.ItemIndex = value;
            }
        }

        /// <summary>
        /// A boolean passed through to the COM control in both directions without conversion.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(204)]
        public virtual bool FileSystemOnly
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FileSystemOnly",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Read fresh from the COM object on each access, so it reflects changes the
                // control makes on its own.
                return ocx.FileSystemOnly;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("FileSystemOnly",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.FileSystemOnly = value;
            }
        }

        /// <summary>
        /// DispId 205. Getter and setter both require the attached interface.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(205)]
        public virtual bool ShowContextMenu
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowContextMenu",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Reading before AttachInterfaces has succeeded throws with
                // ActiveXInvokeKind.PropertyGet, so the exception says which direction of access
                // failed.
                return ocx.ShowContextMenu;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowContextMenu",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ShowContextMenu = value;
            }
        }

        /// <summary>
        /// Typed as a 16-bit short because the COM interface declares it that way. Wider integers
        /// must be narrowed by the caller.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(209)]
        public virtual short DragCursor
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DragCursor",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returns the short from the COM control unchanged.
                return ocx.DragCursor;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DragCursor",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DragCursor = value;
            }
        }

        /// <summary>
        /// DispId 210. An integer property forwarded in both directions.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(210)]
        public virtual int DropDownCount
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DropDownCount",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The value comes from the COM object, and the wrapper adds no default when the
                // object is absent.
                return ocx.DropDownCount;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DropDownCount",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DropDownCount = value;
            }
        }

        /// <summary>
        /// DispId 213. Same guard-and-forward pattern as the other integer properties.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(213)]
        public virtual int ItemHeight
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ItemHeight",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ItemHeight;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ItemHeight",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ItemHeight = value;
            }
        }

        /// <summary>
        /// DispId 214. Forwarded as a plain integer.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(214)]
        public virtual int MaxLength
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MaxLength",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.MaxLength;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MaxLength",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Passed through without any range check on the managed side.
                ocx.MaxLength = value;
            }
        }

        /// <summary>
        /// Read and written as Visible on the COM interface, but exposed under another name. This
        /// keeps it separate from the inherited Control.Visible, and this code never syncs the two.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(217)]
        public virtual bool CtlVisible
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlVisible",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Reports the COM control's own visibility flag, not the state of the host window.
                return ocx.Visible;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlVisible",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Sets only the COM control's flag. The AxHost window's own visibility stays as it
                // was.
                ocx.Visible = value;
            }
        }

        /// <summary>
        /// DispId 218. A boolean passed through in both directions.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(218)]
        public virtual bool Editable
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Editable",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Editable;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Editable",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Editable = value;
            }
        }

        /// <summary>
        /// DispId 219. A boolean forwarded to the COM control.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(219)]
        public virtual bool ShowFullPath
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowFullPath",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ShowFullPath;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowFullPath",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ShowFullPath = value;
            }
        }

        /// <summary>
        /// The enum type comes from the ShellBrowser interop assembly, so values cross to COM
        /// without conversion here.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(220)]
        public virtual ShellBrowser.TBevelCut BevelInner
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BevelInner",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returns the interop enum value exactly as the COM control reports it.
                return ocx.BevelInner;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BevelInner",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BevelInner = value;
            }
        }

        /// <summary>
        /// Uses a different interop enum from BevelInner and BevelOuter. Values cannot be swapped
        /// between them without a cast.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(221)]
        public virtual ShellBrowser.TBevelKind BevelKind
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BevelKind",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BevelKind;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BevelKind",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BevelKind = value;
            }
        }

        /// <summary>
        /// Shares the enum type of BevelInner, at its own DispId 222.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(222)]
        public virtual ShellBrowser.TBevelCut BevelOuter
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BevelOuter",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BevelOuter;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BevelOuter",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BevelOuter = value;
            }
        }

        /// <summary>
        /// DispId 223. Another plain boolean forwarded to the COM control.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(223)]
        public virtual bool AutoComplete
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutoComplete",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AutoComplete;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutoComplete",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.AutoComplete = value;
            }
        }

        /// <summary>
        /// DispId 224. A boolean with the same guard on both accessors.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(224)]
        public virtual bool AutoCloseUp
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutoCloseUp",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AutoCloseUp;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutoCloseUp",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.AutoCloseUp = value;
            }
        }

        /// <summary>
        /// DispId 225. A boolean forwarded in both directions.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(225)]
        public virtual bool AutoDropDown
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutoDropDown",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AutoDropDown;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutoDropDown",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.AutoDropDown = value;
            }
        }

        /// <summary>
        /// Typed as an interop enum, passed through unchanged like the bevel properties.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(226)]
        public virtual ShellBrowser.TEditCharCase CharCase
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CharCase",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.CharCase;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CharCase",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.CharCase = value;
            }
        }

        /// <summary>
        /// DispId 227. A string read from and written to the COM control with no handling in the
        /// wrapper.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(227)]
        public virtual string SelText
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SelText",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.SelText;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SelText",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.SelText = value;
            }
        }

        /// <summary>
        /// DispId 232. Reading gives the COM control's current state and writing asks it to change,
        /// both through ocx.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(232)]
        public virtual bool DroppedDown
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DroppedDown",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DroppedDown;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DroppedDown",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DroppedDown = value;
            }
        }

        /// <summary>
        /// Browsable(false) hides this from the property grid. The getter hands back the COM
        /// control's own IStrings interface rather than a managed list.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(233), System.ComponentModel.Browsable(false)]
        public virtual StdVCL.IStrings Items
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Items",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returns whatever IStrings reference the COM control supplies. No managed
                // collection is built here.
                return ocx.Items;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Items",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Assigns an IStrings reference to the COM control. The wrapper keeps no reference
                // to it.
                ocx.Items = value;
            }
        }

        /// <summary>
        /// DispId 234. An integer forwarded to the COM control without checks.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(234)]
        public virtual int SelLength
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SelLength",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.SelLength;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SelLength",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.SelLength = value;
            }
        }

        /// <summary>
        /// DispId 235. An integer forwarded like SelLength, with the same null guard on ocx.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(235)]
        public virtual int SelStart
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SelStart",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.SelStart;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SelStart",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.SelStart = value;
            }
        }

        /// <summary>
        /// A separate COM-side flag with the same name as the protected Control.DoubleBuffered
        /// member. Reading or writing it here touches only the COM control.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(236)]
        public virtual bool DoubleBuffered
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DoubleBuffered",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DoubleBuffered;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DoubleBuffered",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DoubleBuffered = value;
            }
        }

        /// <summary>
        /// Write-only: the property has a setter and no getter, so the assigned link cannot be read
        /// back through this wrapper.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(246), System.ComponentModel.Browsable(false)]
        public virtual ShellBrowser.JamShellLink ShellLink
        {
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShellLink",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Hands the interop object to the COM control. As elsewhere, this throws while ocx
                // is null.
                ocx.ShellLink = value;
            }
        }

        /// <summary>
        /// DispId 247. A boolean forwarded to the COM control.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(247)]
        public virtual bool ShowNetHood
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowNetHood",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ShowNetHood;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowNetHood",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ShowNetHood = value;
            }
        }

        /// <summary>
        /// DispId 248. Same guard-and-forward pattern for a boolean.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(248)]
        public virtual bool ShowRecycleBin
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowRecycleBin",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ShowRecycleBin;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowRecycleBin",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ShowRecycleBin = value;
            }
        }

        /// <summary>
        /// DispId 249. A boolean passed straight through.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(249)]
        public virtual bool ShowErrorMessages
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowErrorMessages",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ShowErrorMessages;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowErrorMessages",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ShowErrorMessages = value;
            }
        }

        /// <summary>
        /// DispId 250. A boolean forwarded in both directions.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(250)]
        public virtual bool ShowHidden
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowHidden",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ShowHidden;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowHidden",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ShowHidden = value;
            }
        }

        /// <summary>
        /// DispId 252. A boolean passed through with the standard ocx null check.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(252)]
        public virtual bool ShowContextMenuOnTop
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowContextMenuOnTop",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ShowContextMenuOnTop;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowContextMenuOnTop",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ShowContextMenuOnTop = value;
            }
        }

        /// <summary>
        /// DispId 253. A boolean forwarded without conversion.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(253)]
        public virtual bool ColorCompressed
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ColorCompressed",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ColorCompressed;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ColorCompressed",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ColorCompressed = value;
            }
        }

        /// <summary>
        /// DispId 254. A boolean with the same guarded accessors as its neighbours.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(254)]
        public virtual bool ColorEncrypted
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ColorEncrypted",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ColorEncrypted;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ColorEncrypted",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ColorEncrypted = value;
            }
        }

        /// <summary>
        /// DispId 255. A boolean forwarded to the COM control.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(255)]
        public virtual bool NoFillOnStartup
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("NoFillOnStartup",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.NoFillOnStartup;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("NoFillOnStartup",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.NoFillOnStartup = value;
            }
        }

        /// <summary>
        /// DispId 207. The id sits out of order among its neighbours, which has no effect on how
        /// the property is called.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(207)]
        public virtual bool ShowFiles
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowFiles",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ShowFiles;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowFiles",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ShowFiles = value;
            }
        }

        /// <summary>
        /// Read-only: there is no setter, so the count can only be observed through the COM
        /// control, not assigned.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(208)]
        public virtual int ItemsCount
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ItemsCount",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returns the COM control's count at the moment of the call. It may change after
                // later operations on the control.
                return ocx.ItemsCount;
            }
        }

        /// <summary>
        /// DispId 211. Kept separate from the overridden Font property. Setting one does not set
        /// the other in this wrapper.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(
      System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(211)]
        public virtual bool UseSystemFont
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("UseSystemFont",
                            AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.UseSystemFont;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("UseSystemFont",
                            AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.UseSystemFont = value;
            }
        }

        /// <summary>
        /// The methods below use ActiveXInvokeKind.MethodInvoke in their exception, so a failure
        /// names a method call rather than a property access.
        /// </summary>
        public virtual void FullRefresh()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("FullRefresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Runs synchronously on the COM object, and any exception it raises reaches the caller
            // unchanged.
            ocx.FullRefresh();
        }

        /// <summary>
        /// Forwards to the COM control's Clear, after the same null check on ocx.
        /// </summary>
        public virtual void Clear()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Clear", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.Clear();
        }

        /// <summary>
        /// Forwards to the COM control's ClearSelection, after the null check on ocx.
        /// </summary>
        public virtual void ClearSelection()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ClearSelection", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ClearSelection();
        }

        /// <summary>
        /// Forwards to the COM control's DeleteSelected, after the null check on ocx.
        /// </summary>
        public virtual void DeleteSelected()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("DeleteSelected", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.DeleteSelected();
        }

        /// <summary>
        /// Forwards to the COM control's SelectAll, after the null check on ocx.
        /// </summary>
        public virtual void SelectAll()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SelectAll", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SelectAll();
        }

        /// <summary>
        /// Also reached through the delegate registered in the constructor, so AxHost's about-box
        /// action ends up in the COM control's AboutBox.
        /// </summary>
        public virtual void AboutBox()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.AboutBox();
        }

        /// <summary>
        /// Returns the untyped object the COM control gives back. Callers must cast it themselves.
        /// </summary>
        public virtual object GetDelphiControl()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetDelphiControl", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return ocx.GetDelphiControl();
        }

        /// <summary>
        /// All three arguments go to the COM control unchanged. Path, indent and persistence are
        /// not checked on the managed side.
        /// </summary>
        public virtual void AddFolder(string path, int indent, bool persistent)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AddFolder", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.AddFolder(path, indent, persistent);
        }

        /// <summary>
        /// AxHost calls this to hook up COM events. It needs ocx to be set already, or the
        /// connection cannot be made.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                // The multicaster gets this wrapper so it can call the internal Raise methods when
                // COM events arrive.
                eventMulticaster = new AxJamShellComboEventMulticaster(this);
                // Advises the multicaster as the sink for IJamShellComboXEvents on the COM object.
                // The returned cookie is what DetachSink disconnects. If any step throws, the
                // catch below ignores it, and the control then works without raising events.
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(ShellBrowser.IJamShellComboXEvents));
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// AxHost calls this to unhook COM events. Any exception, including the one thrown when no
        /// cookie was ever created, is caught and ignored.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                // Ends the connection point advise, so the multicaster stops getting COM events
                // and the Raise methods stop firing.
                cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// AxHost calls this once the COM object exists, so the typed interface is ready before the
        /// sink is created.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // GetOcx returns the underlying COM object. If the cast to IJamShellComboX fails,
                // the exception is ignored and ocx stays null. Every forwarding member then throws
                // InvalidActiveXStateException, and Enabled, Text and Font keep using their base
                // values.
                this.ocx = (ShellBrowser.IJamShellComboX)this.GetOcx();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// These events are raised only through the internal Raise methods below, which the
        /// multicaster calls when the COM control fires the matching event.
        /// </summary>
        public event System.EventHandler OnChange;

        public event System.EventHandler OnClick;

        public event System.EventHandler OnDblClick;

        public event System.EventHandler OnDropDown;

        public event System.EventHandler OnCloseUp;

        /// <summary>
        /// Internal, so only code in this assembly, such as the multicaster, can raise the event.
        /// With no subscribers the null check makes the call do nothing.
        /// </summary>
        internal void RaiseOnOnChange(object sender, System.EventArgs e)
        {
            if (OnChange != null) OnChange(sender, e);
        }

        /// <summary>
        /// Passes on the sender and arguments the multicaster supplies, which are not necessarily
        /// this wrapper.
        /// </summary>
        internal void RaiseOnOnClick(object sender, System.EventArgs e)
        {
            if (OnClick != null) OnClick(sender, e);
        }

        /// <summary>
        /// Does nothing when no handler is attached, so unhandled COM events are simply dropped.
        /// </summary>
        internal void RaiseOnOnDblClick(object sender, System.EventArgs e)
        {
            if (OnDblClick != null) OnDblClick(sender, e);
        }

        /// <summary>
        /// Same pattern as the other Raise methods: a null check, then a direct call to the
        /// handlers.
        /// </summary>
        internal void RaiseOnOnDropDown(object sender, System.EventArgs e)
        {
            if (OnDropDown != null) OnDropDown(sender, e);
        }

        /// <summary>
        /// Handlers run synchronously in the caller's context. A handler that throws sends the
        /// exception back to the multicaster that called this method.
        /// </summary>
        internal void RaiseOnOnCloseUp(object sender, System.EventArgs e)
        {
            if (OnCloseUp != null) OnCloseUp(sender, e);
        }
    }
}
