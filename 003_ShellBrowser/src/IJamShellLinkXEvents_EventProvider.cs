/*
 * Connects .NET delegates to the single change event of a COM object's link event interface. The
 * sink helper receives the COM callback and forwards it to its stored delegate. The provider finds
 * the connection point lazily, gives each handler its own advised helper and cookie, and releases
 * the connection point once the last helper is removed.
 */
namespace ShellBrowser
{
	using System;
	using System.Runtime.InteropServices;
	
	/// <summary>
	/// Hidden from the type library and given no class interface, so COM sees only the implemented
	/// event interface.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
	sealed public class IJamShellLinkXEvents_SinkHelper : IJamShellLinkXEvents
	{
		/// <summary>
		/// Null until add_OnChange assigns it after Advise.
		/// </summary>
		public IJamShellLinkXEvents_OnChangeEventHandler m_OnChangeDelegate;
		
		/// <summary>
		/// Cookie returned by Advise; remove_OnChange passes it to Unadvise.
		/// </summary>
		public int m_dwCookie;

		public void OnChange ()
		{
			// The null check covers the gap between Advise and assigning the delegate, when a
			// callback can arrive with no handler.
			if ((m_OnChangeDelegate != null)) {
				m_OnChangeDelegate();
			}
			return;
		}

		internal IJamShellLinkXEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnChangeDelegate = null;
		}
	}
	sealed partial class IJamShellLinkXEvents_EventProvider : IJamShellLinkXEvents_Event, IDisposable
	{
		System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
		System.Collections.ArrayList m_aEventSinkHelpers;
		System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

		private void Init()
		{
			System.Runtime.InteropServices.ComTypes.IConnectionPoint pConnectionPoint = null;
			Guid IID_IJamShellLinkXEvents = new Guid(new byte[]{84,50,89,0,20,79,118,64,154,197,86,152,230,241,155,121});
			m_ConnectionPointContainer.FindConnectionPoint(ref IID_IJamShellLinkXEvents, out pConnectionPoint);
			m_ConnectionPoint = pConnectionPoint;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
		
		/// <summary>
		/// Each call advises a separate helper, so one handler added twice fires twice per change.
		/// </summary>
		public void add_OnChange(IJamShellLinkXEvents_OnChangeEventHandler handler)
		{
			lock(this) {
				if ((m_ConnectionPoint == null)) {
					Init();
				}
				IJamShellLinkXEvents_SinkHelper helper = new IJamShellLinkXEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnChangeDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		public void remove_OnChange(IJamShellLinkXEvents_OnChangeEventHandler handler)
		{
			lock(this) {
				if ((m_aEventSinkHelpers != null)) {
					int limit = m_aEventSinkHelpers.Count;
					for (int i = 0; (i < limit); i++) {
						IJamShellLinkXEvents_SinkHelper helper = ((IJamShellLinkXEvents_SinkHelper)(m_aEventSinkHelpers[i]));
						if ((helper.m_OnChangeDelegate != null && helper.m_OnChangeDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							// limit is the count before removal, so 1 means the list is now empty
							// and the connection point is released; the next add_OnChange runs
							// Init again.
							if ((limit <= 1)) {
								Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}
		
		
		public IJamShellLinkXEvents_EventProvider(object container)
		{
			m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
		}

		public void Dispose ()
		{
			// Runs finalization now through a virtual reflection call, then suppresses the
			// collector's own finalizer run.
			typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
			GC.SuppressFinalize(this);
		}
	}
}
