/*
 * Lets .NET code subscribe to the list control's COM events through add and remove methods, one
 * pair per event. The constructor only stores the event source as a connection point container;
 * the first add finds the connection point through Init. Each add advises a new sink helper of its
 * own, which holds one delegate and its cookie. So every subscribed handler is a separate COM
 * connection. Each remove unadvises the first matching helper and releases the connection point
 * once the last helper is gone. Every add and remove locks the instance, because all of them share
 * the helper list and the connection point.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace ShellBrowser
{
	sealed internal partial class IJamShellListEvents_EventProvider : IJamShellListEvents_Event, IDisposable 
	{
		/// <summary>
		/// The event source, set once by the constructor and used by Init each time the connection
		/// point has to be found again.
		/// </summary>
		private IConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// One sink helper per subscribed handler, across all events, in order of subscription. It
		/// is null before the first add and again after the last helper is removed.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// Connection point for the events interface, found lazily. A null value tells the add
		/// methods that Init must run before advising.
		/// </summary>
		private IConnectionPoint m_ConnectionPoint;
		/// <summary>
		/// Looks up the events connection point on the stored container and starts a new empty
		/// helper list. It runs only while m_ConnectionPoint is null, at first use or after the
		/// last helper was removed and the list set to null, so replacing the list never drops live
		/// helpers.
		/// </summary>
		private void Init()
		{
			IConnectionPoint connectionPoint = null;
			// IID of the outgoing events interface whose connection point is requested from the
			// container.
			Guid eventsIID = new Guid("E5D831C8-CE00-42AF-988A-1B2354C34028");
			m_ConnectionPointContainer.FindConnectionPoint(ref eventsIID, out connectionPoint);
			m_ConnectionPoint = connectionPoint;
			m_aEventSinkHelpers = new ArrayList();
		}
		/// <summary>
		/// Subscribes a handler to the populated event by giving it a dedicated sink helper and COM
		/// connection. Adding the same delegate twice creates two helpers, and it is then invoked
		/// twice per event.
		/// </summary>
		public void add_OnPopulated(IJamShellListEvents_OnPopulatedEventHandler newDelegate)
		{
			lock (this)
			{
				// Lazy setup: nothing is requested from the COM object until a handler is added.
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				// Advise connects the helper to the event source and returns the cookie that
				// identifies this connection; Unadvise later needs exactly this value.
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				// The cookie is stored on the helper itself so the remove methods can find it from
				// the helper that matches a delegate.
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnPopulatedDelegate = newDelegate;
				// Helpers for every event share this one list; the remove methods tell them apart
				// by which delegate field is non-null.
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Unsubscribes a populated handler by scanning all helpers for the first one whose
		/// populated delegate equals the given one, then unadvising that helper's cookie. A
		/// delegate that was never added, or is null, matches nothing and the call does nothing.
		/// </summary>
		public void remove_OnPopulated(IJamShellListEvents_OnPopulatedEventHandler oldDelegate)
		{
			lock (this)
			{
				// With no helpers yet, or after all were removed, there is nothing to detach.
				if (m_aEventSinkHelpers != null)
				{
					// The count is taken before any removal. It is the loop bound and also tells
					// whether the helper found is the last one.
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						// Helpers added for other events leave this delegate field unset and are
						// skipped. Delegate.Equals compares target and method, so a new delegate
						// built from the same method and instance also matches.
						if ((eventSinkHelper.m_OnPopulatedDelegate != null) && (eventSinkHelper.m_OnPopulatedDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							// helperCount is the size before RemoveAt. Example: with two helpers,
							// removing one leaves the connection open (count 2); removing the
							// other sees count 1, releases the connection point and clears both
							// fields, so the next add runs Init again.
							if (helperCount <= 1)
							{
								// Drops this wrapper's reference to the connection point once no
								// helper is advised on it any longer.
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							// Only one helper is removed per call. Stopping here also keeps the
							// loop from using indexes that RemoveAt has shifted against the stale
							// count.
							break;
						}
					}
				}
				
			}
		}
		/// <summary>
		/// Same subscription steps as the populated event, but the helper carries the
		/// column-creation delegate, so the list's own column events reach this handler.
		/// </summary>
		public void add_OnCreateColumns(IJamShellListEvents_OnCreateColumnsEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnCreateColumnsDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Mirrors remove_OnPopulated, matching on the column-creation delegate field. Removing a
		/// handler of one event can release the shared connection point only when it is the last
		/// helper of any event.
		/// </summary>
		public void remove_OnCreateColumns(IJamShellListEvents_OnCreateColumnsEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnCreateColumnsDelegate != null) && (eventSinkHelper.m_OnCreateColumnsDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Subscribes a context-menu-select handler with its own advised helper; the cookie is
		/// stored before the delegate, under the same lock.
		/// </summary>
		public void add_OnContextMenuSelect(IJamShellListEvents_OnContextMenuSelectEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnContextMenuSelectDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Detaches the first helper whose context-menu-select delegate equals the given one; other
		/// helpers keep their connections and cookies.
		/// </summary>
		public void remove_OnContextMenuSelect(IJamShellListEvents_OnContextMenuSelectEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnContextMenuSelectDelegate != null) && (eventSinkHelper.m_OnContextMenuSelectDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Each check-state handler gets its own connection, so the number of advised connections
		/// grows with every handler added for any event.
		/// </summary>
		public void add_OnCheckStateChanged(IJamShellListEvents_OnCheckStateChangedEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnCheckStateChangedDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// If the same check-state delegate was added twice, one call removes only one helper and
		/// the delegate stays subscribed once.
		/// </summary>
		public void remove_OnCheckStateChanged(IJamShellListEvents_OnCheckStateChangedEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnCheckStateChangedDelegate != null) && (eventSinkHelper.m_OnCheckStateChangedDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Adds a click handler through its own advised sink helper, running Init first when no
		/// connection point is held.
		/// </summary>
		public void add_OnClick(IJamShellListEvents_OnClickEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnClickDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Click handlers are matched by Equals, not by reference, and only the first match is
		/// unadvised.
		/// </summary>
		public void remove_OnClick(IJamShellListEvents_OnClickEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnClickDelegate != null) && (eventSinkHelper.m_OnClickDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Adds a double-click handler. Double clicks use a separate helper and cookie from click
		/// handlers, even when the same object handles both.
		/// </summary>
		public void add_OnDblClick(IJamShellListEvents_OnDblClickEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnDblClickDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Removes one double-click helper. The connection point is released only when the list
		/// held one helper before removal.
		/// </summary>
		public void remove_OnDblClick(IJamShellListEvents_OnDblClickEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnDblClickDelegate != null) && (eventSinkHelper.m_OnDblClickDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Adds a key-press handler. Advise runs before the helper is listed, so a helper that
		/// could not be advised is never put in the list.
		/// </summary>
		public void add_OnKeyPress(IJamShellListEvents_OnKeyPressEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnKeyPressDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Unsubscribes a key-press handler. Nothing happens when the list is null because no
		/// handler of any event is registered.
		/// </summary>
		public void remove_OnKeyPress(IJamShellListEvents_OnKeyPressEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnKeyPressDelegate != null) && (eventSinkHelper.m_OnKeyPressDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Adds a resize handler on the shared, lazily found connection point.
		/// </summary>
		public void add_OnResize(IJamShellListEvents_OnResizeEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnResizeDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Removes the first resize helper whose delegate equals the given one and unadvises its
		/// stored cookie.
		/// </summary>
		public void remove_OnResize(IJamShellListEvents_OnResizeEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnResizeDelegate != null) && (eventSinkHelper.m_OnResizeDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Adds a column-dragged handler. A new helper and cookie are created on every call, even
		/// for a delegate that is already subscribed.
		/// </summary>
		public void add_OnColumnDragged(IJamShellListEvents_OnColumnDraggedEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnColumnDraggedDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Removes one column-dragged helper. Once the shared list and the connection point are
		/// cleared, later removes of any event do nothing until another add.
		/// </summary>
		public void remove_OnColumnDragged(IJamShellListEvents_OnColumnDraggedEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnColumnDraggedDelegate != null) && (eventSinkHelper.m_OnColumnDraggedDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Adds a path-changed handler through a dedicated advised sink helper.
		/// </summary>
		public void add_OnPathChanged(IJamShellListEvents_OnPathChangedEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnPathChangedDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Removes one path-changed helper by delegate equality. Helpers of other events stay in
		/// the list in their original order.
		/// </summary>
		public void remove_OnPathChanged(IJamShellListEvents_OnPathChangedEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnPathChangedDelegate != null) && (eventSinkHelper.m_OnPathChangedDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Adds an add-item handler. Its cookie is stored on its helper so it can be unadvised on
		/// its own later.
		/// </summary>
		public void add_OnAddItem(IJamShellListEvents_OnAddItemEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnAddItemDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Removes the first helper whose add-item delegate matches. The loop ends after that
		/// match, so a duplicate stays connected.
		/// </summary>
		public void remove_OnAddItem(IJamShellListEvents_OnAddItemEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnAddItemDelegate != null) && (eventSinkHelper.m_OnAddItemDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Adds a before-shell-drop handler with its own connection to the event source.
		/// </summary>
		public void add_OnBeforeShellDrop(IJamShellListEvents_OnBeforeShellDropEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnBeforeShellDropDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Removes one before-shell-drop helper, releasing the connection point if it was the only
		/// helper in the list.
		/// </summary>
		public void remove_OnBeforeShellDrop(IJamShellListEvents_OnBeforeShellDropEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnBeforeShellDropDelegate != null) && (eventSinkHelper.m_OnBeforeShellDropDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Adds an operation handler; the first add of any event triggers Init.
		/// </summary>
		public void add_OnOperation(IJamShellListEvents_OnOperationEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnOperationDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Removes the first helper holding an equal operation delegate and unadvises it with its
		/// own cookie.
		/// </summary>
		public void remove_OnOperation(IJamShellListEvents_OnOperationEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnOperationDelegate != null) && (eventSinkHelper.m_OnOperationDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Adds a mouse-enter handler, independent of any mouse-leave handler added for the same
		/// control.
		/// </summary>
		public void add_OnMouseEnter(IJamShellListEvents_OnMouseEnterEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnMouseEnterDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Removes one mouse-enter helper. A null or unknown delegate matches nothing and leaves
		/// the list unchanged.
		/// </summary>
		public void remove_OnMouseEnter(IJamShellListEvents_OnMouseEnterEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnMouseEnterDelegate != null) && (eventSinkHelper.m_OnMouseEnterDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Adds a mouse-leave handler through its own advised helper.
		/// </summary>
		public void add_OnMouseLeave(IJamShellListEvents_OnMouseLeaveEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnMouseLeaveDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Removes one mouse-leave helper, releasing the connection point when it was the last
		/// helper of any event.
		/// </summary>
		public void remove_OnMouseLeave(IJamShellListEvents_OnMouseLeaveEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnMouseLeaveDelegate != null) && (eventSinkHelper.m_OnMouseLeaveDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Adds a before-full-refresh handler on its own connection.
		/// </summary>
		public void add_OnBeforeFullRefresh(IJamShellListEvents_OnBeforeFullRefreshEventHandler newDelegate)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				IJamShellListEvents_SinkHelper eventSinkHelper = new IJamShellListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
				eventSinkHelper.m_dwCookie = cookie;
				eventSinkHelper.m_OnBeforeFullRefreshDelegate = newDelegate;
				m_aEventSinkHelpers.Add(eventSinkHelper);
			}
		}
		/// <summary>
		/// Removes one before-full-refresh helper, using the same first-match and last-helper rules
		/// as the other remove methods.
		/// </summary>
		public void remove_OnBeforeFullRefresh(IJamShellListEvents_OnBeforeFullRefreshEventHandler oldDelegate)
		{
			lock (this)
			{
				if (m_aEventSinkHelpers != null)
				{
					int helperCount = m_aEventSinkHelpers.Count;
					for (int i = 0; i < helperCount; i++)
					{
						IJamShellListEvents_SinkHelper eventSinkHelper = (IJamShellListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if ((eventSinkHelper.m_OnBeforeFullRefreshDelegate != null) && (eventSinkHelper.m_OnBeforeFullRefreshDelegate.Equals(oldDelegate)))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
							if (helperCount <= 1)
							{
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
		/// Only stores the source object. No connection point is looked up until the first handler
		/// is added.
		/// </summary>
		public IJamShellListEvents_EventProvider( object objectWithEvents )
		{
			// The cast fails with InvalidCastException if the object does not implement
			// IConnectionPointContainer.
			m_ConnectionPointContainer = (IConnectionPointContainer)objectWithEvents;
		}
		/// <summary>
		/// Runs Cleanup, then suppresses finalization so the object is not cleaned up a second time
		/// by the finalizer.
		/// </summary>
		public void Dispose()
		{
			Cleanup();
			GC.SuppressFinalize(this);
		}
	}
}
