/*
 * Connects .NET delegates to the event source of a COM object that exposes connection points, for
 * the file-list event interface. The constructor keeps the object as an IConnectionPointContainer,
 * and the first add_ call runs Init, which finds the connection point and creates the helper list.
 * Each add_ call creates a sink helper, advises it on that connection point, and stores its cookie
 * and handler. Each remove_ call finds the first helper holding an equal handler, unadvises it by
 * cookie and drops it. When the last helper of any event goes, the connection point is released
 * and the state is reset so a later add_ starts again through Init; every add_ and remove_ locks
 * on the instance.
 */
namespace ShellBrowser
{
	using System;
	using System.Runtime.InteropServices;
	
	sealed partial class IJamFileListXEvents_EventProvider : IJamFileListXEvents_Event, IDisposable
	{
		/// <summary>
		/// Set once by the constructor and used only by Init to look up the connection point.
		/// </summary>
		System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// One entry per add_ call across all event kinds; it is null before the first add_ and
		/// again after the last remove_.
		/// </summary>
		System.Collections.ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// Null until the first add_, and set back to null when the last helper is removed; add_
		/// uses null as the signal to run Init.
		/// </summary>
		System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Called only under the lock from an add_ method when no connection point is held, so the
		/// lookup and the new list are always created together.
		/// </summary>
		private void Init()
		{
			System.Runtime.InteropServices.ComTypes.IConnectionPoint pConnectionPoint = null;
			// IID of the outgoing event interface, built from its 16 raw bytes; it must match what
			// the COM object advertises or the lookup fails.
			Guid IID_IJamFileListXEvents = new Guid(new byte[]{248,54,181,214,220,179,190,73,159,32,148,143,60,209,27,10});
			// Asks the container for the connection point that fires this interface's events; any
			// failure surfaces from the COM call.
			m_ConnectionPointContainer.FindConnectionPoint(ref IID_IJamFileListXEvents, out pConnectionPoint);
			m_ConnectionPoint = pConnectionPoint;
			// A fresh list replaces any earlier one, which is correct because Init only runs after
			// the last helper was removed or before any was added.
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
		
		/// <summary>
		/// Subscribes one handler: each call makes its own COM connection, so adding the same
		/// handler twice advises two helpers and fires it twice per event.
		/// </summary>
		public void add_OnCreateColumns(IJamFileListXEvents_OnCreateColumnsEventHandler handler)
		{
			// Serializes subscribers so Init, Advise and the list update cannot interleave with a
			// concurrent remove_ that is releasing the connection point.
			lock(this) {
				// Lazy setup: no COM connection exists until someone actually subscribes.
				if ((m_ConnectionPoint == null)) {
					Init();
				}
				// A new helper per handler means each subscription has its own cookie and can be
				// unadvised alone.
				IJamFileListXEvents_SinkHelper helper = new IJamFileListXEvents_SinkHelper();
				int cookie = 0;
				// Advise registers the helper with the COM source and returns the cookie that
				// identifies this connection.
				m_ConnectionPoint.Advise(helper, out cookie);
				// The cookie is kept on the helper because remove_ needs it to pass to Unadvise.
				helper.m_dwCookie = cookie;
				// Only this event's delegate is set on the helper; the other event slots keep
				// their default value.
				helper.m_OnCreateColumnsDelegate = handler;
				// Tracking the helper here keeps it reachable and lets remove_ find it by handler.
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unsubscribes one handler; with no helpers (list null) or no equal handler it does
		/// nothing.
		/// </summary>
		public void remove_OnCreateColumns(IJamFileListXEvents_OnCreateColumnsEventHandler handler)
		{
			lock(this) {
				// The list is null before any add_ and after the last remove_, so this guard
				// covers both states.
				if ((m_aEventSinkHelpers != null)) {
					// limit is the count before removal; for example, with three helpers limit is
					// 3, and after one removal two remain and the connection point stays.
					int limit = m_aEventSinkHelpers.Count;
					for (int i = 0; (i < limit); i++) {
						IJamFileListXEvents_SinkHelper helper = ((IJamFileListXEvents_SinkHelper)(m_aEventSinkHelpers[i]));
						// Helpers for other events have a null slot for this event and are
						// skipped; delegate Equals matches on the same method and target, so a
						// separately created delegate for the same method still matches.
						if ((helper.m_OnCreateColumnsDelegate != null && helper.m_OnCreateColumnsDelegate.Equals(handler))) {
							// RemoveAt shifts later items, but the break right after keeps the
							// loop from reading a shifted index.
							m_aEventSinkHelpers.RemoveAt(i);
							// Disconnects this single COM connection by the cookie saved in add_,
							// leaving other helpers advised.
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
							// limit of 1 means the removed helper was the last one of any event
							// kind, so the COM connection point can be released.
							if ((limit <= 1)) {
								// Drops the runtime callable wrapper's reference to the connection
								// point so the COM object is not held after the last subscriber
								// leaves.
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							// Only the first matching helper is removed, so a handler added twice
							// needs two remove_ calls.
							break;
						}
					}
				}
			}
		}
		
		/// <summary>
		/// Same pattern for the click event: one helper and one COM connection per handler.
		/// </summary>
		public void add_OnClick(IJamFileListXEvents_OnClickEventHandler handler)
		{
			lock(this) {
				if ((m_ConnectionPoint == null)) {
					Init();
				}
				IJamFileListXEvents_SinkHelper helper = new IJamFileListXEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnClickDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Counterpart of add_OnClick; release happens only when the overall helper count reaches
		/// zero, not when the last click handler goes.
		/// </summary>
		public void remove_OnClick(IJamFileListXEvents_OnClickEventHandler handler)
		{
			lock(this) {
				if ((m_aEventSinkHelpers != null)) {
					int limit = m_aEventSinkHelpers.Count;
					for (int i = 0; (i < limit); i++) {
						IJamFileListXEvents_SinkHelper helper = ((IJamFileListXEvents_SinkHelper)(m_aEventSinkHelpers[i]));
						if ((helper.m_OnClickDelegate != null && helper.m_OnClickDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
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
		
		/// <summary>
		/// Double-click subscription; the shared connection point is created here if no other event
		/// has subscribers yet.
		/// </summary>
		public void add_OnDblClick(IJamFileListXEvents_OnDblClickEventHandler handler)
		{
			lock(this) {
				if ((m_ConnectionPoint == null)) {
					Init();
				}
				IJamFileListXEvents_SinkHelper helper = new IJamFileListXEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnDblClickDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes the first helper whose double-click delegate equals the handler, then unadvises
		/// it by its cookie.
		/// </summary>
		public void remove_OnDblClick(IJamFileListXEvents_OnDblClickEventHandler handler)
		{
			lock(this) {
				if ((m_aEventSinkHelpers != null)) {
					int limit = m_aEventSinkHelpers.Count;
					for (int i = 0; (i < limit); i++) {
						IJamFileListXEvents_SinkHelper helper = ((IJamFileListXEvents_SinkHelper)(m_aEventSinkHelpers[i]));
						if ((helper.m_OnDblClickDelegate != null && helper.m_OnDblClickDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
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
		
		/// <summary>
		/// Key-press subscription; the helper is advised before the delegate is stored, all under
		/// the lock.
		/// </summary>
		public void add_OnKeyPress(IJamFileListXEvents_OnKeyPressEventHandler handler)
		{
			lock(this) {
				if ((m_ConnectionPoint == null)) {
					Init();
				}
				IJamFileListXEvents_SinkHelper helper = new IJamFileListXEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnKeyPressDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Counterpart of add_OnKeyPress; a handler that was never added leaves the list and
		/// connection unchanged.
		/// </summary>
		public void remove_OnKeyPress(IJamFileListXEvents_OnKeyPressEventHandler handler)
		{
			lock(this) {
				if ((m_aEventSinkHelpers != null)) {
					int limit = m_aEventSinkHelpers.Count;
					for (int i = 0; (i < limit); i++) {
						IJamFileListXEvents_SinkHelper helper = ((IJamFileListXEvents_SinkHelper)(m_aEventSinkHelpers[i]));
						if ((helper.m_OnKeyPressDelegate != null && helper.m_OnKeyPressDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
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
		
		/// <summary>
		/// Resize subscription using the same lazy Init and per-handler Advise.
		/// </summary>
		public void add_OnResize(IJamFileListXEvents_OnResizeEventHandler handler)
		{
			lock(this) {
				if ((m_ConnectionPoint == null)) {
					Init();
				}
				IJamFileListXEvents_SinkHelper helper = new IJamFileListXEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnResizeDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one resize handler; removing the last helper of any kind resets the provider to
		/// its initial state.
		/// </summary>
		public void remove_OnResize(IJamFileListXEvents_OnResizeEventHandler handler)
		{
			lock(this) {
				if ((m_aEventSinkHelpers != null)) {
					int limit = m_aEventSinkHelpers.Count;
					for (int i = 0; (i < limit); i++) {
						IJamFileListXEvents_SinkHelper helper = ((IJamFileListXEvents_SinkHelper)(m_aEventSinkHelpers[i]));
						if ((helper.m_OnResizeDelegate != null && helper.m_OnResizeDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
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
		
		/// <summary>
		/// Column-drag subscription; the cookie stored on the helper is what later identifies this
		/// connection.
		/// </summary>
		public void add_OnColumnDragged(IJamFileListXEvents_OnColumnDraggedEventHandler handler)
		{
			lock(this) {
				if ((m_ConnectionPoint == null)) {
					Init();
				}
				IJamFileListXEvents_SinkHelper helper = new IJamFileListXEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnColumnDraggedDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Counterpart of add_OnColumnDragged with the same first-match removal and break.
		/// </summary>
		public void remove_OnColumnDragged(IJamFileListXEvents_OnColumnDraggedEventHandler handler)
		{
			lock(this) {
				if ((m_aEventSinkHelpers != null)) {
					int limit = m_aEventSinkHelpers.Count;
					for (int i = 0; (i < limit); i++) {
						IJamFileListXEvents_SinkHelper helper = ((IJamFileListXEvents_SinkHelper)(m_aEventSinkHelpers[i]));
						if ((helper.m_OnColumnDraggedDelegate != null && helper.m_OnColumnDraggedDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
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
		
		/// <summary>
		/// End-of-search subscription, one helper per handler.
		/// </summary>
		public void add_OnEndSearch(IJamFileListXEvents_OnEndSearchEventHandler handler)
		{
			lock(this) {
				if ((m_ConnectionPoint == null)) {
					Init();
				}
				IJamFileListXEvents_SinkHelper helper = new IJamFileListXEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnEndSearchDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Unadvises the helper holding this end-of-search handler; helpers for other events keep
		/// the connection point alive.
		/// </summary>
		public void remove_OnEndSearch(IJamFileListXEvents_OnEndSearchEventHandler handler)
		{
			lock(this) {
				if ((m_aEventSinkHelpers != null)) {
					int limit = m_aEventSinkHelpers.Count;
					for (int i = 0; (i < limit); i++) {
						IJamFileListXEvents_SinkHelper helper = ((IJamFileListXEvents_SinkHelper)(m_aEventSinkHelpers[i]));
						if ((helper.m_OnEndSearchDelegate != null && helper.m_OnEndSearchDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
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
		
		/// <summary>
		/// Search-progress subscription, sharing the single connection point with all other events.
		/// </summary>
		public void add_OnSearchProgress(IJamFileListXEvents_OnSearchProgressEventHandler handler)
		{
			lock(this) {
				if ((m_ConnectionPoint == null)) {
					Init();
				}
				IJamFileListXEvents_SinkHelper helper = new IJamFileListXEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnSearchProgressDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes one search-progress handler by delegate equality.
		/// </summary>
		public void remove_OnSearchProgress(IJamFileListXEvents_OnSearchProgressEventHandler handler)
		{
			lock(this) {
				if ((m_aEventSinkHelpers != null)) {
					int limit = m_aEventSinkHelpers.Count;
					for (int i = 0; (i < limit); i++) {
						IJamFileListXEvents_SinkHelper helper = ((IJamFileListXEvents_SinkHelper)(m_aEventSinkHelpers[i]));
						if ((helper.m_OnSearchProgressDelegate != null && helper.m_OnSearchProgressDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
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
		
		/// <summary>
		/// Add-item subscription following the same Init, Advise and store sequence.
		/// </summary>
		public void add_OnAddItem(IJamFileListXEvents_OnAddItemEventHandler handler)
		{
			lock(this) {
				if ((m_ConnectionPoint == null)) {
					Init();
				}
				IJamFileListXEvents_SinkHelper helper = new IJamFileListXEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnAddItemDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Counterpart of add_OnAddItem.
		/// </summary>
		public void remove_OnAddItem(IJamFileListXEvents_OnAddItemEventHandler handler)
		{
			lock(this) {
				if ((m_aEventSinkHelpers != null)) {
					int limit = m_aEventSinkHelpers.Count;
					for (int i = 0; (i < limit); i++) {
						IJamFileListXEvents_SinkHelper helper = ((IJamFileListXEvents_SinkHelper)(m_aEventSinkHelpers[i]));
						if ((helper.m_OnAddItemDelegate != null && helper.m_OnAddItemDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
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
		
		/// <summary>
		/// Before-shell-drop subscription, one COM connection per handler.
		/// </summary>
		public void add_OnBeforeShellDrop(IJamFileListXEvents_OnBeforeShellDropEventHandler handler)
		{
			lock(this) {
				if ((m_ConnectionPoint == null)) {
					Init();
				}
				IJamFileListXEvents_SinkHelper helper = new IJamFileListXEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnBeforeShellDropDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removes the first helper with an equal before-shell-drop handler.
		/// </summary>
		public void remove_OnBeforeShellDrop(IJamFileListXEvents_OnBeforeShellDropEventHandler handler)
		{
			lock(this) {
				if ((m_aEventSinkHelpers != null)) {
					int limit = m_aEventSinkHelpers.Count;
					for (int i = 0; (i < limit); i++) {
						IJamFileListXEvents_SinkHelper helper = ((IJamFileListXEvents_SinkHelper)(m_aEventSinkHelpers[i]));
						if ((helper.m_OnBeforeShellDropDelegate != null && helper.m_OnBeforeShellDropDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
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
		
		/// <summary>
		/// Operation event subscription.
		/// </summary>
		public void add_OnOperation(IJamFileListXEvents_OnOperationEventHandler handler)
		{
			lock(this) {
				if ((m_ConnectionPoint == null)) {
					Init();
				}
				IJamFileListXEvents_SinkHelper helper = new IJamFileListXEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnOperationDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Counterpart of add_OnOperation.
		/// </summary>
		public void remove_OnOperation(IJamFileListXEvents_OnOperationEventHandler handler)
		{
			lock(this) {
				if ((m_aEventSinkHelpers != null)) {
					int limit = m_aEventSinkHelpers.Count;
					for (int i = 0; (i < limit); i++) {
						IJamFileListXEvents_SinkHelper helper = ((IJamFileListXEvents_SinkHelper)(m_aEventSinkHelpers[i]));
						if ((helper.m_OnOperationDelegate != null && helper.m_OnOperationDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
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
		
		/// <summary>
		/// Mouse-leave subscription.
		/// </summary>
		public void add_OnMouseLeave(IJamFileListXEvents_OnMouseLeaveEventHandler handler)
		{
			lock(this) {
				if ((m_ConnectionPoint == null)) {
					Init();
				}
				IJamFileListXEvents_SinkHelper helper = new IJamFileListXEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnMouseLeaveDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Counterpart of add_OnMouseLeave.
		/// </summary>
		public void remove_OnMouseLeave(IJamFileListXEvents_OnMouseLeaveEventHandler handler)
		{
			lock(this) {
				if ((m_aEventSinkHelpers != null)) {
					int limit = m_aEventSinkHelpers.Count;
					for (int i = 0; (i < limit); i++) {
						IJamFileListXEvents_SinkHelper helper = ((IJamFileListXEvents_SinkHelper)(m_aEventSinkHelpers[i]));
						if ((helper.m_OnMouseLeaveDelegate != null && helper.m_OnMouseLeaveDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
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
		
		/// <summary>
		/// Mouse-enter subscription.
		/// </summary>
		public void add_OnMouseEnter(IJamFileListXEvents_OnMouseEnterEventHandler handler)
		{
			lock(this) {
				if ((m_ConnectionPoint == null)) {
					Init();
				}
				IJamFileListXEvents_SinkHelper helper = new IJamFileListXEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(helper, out cookie);
				helper.m_dwCookie = cookie;
				helper.m_OnMouseEnterDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Counterpart of add_OnMouseEnter, with the same release when the overall helper count
		/// reaches zero.
		/// </summary>
		public void remove_OnMouseEnter(IJamFileListXEvents_OnMouseEnterEventHandler handler)
		{
			lock(this) {
				if ((m_aEventSinkHelpers != null)) {
					int limit = m_aEventSinkHelpers.Count;
					for (int i = 0; (i < limit); i++) {
						IJamFileListXEvents_SinkHelper helper = ((IJamFileListXEvents_SinkHelper)(m_aEventSinkHelpers[i]));
						if ((helper.m_OnMouseEnterDelegate != null && helper.m_OnMouseEnterDelegate.Equals(handler))) {
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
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
		
		
		/// <summary>
		/// The cast throws InvalidCastException if the object does not expose
		/// IConnectionPointContainer; no connection is made until the first add_.
		/// </summary>
		public IJamFileListXEvents_EventProvider(object container)
		{
			m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
		}

		public void Dispose ()
		{
			// Invokes Finalize through reflection; the call dispatches virtually, so any finalizer
			// this class defines runs now.
			typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
			// Stops the garbage collector from running finalization a second time after Dispose.
			GC.SuppressFinalize(this);
		}
	}
}
