/*
 * Connects managed event handlers to a COM object that exposes connection points. The constructor
 * stores the object as an IConnectionPointContainer. The first add_ call runs Init, which looks up
 * one connection point and creates the list of sink helpers. Each add_ method creates a new
 * IJamShellTreeXEvents_SinkHelper holding the handler in that event's field, advises it on the
 * shared connection point and keeps its cookie. Each remove_ method finds the first helper whose
 * field for that event equals the handler, unadvises it, and releases the connection point when
 * the last helper of any event is gone. Every add_ and remove_ locks on the provider instance, so
 * they run one at a time.
 */
using System;
using System.Runtime.CompilerServices;
using System.Collections;
using System.Runtime.InteropServices.ComTypes;
using System.Runtime.InteropServices;
namespace ShellBrowser
{
    internal sealed partial class IJamShellTreeXEvents_EventProvider : IJamShellTreeXEvents_Event, System.IDisposable
    {
        /// <summary>
        /// Set only by the constructor. Init asks it for the connection point each time the
        /// previous one has been released, so it must stay valid for the provider's lifetime.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Null until the first add_ and again after the last remove_ releases it. Every add_ tests
        /// this field, not the list, to decide whether to call Init.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;
        /// <summary>
        /// Holds one sink helper per successful add_, in subscription order, mixing all event
        /// types. The remove_ methods scan it from index 0, so when the same delegate was added
        /// twice, the earlier helper is removed first. Created in Init and set back to null
        /// together with m_ConnectionPoint.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Looks up the connection point for the event interface whose ID is built below and starts
        /// an empty helper list. Callers run it inside the lock and only while m_ConnectionPoint is
        /// null.
        /// </summary>
        private void Init()
        {
            IConnectionPoint pConnectionPoint = null;
            // The interface ID is given as raw bytes in the Guid byte-array constructor's layout.
            // It selects which connection point the container returns, and every helper of every
            // event is advised on that one point.
            Guid tmpGuid = new Guid(new byte[] {101, 164, 131, 128, 246, 200, 70, 77, 145, 194, 40, 250, 212, 5, 232, 238});
            // The ComTypes declaration turns a failing HRESULT into an exception. Both fields are
            // assigned only after this call, so a throw leaves them unchanged: the calling add_
            // fails and a later add_ tries Init again.
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpGuid, out pConnectionPoint);
            m_ConnectionPoint = pConnectionPoint;
            // Replacing the list here drops no helpers in the normal path. Init runs only when
            // m_ConnectionPoint is null, and remove_ nulls the list at the same moment it nulls
            // the connection point.
            m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Subscribes a context-menu-select handler. Each call makes its own COM connection with
        /// its own cookie, so adding the same delegate twice yields two helpers and two cookies,
        /// and needs two remove_ calls to undo.
        /// </summary>
        public void add_OnContextMenuSelect(IJamShellTreeXEvents_OnContextMenuSelectEventHandler value)
        {
            int Cookie;
            // Locking on this instance serializes all add_ and remove_ calls that touch the shared
            // fields, including the lazy Init.
            System.Threading.Monitor.Enter(this);
            try
            {
                // Lazy setup: the connection point is obtained on the first subscription, and
                // again after the last subscription was removed.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                IJamShellTreeXEvents_SinkHelper helper = new IJamShellTreeXEvents_SinkHelper();
                // Advise registers the helper with the COM object and returns the cookie needed to
                // end that registration. If Advise throws, the helper is never stored and the
                // finally block still releases the lock.
                m_ConnectionPoint.Advise(helper, out Cookie);
                // Kept on the helper because remove_ hands exactly this value back to Unadvise.
                helper.m_dwCookie = Cookie;
                helper.m_OnContextMenuSelectDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes the first helper whose context-menu-select delegate equals value. With no
        /// list, no match, or a null value, it does nothing. Example: list [A, B] with B matching
        /// gives a count of 2; index 0 is skipped, index 1 is removed and unadvised, and because
        /// the count was above 1 the connection point is kept.
        /// </summary>
        public void remove_OnContextMenuSelect(IJamShellTreeXEvents_OnContextMenuSelectEventHandler value)
        {
            IJamShellTreeXEvents_SinkHelper item;
            int index;
            int EventSinkCount;
            System.Threading.Monitor.Enter(this);
            try
            {
                // The list is null before any add_ and after the last remove_, so removing on a
                // fresh or emptied provider has no effect.
                if (m_aEventSinkHelpers != null)
                {
                    // Read before any removal, so the later test EventSinkCount <= 1 means the
                    // helper just removed was the last one in the list.
                    EventSinkCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    while (index < EventSinkCount)
                    {
                        item = (IJamShellTreeXEvents_SinkHelper) m_aEventSinkHelpers[index];
                        // A helper created through a different add_ method is skipped here as long
                        // as this field is null.
                        if (item.m_OnContextMenuSelectDelegate != null)
                        {
                            // Delegate equality compares target and method (for multicast
                            // delegates, the whole invocation list). A new delegate built from the
                            // same method and object therefore matches the one that was added.
                            if (item.m_OnContextMenuSelectDelegate.Equals(value))
                            {
                                // The helper leaves the list before Unadvise runs, so if Unadvise
                                // throws, the helper is already gone from the list.
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(item.m_dwCookie);
                                // Example: with one subscription left, EventSinkCount is 1, so the
                                // connection point is released and both fields are nulled, and the
                                // next add_ runs Init again.
                                if (EventSinkCount <= 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                // Stops after the first match, so each call removes only one of
                                // several equal subscriptions. Stopping also matters because
                                // EventSinkCount is now one larger than the list.
                                break;
                            }
                        }
                        index = index + 1;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same subscription steps as add_OnContextMenuSelect, but the handler goes into the
        /// check-state field of a new helper. Subscribers of different events share one connection
        /// point and one list.
        /// </summary>
        public void add_OnCheckStateChanged(IJamShellTreeXEvents_OnCheckStateChangedEventHandler value)
        {
            int Cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                // Skipped once any event has a subscriber, since all events share
                // m_ConnectionPoint.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                IJamShellTreeXEvents_SinkHelper helper = new IJamShellTreeXEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out Cookie);
                helper.m_dwCookie = Cookie;
                helper.m_OnCheckStateChangedDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Looks only at the check-state field, so this method cannot end a subscription made
        /// through another add_ method, even when the delegate is the same object.
        /// </summary>
        public void remove_OnCheckStateChanged(IJamShellTreeXEvents_OnCheckStateChangedEventHandler value)
        {
            IJamShellTreeXEvents_SinkHelper item;
            int index;
            int EventSinkCount;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    EventSinkCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    while (index < EventSinkCount)
                    {
                        item = (IJamShellTreeXEvents_SinkHelper) m_aEventSinkHelpers[index];
                        if (item.m_OnCheckStateChangedDelegate != null)
                        {
                            if (item.m_OnCheckStateChangedDelegate.Equals(value))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(item.m_dwCookie);
                                // The release happens when the last helper of any event type goes,
                                // because EventSinkCount counts the whole list, not just
                                // check-state helpers.
                                if (EventSinkCount <= 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                        index = index + 1;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a click handler. The lock is released in finally, so an exception from Init
        /// or Advise does not block later subscribers.
        /// </summary>
        public void add_OnClick(IJamShellTreeXEvents_OnClickEventHandler value)
        {
            int Cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                IJamShellTreeXEvents_SinkHelper helper = new IJamShellTreeXEvents_SinkHelper();
                // Each Advise returns its own cookie, so one click subscription can later be ended
                // without touching the others.
                m_ConnectionPoint.Advise(helper, out Cookie);
                helper.m_dwCookie = Cookie;
                helper.m_OnClickDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Same search as the other remove_ methods, matched against the click field only.
        /// </summary>
        public void remove_OnClick(IJamShellTreeXEvents_OnClickEventHandler value)
        {
            IJamShellTreeXEvents_SinkHelper item;
            int index;
            int EventSinkCount;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    EventSinkCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    while (index < EventSinkCount)
                    {
                        item = (IJamShellTreeXEvents_SinkHelper) m_aEventSinkHelpers[index];
                        if (item.m_OnClickDelegate != null)
                        {
                            if (item.m_OnClickDelegate.Equals(value))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                // The cookie passed back is the one Advise returned for this
                                // helper, so only this connection is ended.
                                m_ConnectionPoint.Unadvise(item.m_dwCookie);
                                if (EventSinkCount <= 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                        index = index + 1;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a double-click handler through a new, separately advised helper.
        /// </summary>
        public void add_OnDblClick(IJamShellTreeXEvents_OnDblClickEventHandler value)
        {
            int Cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                IJamShellTreeXEvents_SinkHelper helper = new IJamShellTreeXEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out Cookie);
                // The cookie is stored right after Advise returns and before the helper is put in
                // the list, so every listed helper has its cookie.
                helper.m_dwCookie = Cookie;
                helper.m_OnDblClickDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one double-click subscription. Example: list [helper with only a click handler,
        /// helper X with the double-click handler], value equals X's delegate. Index 0 has a null
        /// double-click field and is skipped; index 1 matches and is removed and unadvised. The
        /// count was 2, so the connection point stays.
        /// </summary>
        public void remove_OnDblClick(IJamShellTreeXEvents_OnDblClickEventHandler value)
        {
            IJamShellTreeXEvents_SinkHelper item;
            int index;
            int EventSinkCount;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    EventSinkCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    while (index < EventSinkCount)
                    {
                        item = (IJamShellTreeXEvents_SinkHelper) m_aEventSinkHelpers[index];
                        if (item.m_OnDblClickDelegate != null)
                        {
                            if (item.m_OnDblClickDelegate.Equals(value))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(item.m_dwCookie);
                                if (EventSinkCount <= 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                        index = index + 1;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a key-press handler. A null value is not rejected: a helper is still advised
        /// with its key-press field null, and no remove_ call can match it later.
        /// </summary>
        public void add_OnKeyPress(IJamShellTreeXEvents_OnKeyPressEventHandler value)
        {
            int Cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                IJamShellTreeXEvents_SinkHelper helper = new IJamShellTreeXEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out Cookie);
                helper.m_dwCookie = Cookie;
                helper.m_OnKeyPressDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one key-press subscription by walking indexes 0 to EventSinkCount - 1 in list
        /// order.
        /// </summary>
        public void remove_OnKeyPress(IJamShellTreeXEvents_OnKeyPressEventHandler value)
        {
            IJamShellTreeXEvents_SinkHelper item;
            int index;
            int EventSinkCount;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    EventSinkCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    while (index < EventSinkCount)
                    {
                        item = (IJamShellTreeXEvents_SinkHelper) m_aEventSinkHelpers[index];
                        if (item.m_OnKeyPressDelegate != null)
                        {
                            if (item.m_OnKeyPressDelegate.Equals(value))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(item.m_dwCookie);
                                if (EventSinkCount <= 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                        index = index + 1;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a before-shell-drop handler on the shared connection point, creating the
        /// connection point first if none is held.
        /// </summary>
        public void add_OnBeforeShellDrop(IJamShellTreeXEvents_OnBeforeShellDropEventHandler value)
        {
            int Cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                IJamShellTreeXEvents_SinkHelper helper = new IJamShellTreeXEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out Cookie);
                helper.m_dwCookie = Cookie;
                helper.m_OnBeforeShellDropDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes the earliest helper whose before-shell-drop delegate equals value; later equal
        /// helpers stay subscribed.
        /// </summary>
        public void remove_OnBeforeShellDrop(IJamShellTreeXEvents_OnBeforeShellDropEventHandler value)
        {
            IJamShellTreeXEvents_SinkHelper item;
            int index;
            int EventSinkCount;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    EventSinkCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    while (index < EventSinkCount)
                    {
                        item = (IJamShellTreeXEvents_SinkHelper) m_aEventSinkHelpers[index];
                        if (item.m_OnBeforeShellDropDelegate != null)
                        {
                            if (item.m_OnBeforeShellDropDelegate.Equals(value))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(item.m_dwCookie);
                                if (EventSinkCount <= 1)
                                {
                                    // ReleaseComObject decrements the runtime wrapper's reference
                                    // count on the connection point. The container stays in
                                    // m_ConnectionPointContainer for the next Init.
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                        index = index + 1;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes an add-folder handler. The helper is appended, so list order follows
        /// subscription order across all events.
        /// </summary>
        public void add_OnAddFolder(IJamShellTreeXEvents_OnAddFolderEventHandler value)
        {
            int Cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                IJamShellTreeXEvents_SinkHelper helper = new IJamShellTreeXEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out Cookie);
                helper.m_dwCookie = Cookie;
                helper.m_OnAddFolderDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one add-folder subscription by delegate equality. When nothing matches, the list
        /// and the connection are left as they were.
        /// </summary>
        public void remove_OnAddFolder(IJamShellTreeXEvents_OnAddFolderEventHandler value)
        {
            IJamShellTreeXEvents_SinkHelper item;
            int index;
            int EventSinkCount;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    EventSinkCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    while (index < EventSinkCount)
                    {
                        item = (IJamShellTreeXEvents_SinkHelper) m_aEventSinkHelpers[index];
                        if (item.m_OnAddFolderDelegate != null)
                        {
                            if (item.m_OnAddFolderDelegate.Equals(value))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(item.m_dwCookie);
                                if (EventSinkCount <= 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                        index = index + 1;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes an edit-canceled handler with its own helper and cookie.
        /// </summary>
        public void add_OnEditCanceled(IJamShellTreeXEvents_OnEditCanceledEventHandler value)
        {
            int Cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                IJamShellTreeXEvents_SinkHelper helper = new IJamShellTreeXEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out Cookie);
                helper.m_dwCookie = Cookie;
                // Only this event's field is assigned on the new helper; the other event fields
                // are left as the helper was constructed.
                helper.m_OnEditCanceledDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one edit-canceled subscription. It runs under the same lock as every add_, so a
        /// concurrent add_ cannot see the list between RemoveAt and the possible release.
        /// </summary>
        public void remove_OnEditCanceled(IJamShellTreeXEvents_OnEditCanceledEventHandler value)
        {
            IJamShellTreeXEvents_SinkHelper item;
            int index;
            int EventSinkCount;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    EventSinkCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    while (index < EventSinkCount)
                    {
                        item = (IJamShellTreeXEvents_SinkHelper) m_aEventSinkHelpers[index];
                        if (item.m_OnEditCanceledDelegate != null)
                        {
                            if (item.m_OnEditCanceledDelegate.Equals(value))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(item.m_dwCookie);
                                if (EventSinkCount <= 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                        index = index + 1;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes an updated-folder handler, starting the connection point lazily like the
        /// other add_ methods.
        /// </summary>
        public void add_OnUpdatedFolder(IJamShellTreeXEvents_OnUpdatedFolderEventHandler value)
        {
            int Cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                IJamShellTreeXEvents_SinkHelper helper = new IJamShellTreeXEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out Cookie);
                helper.m_dwCookie = Cookie;
                helper.m_OnUpdatedFolderDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one updated-folder subscription. Example: this handler's helper is the only one
        /// left, so the count is 1. It matches at index 0, RemoveAt empties the list, Unadvise uses
        /// its cookie, and then the connection point is released, so the next add_ of any event
        /// calls Init.
        /// </summary>
        public void remove_OnUpdatedFolder(IJamShellTreeXEvents_OnUpdatedFolderEventHandler value)
        {
            IJamShellTreeXEvents_SinkHelper item;
            int index;
            int EventSinkCount;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    EventSinkCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    while (index < EventSinkCount)
                    {
                        item = (IJamShellTreeXEvents_SinkHelper) m_aEventSinkHelpers[index];
                        if (item.m_OnUpdatedFolderDelegate != null)
                        {
                            if (item.m_OnUpdatedFolderDelegate.Equals(value))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(item.m_dwCookie);
                                if (EventSinkCount <= 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                        index = index + 1;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a change handler. Several handlers for this event each get their own helper,
        /// so each is advised separately rather than combined into one multicast delegate.
        /// </summary>
        public void add_OnChange(IJamShellTreeXEvents_OnChangeEventHandler value)
        {
            int Cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                IJamShellTreeXEvents_SinkHelper helper = new IJamShellTreeXEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out Cookie);
                helper.m_dwCookie = Cookie;
                helper.m_OnChangeDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one change subscription. A multicast value matches only a helper whose stored
        /// delegate has the same invocation list.
        /// </summary>
        public void remove_OnChange(IJamShellTreeXEvents_OnChangeEventHandler value)
        {
            IJamShellTreeXEvents_SinkHelper item;
            int index;
            int EventSinkCount;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    EventSinkCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    while (index < EventSinkCount)
                    {
                        item = (IJamShellTreeXEvents_SinkHelper) m_aEventSinkHelpers[index];
                        if (item.m_OnChangeDelegate != null)
                        {
                            if (item.m_OnChangeDelegate.Equals(value))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(item.m_dwCookie);
                                if (EventSinkCount <= 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                        index = index + 1;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes an operation handler using the same lock, lazy Init, Advise and append
        /// sequence as the other add_ methods.
        /// </summary>
        public void add_OnOperation(IJamShellTreeXEvents_OnOperationEventHandler value)
        {
            int Cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                IJamShellTreeXEvents_SinkHelper helper = new IJamShellTreeXEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out Cookie);
                helper.m_dwCookie = Cookie;
                helper.m_OnOperationDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one operation subscription. Once a match is found, only that helper's cookie is
        /// unadvised; the connection point is dropped only if the list was down to this helper.
        /// </summary>
        public void remove_OnOperation(IJamShellTreeXEvents_OnOperationEventHandler value)
        {
            IJamShellTreeXEvents_SinkHelper item;
            int index;
            int EventSinkCount;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    EventSinkCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    while (index < EventSinkCount)
                    {
                        item = (IJamShellTreeXEvents_SinkHelper) m_aEventSinkHelpers[index];
                        if (item.m_OnOperationDelegate != null)
                        {
                            if (item.m_OnOperationDelegate.Equals(value))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(item.m_dwCookie);
                                if (EventSinkCount <= 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                        index = index + 1;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Subscribes a mouse-enter handler. It is not advised until the lock is held and a
        /// connection point exists.
        /// </summary>
        public void add_OnMouseEnter(IJamShellTreeXEvents_OnMouseEnterEventHandler value)
        {
            int Cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                IJamShellTreeXEvents_SinkHelper helper = new IJamShellTreeXEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out Cookie);
                helper.m_dwCookie = Cookie;
                helper.m_OnMouseEnterDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one mouse-enter subscription. Calling it again with the same delegate removes
        /// the next equal helper, if any.
        /// </summary>
        public void remove_OnMouseEnter(IJamShellTreeXEvents_OnMouseEnterEventHandler value)
        {
            IJamShellTreeXEvents_SinkHelper item;
            int index;
            int EventSinkCount;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    EventSinkCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    while (index < EventSinkCount)
                    {
                        item = (IJamShellTreeXEvents_SinkHelper) m_aEventSinkHelpers[index];
                        if (item.m_OnMouseEnterDelegate != null)
                        {
                            if (item.m_OnMouseEnterDelegate.Equals(value))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(item.m_dwCookie);
                                if (EventSinkCount <= 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                        index = index + 1;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a mouse-leave handler on its own helper and cookie.
        /// </summary>
        public void add_OnMouseLeave(IJamShellTreeXEvents_OnMouseLeaveEventHandler value)
        {
            int Cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                IJamShellTreeXEvents_SinkHelper helper = new IJamShellTreeXEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out Cookie);
                helper.m_dwCookie = Cookie;
                helper.m_OnMouseLeaveDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one mouse-leave subscription. When the list held only this helper, both shared
        /// fields become null here.
        /// </summary>
        public void remove_OnMouseLeave(IJamShellTreeXEvents_OnMouseLeaveEventHandler value)
        {
            IJamShellTreeXEvents_SinkHelper item;
            int index;
            int EventSinkCount;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    EventSinkCount = m_aEventSinkHelpers.Count;
                    index = 0;
                    while (index < EventSinkCount)
                    {
                        item = (IJamShellTreeXEvents_SinkHelper) m_aEventSinkHelpers[index];
                        if (item.m_OnMouseLeaveDelegate != null)
                        {
                            if (item.m_OnMouseLeaveDelegate.Equals(value))
                            {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(item.m_dwCookie);
                                if (EventSinkCount <= 1)
                                {
                                    // After this release, any further remove_ call finds a null
                                    // list and returns without touching the connection point.
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                        index = index + 1;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Stores the event source for later connection-point lookups. No connection is made and no
        /// lock is taken until the first add_.
        /// </summary>
        public IJamShellTreeXEvents_EventProvider(object ContainerObject)
        {
            // An object that does not provide IConnectionPointContainer makes this cast throw
            // InvalidCastException.
            m_ConnectionPointContainer = (IConnectionPointContainer) ContainerObject;
        }

        /// <summary>
        /// Invokes Finalize on this instance through reflection, then asks the runtime not to call
        /// the finalizer for it again. Dispose itself does not unadvise helpers or change the
        /// fields.
        /// </summary>
        public void Dispose()
        {
            // Object.Finalize is protected, so Instance | NonPublic is needed to find it. Invoking
            // this virtual method through reflection dispatches to the override on this instance's
            // type.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            // Called after the explicit Finalize call, so the garbage collector does not run the
            // finalizer a second time.
            System.GC.SuppressFinalize(this);
        }
    }
}
