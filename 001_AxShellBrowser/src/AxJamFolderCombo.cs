/*
 * Hosts a COM folder combo box inside a Windows Forms control. AttachInterfaces stores the
 * control's interface in ocx, and most properties and methods here forward straight to it,
 * throwing InvalidActiveXStateException while ocx is null. Enabled, Text and Font instead fall
 * back to the inherited Control values and keep those values current when set. CreateSink advises
 * an event multicaster, built with a reference to this instance, on the control's event interface,
 * and DetachSink disconnects it. The internal RaiseOn methods invoke whatever handlers were
 * attached through the public events.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using stdole;

namespace AxShellBrowser
{
	
	[AxHost.ClsidAttribute("{0f8d8959-539e-4106-bc6a-1cc9b5ac0b70}")]
	[DesignTimeVisible(true)]
	public class AxJamFolderCombo : AxHost
	{

		/// <summary>
		/// Null until AttachInterfaces succeeds, and it stays null if the cast there fails. Every
		/// forwarding member tests it first, so using the wrapper before that point gives
		/// InvalidActiveXStateException rather than a NullReferenceException.
		/// </summary>
		private ShellBrowser.IJamFolderComboX ocx;
		/// <summary>
		/// Passed to the connection point as the sink for IJamFolderComboXEvents. It is built with
		/// a reference back to this wrapper.
		/// </summary>
		private AxJamFolderComboEventMulticaster eventMulticaster;
		/// <summary>
		/// Handle on the connection point advise that DetachSink disconnects through. It is still
		/// null if CreateSink threw before assigning it.
		/// </summary>
		private AxHost.ConnectionPointCookie cookie;
		/// <summary>
		/// Each of the following fields holds the subscribers of the event it is named after.
		/// </summary>
		private EventHandler onChangeEventHandler;
		private EventHandler onClickEventHandler;
		private EventHandler onDblClickEventHandler;
		private EventHandler onDropDownEventHandler;
		/// <summary>
		/// Unlike the other handler fields, this delegate type carries an
		/// IJamFolderComboXEvents_OnKeyPressEvent holding the key code instead of plain EventArgs.
		/// </summary>
		private IJamFolderComboXEvents_OnKeyPressEventHandler onKeyPressEventHandler;
		private EventHandler onCloseUpEventHandler;

		/// <summary>
		/// AxHost creates the COM control from this CLSID string, so it has to name the same class
		/// as the ClsidAttribute on the type.
		/// </summary>
		public AxJamFolderCombo() : base("0f8d8959-539e-4106-bc6a-1cc9b5ac0b70")
		{
		}

		/// <summary>
		/// This property shows the pattern most members follow. The null check reports the property
		/// name and whether a get or a set failed, then passes the value through unchanged. Hidden
		/// serialization stops the designer from writing the value into the form's code.
		/// </summary>
		[DispId(205)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool IncludeDrives
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(IncludeDrives), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.IncludeDrives;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(IncludeDrives), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.IncludeDrives = value;
			}
		}

		[DispId(206)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool IncludeMyDocuments
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(IncludeMyDocuments), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.IncludeMyDocuments;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(IncludeMyDocuments), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.IncludeMyDocuments = value;
			}
		}

		[DispId(-514)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(true)]
		public override bool Enabled
		{
			get
			{
				// The COM control answers only when it is attached and PropsValid() reports its
				// properties as usable. Otherwise the inherited Control value is returned, so the
				// property still works before the control exists.
				if (ocx != null && PropsValid())
				{
					return ocx.Enabled;
				}
				return base.Enabled;
			}
			set
			{
				// The base value is set first and on every call, so it survives while ocx is null
				// and is what the getter's fallback returns. The COM control receives the value
				// only once it is attached.
				base.Enabled = value;
				if (ocx != null)
				{
					ocx.Enabled = value;
				}
			}
		}

		[DispId(207)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual string Version
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(Version), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Version;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(Version), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Version = value;
			}
		}

		[DispId(208)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool UseSystemFont
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(UseSystemFont), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.UseSystemFont;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(UseSystemFont), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.UseSystemFont = value;
			}
		}

		[DispId(-517)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(true)]
		public override string Text
		{
			get
			{
				if (ocx != null && PropsValid())
				{
					return ocx.Text;
				}
				return base.Text;
			}
			set
			{
				// Same order as Enabled: the inherited Text is kept current, and the value goes to
				// the COM control only if it is attached.
				base.Text = value;
				if (ocx != null)
				{
					ocx.Text = value;
				}
			}
		}

		[DispId(-501)]
		[ComAliasName("System.UInt32")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual Color Color
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(Color), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				// The COM side stores the colour as an OLE colour number declared as UInt32.
				// AxHost converts it in both directions, so callers see only System.Drawing.Color.
				return AxHost.GetColorFromOleColor(ocx.Color);
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(Color), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Color = AxHost.GetOleColorFromColor(value);
			}
		}

		[DispId(212)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int DropDownCount
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(DropDownCount), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DropDownCount;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(DropDownCount), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DropDownCount = value;
			}
		}

		[DispId(-512)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[ComAliasName("stdole.IFontDisp")]
		[Browsable(true)]
		public override System.Drawing.Font Font
		{
			get
			{
				if (ocx != null && PropsValid())
				{
					// The COM font comes back as an IFont and is converted to a new
					// System.Drawing.Font on every read.
					return GetFontFromIFont(ocx.get_Font());
				}
				return base.Font;
			}
			set
			{
				// The conversion runs before anything is assigned, so it happens even when ocx is
				// null. The base Font then holds the value that the getter falls back to.
				IFontDisp oleFont = (IFontDisp)GetIFontFromFont(value);
				base.Font = value;
				if (ocx != null)
				{
					ocx.let_Font(oleFont);
				}
			}
		}

		[DispId(215)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int ItemHeight
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(ItemHeight), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.ItemHeight;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(ItemHeight), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.ItemHeight = value;
			}
		}

		[DispId(216)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int MaxLength
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(MaxLength), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.MaxLength;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(MaxLength), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.MaxLength = value;
			}
		}

		[DispId(219)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool Sorted
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(Sorted), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Sorted;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(Sorted), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Sorted = value;
			}
		}

		/// <summary>
		/// Forwards to the COM control's own Visible flag, which is separate from the inherited
		/// Visible that shows or hides the host window. Browsable(false) keeps it out of the
		/// property grid.
		/// </summary>
		[DispId(220)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual bool CtlVisible
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(CtlVisible), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Visible;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(CtlVisible), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Visible = value;
			}
		}

		[DispId(221)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual bool AutoComplete
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(AutoComplete), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AutoComplete;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(AutoComplete), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AutoComplete = value;
			}
		}

		[DispId(222)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual bool AutoCloseUp
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(AutoCloseUp), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AutoCloseUp;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(AutoCloseUp), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AutoCloseUp = value;
			}
		}

		[DispId(223)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual bool AutoDropDown
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(AutoDropDown), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AutoDropDown;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(AutoDropDown), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AutoDropDown = value;
			}
		}

		[DispId(224)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual ShellBrowser.TEditCharCase CharCase
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(CharCase), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.CharCase;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(CharCase), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.CharCase = value;
			}
		}

		[DispId(225)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual string SelText
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(SelText), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.SelText;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(SelText), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.SelText = value;
			}
		}

		[DispId(230)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual bool DroppedDown
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(DroppedDown), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DroppedDown;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(DroppedDown), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DroppedDown = value;
			}
		}

		[DispId(231)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual StdVCL.IStrings Items
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(Items), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Items;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(Items), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Items = value;
			}
		}

		[DispId(232)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual int SelLength
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(SelLength), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.SelLength;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(SelLength), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.SelLength = value;
			}
		}

		[DispId(233)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual int SelStart
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(SelStart), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.SelStart;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(SelStart), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.SelStart = value;
			}
		}

		[DispId(234)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual int ItemIndex
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(ItemIndex), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.ItemIndex;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(ItemIndex), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.ItemIndex = value;
			}
		}

		[DispId(235)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual bool DoubleBuffered
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(DoubleBuffered), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.DoubleBuffered;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(DoubleBuffered), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.DoubleBuffered = value;
			}
		}

		[DispId(201)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool IncludeRemovableDrives
		{
			get
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(IncludeRemovableDrives), AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.IncludeRemovableDrives;
			}
			set
			{
				if (ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException(nameof(IncludeRemovableDrives), AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.IncludeRemovableDrives = value;
			}
		}

		/// <summary>
		/// Synchronized makes add and remove lock on this instance, so two threads subscribing at
		/// once cannot lose a handler during the read, combine and write of the field. Adding the
		/// same handler twice makes it run twice, and one Remove takes out one copy. Removing the
		/// last handler sets the field back to null.
		/// </summary>
		public event EventHandler OnChange
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onChangeEventHandler = (EventHandler)System.Delegate.Combine(onChangeEventHandler, value); }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onChangeEventHandler = (EventHandler)System.Delegate.Remove(onChangeEventHandler, value); }
		}

		public event EventHandler OnClick
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onClickEventHandler = (EventHandler)System.Delegate.Combine(onClickEventHandler, value); }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onClickEventHandler = (EventHandler)System.Delegate.Remove(onClickEventHandler, value); }
		}

		public event EventHandler OnDblClick
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onDblClickEventHandler = (EventHandler)System.Delegate.Combine(onDblClickEventHandler, value); }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onDblClickEventHandler = (EventHandler)System.Delegate.Remove(onDblClickEventHandler, value); }
		}

		public event EventHandler OnDropDown
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onDropDownEventHandler = (EventHandler)System.Delegate.Combine(onDropDownEventHandler, value); }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onDropDownEventHandler = (EventHandler)System.Delegate.Remove(onDropDownEventHandler, value); }
		}

		/// <summary>
		/// Same locking as the other events, but the handler type receives the key-press object
		/// rather than EventArgs.
		/// </summary>
		public event IJamFolderComboXEvents_OnKeyPressEventHandler OnKeyPress
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onKeyPressEventHandler = (IJamFolderComboXEvents_OnKeyPressEventHandler)System.Delegate.Combine(onKeyPressEventHandler, value); }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onKeyPressEventHandler = (IJamFolderComboXEvents_OnKeyPressEventHandler)System.Delegate.Remove(onKeyPressEventHandler, value); }
		}

		public event EventHandler OnCloseUp
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onCloseUpEventHandler = (EventHandler)System.Delegate.Combine(onCloseUpEventHandler, value); }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onCloseUpEventHandler = (EventHandler)System.Delegate.Remove(onCloseUpEventHandler, value); }
		}

		/// <summary>
		/// Methods follow the property pattern, with MethodInvoke reported as the kind of call that
		/// failed.
		/// </summary>
		public virtual void Clear()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException(nameof(Clear), AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.Clear();
		}

		public virtual void ClearSelection()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException(nameof(ClearSelection), AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.ClearSelection();
		}

		public virtual void DeleteSelected()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException(nameof(DeleteSelected), AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.DeleteSelected();
		}

		public virtual void SelectAll()
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException(nameof(SelectAll), AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.SelectAll();
		}

		/// <summary>
		/// The integer result comes back from the COM control unchanged, and nothing here checks
		/// path or indent.
		/// </summary>
		public virtual int AddFolder(string path, int indent)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException(nameof(AddFolder), AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.AddFolder(path, indent);
		}

		/// <summary>
		/// The bool result is the COM control's answer, passed back unchanged.
		/// </summary>
		public virtual bool SelectFolder(string aFolder)
		{
			if (ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException(nameof(SelectFolder), AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.SelectFolder(aFolder);
		}

		/// <summary>
		/// Reads ocx, so it depends on AttachInterfaces having stored the interface. Any exception
		/// is caught, which leaves cookie null, and then no events arrive from the control.
		/// </summary>
		protected override void CreateSink()
		{
			try
			{
				eventMulticaster = new AxJamFolderComboEventMulticaster(this);
				cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(ShellBrowser.IJamFolderComboXEvents));
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// If CreateSink failed, cookie is null and the resulting NullReferenceException is caught
		/// here. Because every exception is caught, detaching never throws.
		/// </summary>
		protected override void DetachSink()
		{
			try
			{
				cookie.Disconnect();
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// If the COM object does not implement IJamFolderComboX, the cast throws and the catch
		/// leaves ocx null. Every forwarding member then reports that as
		/// InvalidActiveXStateException.
		/// </summary>
		protected override void AttachInterfaces()
		{
			try
			{
				ocx = (ShellBrowser.IJamFolderComboX)GetOcx();
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// Internal entry points for raising each event from inside the assembly. The null check
		/// skips the call when nobody has subscribed. Sender and arguments pass through unchanged,
		/// so handlers see whatever object the caller supplies.
		/// </summary>
		internal void RaiseOnOnChange(object sender, EventArgs e)
		{
			if (onChangeEventHandler != null)
				onChangeEventHandler(sender, e);
		}

		internal void RaiseOnOnClick(object sender, EventArgs e)
		{
			if (onClickEventHandler != null)
				onClickEventHandler(sender, e);
		}

		internal void RaiseOnOnDblClick(object sender, EventArgs e)
		{
			if (onDblClickEventHandler != null)
				onDblClickEventHandler(sender, e);
		}

		internal void RaiseOnOnDropDown(object sender, EventArgs e)
		{
			if (onDropDownEventHandler != null)
				onDropDownEventHandler(sender, e);
		}

		/// <summary>
		/// The key-press object is handed on as-is, and handlers read the code from its key field.
		/// </summary>
		internal void RaiseOnOnKeyPress(object sender, IJamFolderComboXEvents_OnKeyPressEvent e)
		{
			if (onKeyPressEventHandler != null)
				onKeyPressEventHandler(sender, e);
		}

		internal void RaiseOnOnCloseUp(object sender, EventArgs e)
		{
			if (onCloseUpEventHandler != null)
				onCloseUpEventHandler(sender, e);
		}
	}
}
