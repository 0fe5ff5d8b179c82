/*
 * Connects .NET handlers for the events of a watched COM object to that object's connection point,
 * one COM subscription per handler. The constructor only stores the object as a connection point
 * container. Each add_ method calls Init if no connection point is held, creates a new sink
 * helper, registers it with Advise, and stores the cookie and the delegate in a list shared by
 * every event type. Each remove_ method drops the first helper holding an equal delegate for its
 * event and unadvises it by its cookie. When that helper was the last one, it releases the
 * connection point and clears both fields, so a later add_ starts again through Init. Every add_
 * and remove_ locks on the instance, so one thread at a time changes the lazily created connection
 * point and list.
 */
using System;
using System.Threading;
using System.Runtime.InteropServices;
using StdVCL;

namespace ShellBrowser
{
	internal sealed partial class IJamDriveListEvents_EventProvider : IJamDriveListEvents_Event, IDisposable
	{
		/// <summary>
		/// Set only by the constructor's cast; Init asks it for the connection point, and an object
		/// that is not a container fails at that cast with InvalidCastException.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// One entry per live subscription, each helper carrying a single delegate and its Advise
		/// cookie; null before the first add_ and again after the last remove_.
		/// </summary>
		private System.Collections.ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// Null serves as the "not set up" marker: each add_ calls Init while it is null, and
		/// removing the last helper sets it back to null.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Called only from an add_, under the instance lock, when no connection point is held;
		/// fetches it and starts an empty helper list.
		/// </summary>
		private void Init()
		{
			System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint = null;
			// The 16 bytes are the interface ID handed to the container to pick which outgoing
			// interface's connection point comes back.
			var key = new Guid(new byte[] { 131, 110, 221, 47, 176, 89, 146, 79, 153, 121, 254, 214, 169, 229, 199, 156 }); //'{2FDD6E83-59B0-4F92-9979-FED6A9E5C79C}'
			// The ComTypes declaration turns a failing HRESULT into an exception, so if the
			// container has no such connection point, m_ConnectionPoint stays null, no list is
			// made and the add_ that called Init propagates the error.
			m_ConnectionPointContainer.FindConnectionPoint(ref key, out connectionPoint);
			m_ConnectionPoint = connectionPoint;
			// Always a fresh list, because the previous one was set to null when the last helper
			// went.
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}

		public void add_OnAddPath(IJamDriveListEvents_OnAddPathEventHandler value)
		{
			// Locking on this serializes every add_ and remove_ of every event, since all of them
			// share the list and the connection point.
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				// A new helper per call, even for a delegate already added: adding the same
				// handler twice gives two Advise registrations with different cookies, and each
				// remove_ undoes only one.
				IJamDriveListEvents_SinkHelper sh = new IJamDriveListEvents_SinkHelper();
				int cookie = 0;
				// Advise yields the cookie that Unadvise needs later; if Advise throws, the helper
				// is never added, so the list holds only advised helpers.
				m_ConnectionPoint.Advise(sh, out cookie);
				sh.m_dwCookie = cookie;
				// Only this event's delegate field is set on the helper; the others stay null,
				// which is why each remove_ tests for null before Equals.
				sh.m_OnAddPathDelegate = value;
				m_aEventSinkHelpers.Add(sh);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		public void remove_OnAddPath(IJamDriveListEvents_OnAddPathEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				// Null when nothing was ever added or after the last removal; the call then does
				// nothing, just as it does when no helper matches.
				if (m_aEventSinkHelpers != null)
				{
					// Reading the count once is enough because the loop breaks right after its
					// single RemoveAt, so it never indexes past the shortened list.
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						IJamDriveListEvents_SinkHelper sh = (IJamDriveListEvents_SinkHelper)m_aEventSinkHelpers[i];
						// Delegate.Equals compares target and method, so a new delegate made from
						// the same method on the same object matches; with duplicates, the
						// earliest added helper is the one removed.
						if (sh.m_OnAddPathDelegate != null && sh.m_OnAddPathDelegate.Equals(value))
						{
							// The helper leaves the list before Unadvise runs with its stored
							// cookie.
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sh.m_dwCookie);
							// count is the size before RemoveAt, so 1 means the list is now empty.
							// Example: with one OnAddPath and one OnClick helper, removing
							// OnAddPath sees count 2 and keeps the connection point; removing
							// OnClick next sees count 1 and releases it.
							if (count == 1)
							{
								// Releasing the runtime callable wrapper and clearing both fields
								// lets the next add_ of any event run Init and fetch the
								// connection point again.
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same steps as add_OnAddPath; the helper joins the one list and connection point used by
		/// every event type.
		/// </summary>
		public void add_OnCreateColumns(IJamDriveListEvents_OnCreateColumnsEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				IJamDriveListEvents_SinkHelper sh = new IJamDriveListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sh, out cookie);
				sh.m_dwCookie = cookie;
				sh.m_OnCreateColumnsDelegate = value;
				m_aEventSinkHelpers.Add(sh);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Matches only helpers whose create-columns delegate is set, so helpers added for other
		/// events are passed over.
		/// </summary>
		public void remove_OnCreateColumns(IJamDriveListEvents_OnCreateColumnsEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						IJamDriveListEvents_SinkHelper sh = (IJamDriveListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sh.m_OnCreateColumnsDelegate != null && sh.m_OnCreateColumnsDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sh.m_dwCookie);
							// The release here does not depend on which events earlier helpers
							// served; only the shared count matters.
							if (count == 1)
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
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same lazy Init, Advise and store sequence, here filling the check-state delegate field.
		/// </summary>
		public void add_OnCheckStateChanged(IJamDriveListEvents_OnCheckStateChangedEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				IJamDriveListEvents_SinkHelper sh = new IJamDriveListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sh, out cookie);
				sh.m_dwCookie = cookie;
				sh.m_OnCheckStateChangedDelegate = value;
				m_aEventSinkHelpers.Add(sh);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Removes at most one helper per call; a handler added twice needs two calls.
		/// </summary>
		public void remove_OnCheckStateChanged(IJamDriveListEvents_OnCheckStateChangedEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						IJamDriveListEvents_SinkHelper sh = (IJamDriveListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sh.m_OnCheckStateChangedDelegate != null && sh.m_OnCheckStateChangedDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sh.m_dwCookie);
							if (count == 1)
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
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same sequence for the mouse-enter delegate; its cookie is kept on the helper for the
		/// matching remove_.
		/// </summary>
		public void add_OnMouseEnter(IJamDriveListEvents_OnMouseEnterEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				IJamDriveListEvents_SinkHelper sh = new IJamDriveListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sh, out cookie);
				sh.m_dwCookie = cookie;
				sh.m_OnMouseEnterDelegate = value;
				m_aEventSinkHelpers.Add(sh);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// A handler never added, or already removed, leaves the list and the connection point
		/// untouched.
		/// </summary>
		public void remove_OnMouseEnter(IJamDriveListEvents_OnMouseEnterEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						IJamDriveListEvents_SinkHelper sh = (IJamDriveListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sh.m_OnMouseEnterDelegate != null && sh.m_OnMouseEnterDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sh.m_dwCookie);
							if (count == 1)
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
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same sequence for the mouse-leave delegate.
		/// </summary>
		public void add_OnMouseLeave(IJamDriveListEvents_OnMouseLeaveEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				IJamDriveListEvents_SinkHelper sh = new IJamDriveListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sh, out cookie);
				sh.m_dwCookie = cookie;
				sh.m_OnMouseLeaveDelegate = value;
				m_aEventSinkHelpers.Add(sh);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same search and release as the other remove_ methods, keyed on the mouse-leave delegate
		/// field.
		/// </summary>
		public void remove_OnMouseLeave(IJamDriveListEvents_OnMouseLeaveEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						IJamDriveListEvents_SinkHelper sh = (IJamDriveListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sh.m_OnMouseLeaveDelegate != null && sh.m_OnMouseLeaveDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sh.m_dwCookie);
							if (count == 1)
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
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same sequence for the click delegate.
		/// </summary>
		public void add_OnClick(IJamDriveListEvents_OnClickEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				IJamDriveListEvents_SinkHelper sh = new IJamDriveListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sh, out cookie);
				sh.m_dwCookie = cookie;
				sh.m_OnClickDelegate = value;
				m_aEventSinkHelpers.Add(sh);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Searching stops at the first equal click delegate, in the order helpers were added.
		/// </summary>
		public void remove_OnClick(IJamDriveListEvents_OnClickEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						IJamDriveListEvents_SinkHelper sh = (IJamDriveListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sh.m_OnClickDelegate != null && sh.m_OnClickDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sh.m_dwCookie);
							if (count == 1)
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
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same sequence for the double-click delegate.
		/// </summary>
		public void add_OnDblClick(IJamDriveListEvents_OnDblClickEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				IJamDriveListEvents_SinkHelper sh = new IJamDriveListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sh, out cookie);
				sh.m_dwCookie = cookie;
				sh.m_OnDblClickDelegate = value;
				m_aEventSinkHelpers.Add(sh);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same search, unadvise and last-helper release, keyed on the double-click delegate field.
		/// </summary>
		public void remove_OnDblClick(IJamDriveListEvents_OnDblClickEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						IJamDriveListEvents_SinkHelper sh = (IJamDriveListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sh.m_OnDblClickDelegate != null && sh.m_OnDblClickDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sh.m_dwCookie);
							if (count == 1)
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
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same sequence for the key-press delegate.
		/// </summary>
		public void add_OnKeyPress(IJamDriveListEvents_OnKeyPressEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				IJamDriveListEvents_SinkHelper sh = new IJamDriveListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sh, out cookie);
				sh.m_dwCookie = cookie;
				sh.m_OnKeyPressDelegate = value;
				m_aEventSinkHelpers.Add(sh);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same removal steps, keyed on the key-press delegate field.
		/// </summary>
		public void remove_OnKeyPress(IJamDriveListEvents_OnKeyPressEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						IJamDriveListEvents_SinkHelper sh = (IJamDriveListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sh.m_OnKeyPressDelegate != null && sh.m_OnKeyPressDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sh.m_dwCookie);
							if (count == 1)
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
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same sequence for the resize delegate.
		/// </summary>
		public void add_OnResize(IJamDriveListEvents_OnResizeEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				IJamDriveListEvents_SinkHelper sh = new IJamDriveListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sh, out cookie);
				sh.m_dwCookie = cookie;
				sh.m_OnResizeDelegate = value;
				m_aEventSinkHelpers.Add(sh);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same removal steps, keyed on the resize delegate field.
		/// </summary>
		public void remove_OnResize(IJamDriveListEvents_OnResizeEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						IJamDriveListEvents_SinkHelper sh = (IJamDriveListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sh.m_OnResizeDelegate != null && sh.m_OnResizeDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sh.m_dwCookie);
							if (count == 1)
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
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same sequence for the column-dragged delegate.
		/// </summary>
		public void add_OnColumnDragged(IJamDriveListEvents_OnColumnDraggedEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				IJamDriveListEvents_SinkHelper sh = new IJamDriveListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sh, out cookie);
				sh.m_dwCookie = cookie;
				sh.m_OnColumnDraggedDelegate = value;
				m_aEventSinkHelpers.Add(sh);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same removal steps, keyed on the column-dragged delegate field.
		/// </summary>
		public void remove_OnColumnDragged(IJamDriveListEvents_OnColumnDraggedEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						IJamDriveListEvents_SinkHelper sh = (IJamDriveListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sh.m_OnColumnDraggedDelegate != null && sh.m_OnColumnDraggedDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sh.m_dwCookie);
							if (count == 1)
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
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same sequence for the before-shell-drop delegate.
		/// </summary>
		public void add_OnBeforeShellDrop(IJamDriveListEvents_OnBeforeShellDropEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				IJamDriveListEvents_SinkHelper sh = new IJamDriveListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sh, out cookie);
				sh.m_dwCookie = cookie;
				sh.m_OnBeforeShellDropDelegate = value;
				m_aEventSinkHelpers.Add(sh);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same removal steps, keyed on the before-shell-drop delegate field.
		/// </summary>
		public void remove_OnBeforeShellDrop(IJamDriveListEvents_OnBeforeShellDropEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						IJamDriveListEvents_SinkHelper sh = (IJamDriveListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sh.m_OnBeforeShellDropDelegate != null && sh.m_OnBeforeShellDropDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sh.m_dwCookie);
							if (count == 1)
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
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same sequence for the operation delegate.
		/// </summary>
		public void add_OnOperation(IJamDriveListEvents_OnOperationEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				IJamDriveListEvents_SinkHelper sh = new IJamDriveListEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sh, out cookie);
				sh.m_dwCookie = cookie;
				sh.m_OnOperationDelegate = value;
				m_aEventSinkHelpers.Add(sh);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same removal steps, keyed on the operation delegate field; this is the last event pair
		/// of the class.
		/// </summary>
		public void remove_OnOperation(IJamDriveListEvents_OnOperationEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						IJamDriveListEvents_SinkHelper sh = (IJamDriveListEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sh.m_OnOperationDelegate != null && sh.m_OnOperationDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sh.m_dwCookie);
							if (count == 1)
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
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Only casts and stores the container; no COM call is made until the first add_, so a
		/// missing connection point shows up there rather than here.
		/// </summary>
		public IJamDriveListEvents_EventProvider(object objectToWatch)
		{
			m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)objectToWatch;
		}

		public void Dispose()
		{
			// Gets the protected Finalize declared on object and invokes it on this instance;
			// MethodInfo.Invoke dispatches virtually, so the most derived Finalize for this
			// instance is the one that runs.
			typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
			// Keeps the garbage collector from finalizing the instance again after Dispose.
			GC.SuppressFinalize(this);
		}
	}
}
