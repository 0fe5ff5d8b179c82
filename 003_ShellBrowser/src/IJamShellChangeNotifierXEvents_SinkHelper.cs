/*
 * Passes each OnChange callback, with its event, path and result, on to one stored delegate and
 * does nothing when none is set; m_dwCookie holds a connection cookie that starts at zero until
 * something assigns it.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
	[ClassInterface(ClassInterfaceType.None), System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
	public sealed class IJamShellChangeNotifierXEvents_SinkHelper : IJamShellChangeNotifierXEvents
	{
		public IJamShellChangeNotifierXEvents_OnChangeEventHandler m_OnChangeDelegate;
		public int m_dwCookie;
		
		
		#region IJamShellChangeNotifierXEvents Members
		
		public void OnChange( TNotificationEvent nEvent, string bstrPath, string bstrResult )
		{
			if( m_OnChangeDelegate != null )
				m_OnChangeDelegate(nEvent, bstrPath, bstrResult);
		}
		
		#endregion
		
		internal IJamShellChangeNotifierXEvents_SinkHelper()
		{
			m_dwCookie = 0; 
			m_OnChangeDelegate = null;
		}
	};
}
