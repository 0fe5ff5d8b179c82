/*
 * Three event sink classes receive calls through COM-visible event interfaces and forward each
 * call to a matching public delegate field. Whoever holds a sink assigns the delegates it wants. A
 * call whose delegate is still null does nothing, so events with no subscriber are dropped. The
 * search-options sink has no delegates and only carries the cookie field.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Security;
namespace ShellBrowser
{
	/// <summary>
	/// ClassInterfaceType.None exposes only the implemented events interface to COM, not a
	/// generated class interface.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class IJamBrowseForFolderXEvents_SinkHelper : IJamBrowseForFolderXEvents
	{
		/// <summary>
		/// Starts at 0 and nothing in this class reads it; it is public so its owner can keep a
		/// value with the sink.
		/// </summary>
		public int m_dwCookie;
		public IJamBrowseForFolderXEvents_OnChangeEventHandler m_OnChangeDelegate;
		public IJamBrowseForFolderXEvents_OnCloseEventHandler m_OnCloseDelegate;
		public IJamBrowseForFolderXEvents_OnShowEventHandler m_OnShowDelegate;

		internal IJamBrowseForFolderXEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnChangeDelegate = null;
			m_OnCloseDelegate = null;
			m_OnShowDelegate = null;
		}

		public void OnChange()
		{
			// The null check matters: invoking an unset delegate would throw
			// NullReferenceException back to the event source.
			if (m_OnChangeDelegate != null)
			{
				m_OnChangeDelegate();
				return;
			}
		}

		public void OnClose()
		{
			if (m_OnCloseDelegate != null)
			{
				m_OnCloseDelegate();
				return;
			}
		}

		public void OnShow()
		{
			if (m_OnShowDelegate != null)
			{
				m_OnShowDelegate();
				return;
			}
		}
	}

	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class IJamSearchOptionsXEvents_SinkHelper : IJamSearchOptionsXEvents
	{
		public int m_dwCookie;

		internal IJamSearchOptionsXEvents_SinkHelper()
		{
			m_dwCookie = 0;
		}
	}

	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class IJamFolderComboXEvents_SinkHelper : IJamFolderComboXEvents
	{
		public int m_dwCookie;
		public IJamFolderComboXEvents_OnChangeEventHandler m_OnChangeDelegate;
		public IJamFolderComboXEvents_OnClickEventHandler m_OnClickDelegate;
		public IJamFolderComboXEvents_OnDblClickEventHandler m_OnDblClickDelegate;
		public IJamFolderComboXEvents_OnDropDownEventHandler m_OnDropDownDelegate;
		public IJamFolderComboXEvents_OnKeyPressEventHandler m_OnKeyPressDelegate;
		public IJamFolderComboXEvents_OnCloseUpEventHandler m_OnCloseUpDelegate;

		internal IJamFolderComboXEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnChangeDelegate = null;
			m_OnClickDelegate = null;
			m_OnDblClickDelegate = null;
			m_OnDropDownDelegate = null;
			m_OnKeyPressDelegate = null;
			m_OnCloseUpDelegate = null;
		}

		public void OnChange()
		{
			if (m_OnChangeDelegate != null)
			{
				m_OnChangeDelegate();
				return;
			}
		}

		public void OnClick()
		{
			if (m_OnClickDelegate != null)
			{
				m_OnClickDelegate();
				return;
			}
		}

		public void OnDblClick()
		{
			if (m_OnDblClickDelegate != null)
			{
				m_OnDblClickDelegate();
				return;
			}
		}

		public void OnDropDown()
		{
			if (m_OnDropDownDelegate != null)
			{
				m_OnDropDownDelegate();
				return;
			}
		}

		/// <summary>
		/// key is passed by ref so a handler can alter the key and the caller sees the new value;
		/// without a handler it comes back unchanged.
		/// </summary>
		public void OnKeyPress(ref short key)
		{
			if (m_OnKeyPressDelegate != null)
			{
				m_OnKeyPressDelegate(ref key);
				return;
			}
		}

		public void OnCloseUp()
		{
			if (m_OnCloseUpDelegate != null)
			{
				m_OnCloseUpDelegate();
				return;
			}
		}
	}
} // namespace ShellBrowser
