using System;
using System.Collections;
using System.Runtime.InteropServices;


using stdole;

namespace ShellBrowser
{
    ///<summary>
    /// Handles the Event Registration and callback for interface IJamShellComboXEvents
    ///</summary> 
    internal sealed partial class IJamShellComboXEvents_EventProvider : IJamShellComboXEvents_Event, IDisposable
    {
        /// <summary>
        ///The connection point container for this event.
        /// </summary> 
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer = null;

        /// <summary>
        /// Event handlers for the incoming event interface
        /// </summary>
        private ArrayList m_aEventSinkHelpers = null;

        /// <summary>
        /// Cached connection point, will be cleared when the last event handler is removed
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint = null;

        /// <summary>
        /// Initializes connection to the connection point container
        /// </summary> 
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            // Interface ID of the control's outgoing event interface. It must match the source
            // interface the control exposes, or the lookup below finds no connection point.
            Guid guid = new Guid(0x1D480EA9, 0x081E, 0x4C30, 0xB8, 0x7E, 0x15, 0x49, 0x79, 0x3F, 0x20, 0xAE);
              
            // The ComTypes declaration turns a failed HRESULT into an exception, so a container
            // without this event interface throws here.
            m_ConnectionPointContainer.FindConnectionPoint( ref guid, out pCP );
            m_ConnectionPoint = pCP;

            // The list is created only after the lookup succeeds, so a failed lookup leaves both
            // fields null and the next add simply retries Init.
            m_aEventSinkHelpers = new ArrayList();
        }

        #region IJamShellComboXEvents_Event Members

        /// <summary>
        /// Each handler gets its own sink and its own Advise cookie. The control calls every
        /// advised sink, and each sink forwards only to the delegate stored in it.
        /// </summary>
        public void add_OnChange(IJamShellComboXEvents_OnChangeEventHandler handler)
        {
            // Locking on the instance serializes all add and remove calls of this provider,
            // because they share one connection point and one list. Outside code that locks the
            // provider also blocks them.
            System.Threading.Monitor.Enter(this);
            try
            {
                // A null connection point means no sinks are active, either at first use or after
                // the last remove released it.
                if (m_ConnectionPoint == null)
                   Init();

                //setup a helper class to fire our events
                IJamShellComboXEvents_SinkHelper helper = new IJamShellComboXEvents_SinkHelper();

                //hook into the connection point
                int cookie = 0;

                //need to explicitly cast to an object, otherwise the compiler sometimes inserts its own
                //IUnknown interface ptr.
                m_ConnectionPoint.Advise((object) helper, out cookie);

                //save our cookie for clean up
                helper.m_dwCookie = cookie;

                //Save our event handler
                helper.m_OnChangeDelegate= handler;

                //keep a list of our outstanding
                m_aEventSinkHelpers.Add(helper);

            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// This is the mirror of add_OnChange. It unhooks the first sink holding this exact handler
        /// and releases the connection point once no sinks of any event remain.
        /// </summary>
        public void remove_OnChange(IJamShellComboXEvents_OnChangeEventHandler handler)
        {
            //release our connection point
            System.Threading.Monitor.Enter(this);
            try
            {
                // The list is null before the first add and after the last remove, so a remove
                // then does nothing. A handler that was never added also falls through without
                // effect.
                if (m_aEventSinkHelpers != null)
                {
                    // The count is taken before RemoveAt and is not refreshed. This is sound only
                    // because the loop stops at the first removal.
                    int numHelpers = m_aEventSinkHelpers.Count;
                    int i = 0;

                    //Find the helper with this handler attached
                    while (i < numHelpers)
                    {
                        IJamShellComboXEvents_SinkHelper helper = (IJamShellComboXEvents_SinkHelper) m_aEventSinkHelpers[i];
                        // Delegate equality compares target and method, so an equivalent delegate
                        // created later still matches. Only the first match is removed, so a
                        // handler added twice needs two removes.
                        if (helper.m_OnChangeDelegate != null && helper.m_OnChangeDelegate.Equals(handler))
                        {
                            // found it
                            //Remove it from our helper list
                            m_aEventSinkHelpers.RemoveAt(i);

                            //unhook the connection point
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                            // The list holds sinks for every event of this control, so numHelpers
                            // == 1 means the list is now empty for all events, not just this one.
                            // Only then is the connection point released.
                            if (numHelpers == 1)
                            {
                                //release our cached connection point, the last event is being unregistered
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint); 
                                // ReleaseComObject drops the runtime wrapper's reference now
                                // instead of waiting for garbage collection, so the field must not
                                // be used again afterwards.
                                m_ConnectionPoint = null;
                                // Nulling both fields sends the next add through Init again, which
                                // looks up a fresh connection point and starts a new list.
                                m_aEventSinkHelpers = null;
                            }
                            // Stopping here leaves the stale numHelpers unused and keeps any
                            // further sinks for the same handler advised.
                            break;
                        }
                        ++i;
                     }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }

        }

        /// <summary>
        /// Same scheme as add_OnChange: one sink and one cookie per handler, all kept in the shared
        /// list.
        /// </summary>
        public void add_OnClick(IJamShellComboXEvents_OnClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                   Init();

                //setup a helper class to fire our events
                IJamShellComboXEvents_SinkHelper helper = new IJamShellComboXEvents_SinkHelper();

                //hook into the connection point
                int cookie = 0;

                //need to explicitly cast to an object, otherwise the compiler sometimes inserts its own
                //IUnknown interface ptr.
                m_ConnectionPoint.Advise((object) helper, out cookie);

                //save our cookie for clean up
                helper.m_dwCookie = cookie;

                //Save our event handler
                helper.m_OnClickDelegate= handler;

                //keep a list of our outstanding
                m_aEventSinkHelpers.Add(helper);

            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Same as remove_OnChange, matching against the click delegate only.
        /// </summary>
        public void remove_OnClick(IJamShellComboXEvents_OnClickEventHandler handler)
        {
            //release our connection point
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int numHelpers = m_aEventSinkHelpers.Count;
                    int i = 0;

                    //Find the helper with this handler attached
                    while (i < numHelpers)
                    {
                        IJamShellComboXEvents_SinkHelper helper = (IJamShellComboXEvents_SinkHelper) m_aEventSinkHelpers[i];
                        if (helper.m_OnClickDelegate != null && helper.m_OnClickDelegate.Equals(handler))
                        {
                            // found it
                            //Remove it from our helper list
                            m_aEventSinkHelpers.RemoveAt(i);

                            //unhook the connection point
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                            // This compares against the total for all events, so clicks alone do
                            // not decide when the connection point is released.
                            if (numHelpers == 1)
                            {
                                //release our cached connection point, the last event is being unregistered
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint); 
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        ++i;
                     }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }

        }

        /// <summary>
        /// One sink and one cookie per double-click handler, in the same list as the other events.
        /// </summary>
        public void add_OnDblClick(IJamShellComboXEvents_OnDblClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                   Init();

                //setup a helper class to fire our events
                IJamShellComboXEvents_SinkHelper helper = new IJamShellComboXEvents_SinkHelper();

                //hook into the connection point
                int cookie = 0;

                //need to explicitly cast to an object, otherwise the compiler sometimes inserts its own
                //IUnknown interface ptr.
                m_ConnectionPoint.Advise((object) helper, out cookie);

                //save our cookie for clean up
                helper.m_dwCookie = cookie;

                //Save our event handler
                helper.m_OnDblClickDelegate= handler;

                //keep a list of our outstanding
                m_aEventSinkHelpers.Add(helper);

            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Same as remove_OnChange, matching against the double-click delegate only.
        /// </summary>
        public void remove_OnDblClick(IJamShellComboXEvents_OnDblClickEventHandler handler)
        {
            //release our connection point
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int numHelpers = m_aEventSinkHelpers.Count;
                    int i = 0;

                    //Find the helper with this handler attached
                    while (i < numHelpers)
                    {
                        IJamShellComboXEvents_SinkHelper helper = (IJamShellComboXEvents_SinkHelper) m_aEventSinkHelpers[i];
                        if (helper.m_OnDblClickDelegate != null && helper.m_OnDblClickDelegate.Equals(handler))
                        {
                            // found it
                            //Remove it from our helper list
                            m_aEventSinkHelpers.RemoveAt(i);

                            //unhook the connection point
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                            if (numHelpers == 1)
                            {
                                //release our cached connection point, the last event is being unregistered
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint); 
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        ++i;
                     }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }

        }

        /// <summary>
        /// One sink and one cookie per drop-down handler, in the shared list.
        /// </summary>
        public void add_OnDropDown(IJamShellComboXEvents_OnDropDownEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                   Init();

                //setup a helper class to fire our events
                IJamShellComboXEvents_SinkHelper helper = new IJamShellComboXEvents_SinkHelper();

                //hook into the connection point
                int cookie = 0;

                //need to explicitly cast to an object, otherwise the compiler sometimes inserts its own
                //IUnknown interface ptr.
                m_ConnectionPoint.Advise((object) helper, out cookie);

                //save our cookie for clean up
                helper.m_dwCookie = cookie;

                //Save our event handler
                helper.m_OnDropDownDelegate= handler;

                //keep a list of our outstanding
                m_aEventSinkHelpers.Add(helper);

            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Same as remove_OnChange, matching against the drop-down delegate only.
        /// </summary>
        public void remove_OnDropDown(IJamShellComboXEvents_OnDropDownEventHandler handler)
        {
            //release our connection point
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int numHelpers = m_aEventSinkHelpers.Count;
                    int i = 0;

                    //Find the helper with this handler attached
                    while (i < numHelpers)
                    {
                        IJamShellComboXEvents_SinkHelper helper = (IJamShellComboXEvents_SinkHelper) m_aEventSinkHelpers[i];
                        if (helper.m_OnDropDownDelegate != null && helper.m_OnDropDownDelegate.Equals(handler))
                        {
                            // found it
                            //Remove it from our helper list
                            m_aEventSinkHelpers.RemoveAt(i);

                            //unhook the connection point
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                            if (numHelpers == 1)
                            {
                                //release our cached connection point, the last event is being unregistered
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint); 
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        ++i;
                     }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }

        }

        /// <summary>
        /// One sink and one cookie per close-up handler, in the shared list.
        /// </summary>
        public void add_OnCloseUp(IJamShellComboXEvents_OnCloseUpEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                   Init();

                //setup a helper class to fire our events
                IJamShellComboXEvents_SinkHelper helper = new IJamShellComboXEvents_SinkHelper();

                //hook into the connection point
                int cookie = 0;

                //need to explicitly cast to an object, otherwise the compiler sometimes inserts its own
                //IUnknown interface ptr.
                m_ConnectionPoint.Advise((object) helper, out cookie);

                //save our cookie for clean up
                helper.m_dwCookie = cookie;

                //Save our event handler
                helper.m_OnCloseUpDelegate= handler;

                //keep a list of our outstanding
                m_aEventSinkHelpers.Add(helper);

            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Same as remove_OnChange, matching against the close-up delegate only.
        /// </summary>
        public void remove_OnCloseUp(IJamShellComboXEvents_OnCloseUpEventHandler handler)
        {
            //release our connection point
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int numHelpers = m_aEventSinkHelpers.Count;
                    int i = 0;

                    //Find the helper with this handler attached
                    while (i < numHelpers)
                    {
                        IJamShellComboXEvents_SinkHelper helper = (IJamShellComboXEvents_SinkHelper) m_aEventSinkHelpers[i];
                        if (helper.m_OnCloseUpDelegate != null && helper.m_OnCloseUpDelegate.Equals(handler))
                        {
                            // found it
                            //Remove it from our helper list
                            m_aEventSinkHelpers.RemoveAt(i);

                            //unhook the connection point
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                            if (numHelpers == 1)
                            {
                                //release our cached connection point, the last event is being unregistered
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint); 
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        ++i;
                     }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }

        }
        #endregion

        /// <summary>
        /// Constructor for the event provider
        /// </summary> 
        public IJamShellComboXEvents_EventProvider(Object container)
        {
            // The cast throws InvalidCastException at construction when the object is not a
            // connection point container, rather than failing later on first add.
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)container;
        }

        #region IDisposable Members
        public void Dispose()
        {
            // Finalize is called directly here, so SuppressFinalize below keeps the garbage
            // collector from running it a second time.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            // This must come after Finalize. If Finalize throws, the finalizer stays registered
            // and still runs later.
            GC.SuppressFinalize(this);
        } 
        #endregion
    }

    ///<summary>
    /// Handles the Event Registration and callback for interface IJamBrowseForFolderXEvents
    ///</summary> 
    internal sealed partial class IJamBrowseForFolderXEvents_EventProvider : IJamBrowseForFolderXEvents_Event, IDisposable
    {
        /// <summary>
        ///The connection point container for this event.
        /// </summary> 
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer = null;

        /// <summary>
        /// Event handlers for the incoming event interface
        /// </summary>
        private ArrayList m_aEventSinkHelpers = null;

        /// <summary>
        /// Cached connection point, will be cleared when the last event handler is removed
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint = null;

        /// <summary>
        /// Initializes connection to the connection point container
        /// </summary> 
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            // Interface ID of the folder dialog's outgoing event interface. It must match what the
            // control exposes, or FindConnectionPoint throws.
            Guid guid = new Guid(0xFE52EAB0, 0xCB36, 0x42E8, 0x90, 0x07, 0x10, 0x38, 0x93, 0xF9, 0x16, 0x0F);
              
            m_ConnectionPointContainer.FindConnectionPoint( ref guid, out pCP );
            m_ConnectionPoint = pCP;

            // This runs after a successful lookup only, so both fields stay null if the lookup
            // fails.
            m_aEventSinkHelpers = new ArrayList();
        }

        #region IJamBrowseForFolderXEvents_Event Members

        /// <summary>
        /// Each handler gets its own sink and Advise cookie. The control calls every sink, and each
        /// sink forwards only its stored delegate.
        /// </summary>
        public void add_OnChange(IJamBrowseForFolderXEvents_OnChangeEventHandler handler)
        {
            // One lock per provider guards the shared connection point and list for all three
            // events.
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                   Init();

                //setup a helper class to fire our events
                IJamBrowseForFolderXEvents_SinkHelper helper = new IJamBrowseForFolderXEvents_SinkHelper();

                //hook into the connection point
                int cookie = 0;

                //need to explicitly cast to an object, otherwise the compiler sometimes inserts its own
                //IUnknown interface ptr.
                m_ConnectionPoint.Advise((object) helper, out cookie);

                //save our cookie for clean up
                helper.m_dwCookie = cookie;

                //Save our event handler
                helper.m_OnChangeDelegate= handler;

                //keep a list of our outstanding
                m_aEventSinkHelpers.Add(helper);

            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// This removes the first sink whose change delegate equals the handler. A handler never
        /// added, or a null list, leaves everything untouched.
        /// </summary>
        public void remove_OnChange(IJamBrowseForFolderXEvents_OnChangeEventHandler handler)
        {
            //release our connection point
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int numHelpers = m_aEventSinkHelpers.Count;
                    int i = 0;

                    //Find the helper with this handler attached
                    while (i < numHelpers)
                    {
                        IJamBrowseForFolderXEvents_SinkHelper helper = (IJamBrowseForFolderXEvents_SinkHelper) m_aEventSinkHelpers[i];
                        if (helper.m_OnChangeDelegate != null && helper.m_OnChangeDelegate.Equals(handler))
                        {
                            // found it
                            //Remove it from our helper list
                            m_aEventSinkHelpers.RemoveAt(i);

                            //unhook the connection point
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                            // The shared list covers change, close and show sinks together. A
                            // count of one means the last sink of any event is going.
                            if (numHelpers == 1)
                            {
                                //release our cached connection point, the last event is being unregistered
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint); 
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        ++i;
                     }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }

        }

        /// <summary>
        /// Same scheme as add_OnChange, storing the close delegate.
        /// </summary>
        public void add_OnClose(IJamBrowseForFolderXEvents_OnCloseEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                   Init();

                //setup a helper class to fire our events
                IJamBrowseForFolderXEvents_SinkHelper helper = new IJamBrowseForFolderXEvents_SinkHelper();

                //hook into the connection point
                int cookie = 0;

                //need to explicitly cast to an object, otherwise the compiler sometimes inserts its own
                //IUnknown interface ptr.
                m_ConnectionPoint.Advise((object) helper, out cookie);

                //save our cookie for clean up
                helper.m_dwCookie = cookie;

                //Save our event handler
                helper.m_OnCloseDelegate= handler;

                //keep a list of our outstanding
                m_aEventSinkHelpers.Add(helper);

            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Same as remove_OnChange, matching against the close delegate only.
        /// </summary>
        public void remove_OnClose(IJamBrowseForFolderXEvents_OnCloseEventHandler handler)
        {
            //release our connection point
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int numHelpers = m_aEventSinkHelpers.Count;
                    int i = 0;

                    //Find the helper with this handler attached
                    while (i < numHelpers)
                    {
                        IJamBrowseForFolderXEvents_SinkHelper helper = (IJamBrowseForFolderXEvents_SinkHelper) m_aEventSinkHelpers[i];
                        if (helper.m_OnCloseDelegate != null && helper.m_OnCloseDelegate.Equals(handler))
                        {
                            // found it
                            //Remove it from our helper list
                            m_aEventSinkHelpers.RemoveAt(i);

                            //unhook the connection point
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                            if (numHelpers == 1)
                            {
                                //release our cached connection point, the last event is being unregistered
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint); 
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        ++i;
                     }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }

        }

        /// <summary>
        /// Same scheme as add_OnChange, storing the show delegate.
        /// </summary>
        public void add_OnShow(IJamBrowseForFolderXEvents_OnShowEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                   Init();

                //setup a helper class to fire our events
                IJamBrowseForFolderXEvents_SinkHelper helper = new IJamBrowseForFolderXEvents_SinkHelper();

                //hook into the connection point
                int cookie = 0;

                //need to explicitly cast to an object, otherwise the compiler sometimes inserts its own
                //IUnknown interface ptr.
                m_ConnectionPoint.Advise((object) helper, out cookie);

                //save our cookie for clean up
                helper.m_dwCookie = cookie;

                //Save our event handler
                helper.m_OnShowDelegate= handler;

                //keep a list of our outstanding
                m_aEventSinkHelpers.Add(helper);

            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Same as remove_OnChange, matching against the show delegate only.
        /// </summary>
        public void remove_OnShow(IJamBrowseForFolderXEvents_OnShowEventHandler handler)
        {
            //release our connection point
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int numHelpers = m_aEventSinkHelpers.Count;
                    int i = 0;

                    //Find the helper with this handler attached
                    while (i < numHelpers)
                    {
                        IJamBrowseForFolderXEvents_SinkHelper helper = (IJamBrowseForFolderXEvents_SinkHelper) m_aEventSinkHelpers[i];
                        if (helper.m_OnShowDelegate != null && helper.m_OnShowDelegate.Equals(handler))
                        {
                            // found it
                            //Remove it from our helper list
                            m_aEventSinkHelpers.RemoveAt(i);

                            //unhook the connection point
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                            if (numHelpers == 1)
                            {
                                //release our cached connection point, the last event is being unregistered
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint); 
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        ++i;
                     }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }

        }
        #endregion

        /// <summary>
        /// Constructor for the event provider
        /// </summary> 
        public IJamBrowseForFolderXEvents_EventProvider(Object container)
        {
            // An object that is not a connection point container fails this cast at construction.
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)container;
        }

        #region IDisposable Members
        public void Dispose()
        {
            // Finalize runs directly here, and SuppressFinalize afterwards stops it from running
            // again at collection.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        } 
        #endregion
    }

    ///<summary>
    /// Handles the Event Registration and callback for interface IJamSearchOptionsXEvents
    ///</summary> 
    internal sealed partial class IJamSearchOptionsXEvents_EventProvider : IJamSearchOptionsXEvents_Event, IDisposable
    {
        /// <summary>
        ///The connection point container for this event.
        /// </summary> 
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer = null;

        /// <summary>
        /// Event handlers for the incoming event interface
        /// </summary>
        private ArrayList m_aEventSinkHelpers = null;

        /// <summary>
        /// Cached connection point, will be cleared when the last event handler is removed
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint = null;

        /// <summary>
        /// Initializes connection to the connection point container
        /// </summary> 
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            // Interface ID of the search-options control's outgoing event interface. A mismatch
            // makes FindConnectionPoint throw.
            Guid guid = new Guid(0xAB57DBA8, 0x6F34, 0x4E2E, 0x98, 0x35, 0xD3, 0x7E, 0xD3, 0xCD, 0x8B, 0x0C);
              
            m_ConnectionPointContainer.FindConnectionPoint( ref guid, out pCP );
            m_ConnectionPoint = pCP;

            // The list is created only after the lookup succeeds, keeping both fields null on
            // failure so a later call can retry.
            m_aEventSinkHelpers = new ArrayList();
        }


        /// <summary>
        /// Constructor for the event provider
        /// </summary> 
        public IJamSearchOptionsXEvents_EventProvider(Object container)
        {
            // The cast throws at construction when the object is not a connection point container.
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)container;
        }

        #region IDisposable Members
        public void Dispose()
        {
            // Finalize is invoked directly, and the following SuppressFinalize keeps the collector
            // from calling it again.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        } 
        #endregion
    }

}
