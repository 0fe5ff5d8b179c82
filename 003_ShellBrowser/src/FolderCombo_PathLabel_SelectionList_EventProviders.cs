using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace ShellBrowser
{
    #region EventProvider_Sink_Implementation 
    sealed partial class IJamFolderComboXEvents_EventProvider : IJamFolderComboXEvents_Event, IDisposable
    {
        // ConnectionPointContainer object to hold a reference to it
        IConnectionPointContainer m_ConnectionPointContainer;
        // ArrayList to hold the Sink objects.
        ArrayList m_aEventSinkHelpers;
        // We only deal with one interface so we need just one connection point; which
        // handles all of the events for this interface/source.
        IConnectionPoint m_ConnectionPoint; // Single Interface connection point

        /// <summary>
        /// Runs lazily on the first subscription rather than in the constructor, so the control is
        /// never asked for a connection point until a listener is added. It runs again after the
        /// last listener is removed, because removal clears both the connection point and the list.
        /// </summary>
        private void Init()
        {
            // Find the connection point and store it for future use
            IConnectionPoint iConnPoint = null;
            // These bytes identify the folder combo's event source interface. The Guid byte-array
            // constructor reads the first three fields little-endian, so the bytes must stay in
            // exactly this order.
            Guid guid = new Guid(new byte[] { 0x29, 0xfe, 0x1f, 0x71, 0x25, 0x6e, 0x29, 0x4d, 0xaf, 0xed, 0x68, 0x69, 0xb3, 0xe2, 0x2f, 0x2a });
            // If the control does not expose this source, the interop call throws and
            // m_ConnectionPoint stays null, so the next subscription retries the lookup.
            m_ConnectionPointContainer.FindConnectionPoint(ref guid, out iConnPoint);
            // The list is created only after the lookup returns. Elsewhere the code relies on the
            // list and the connection point being set and cleared together.
            m_ConnectionPoint = iConnPoint;
            // Create the ArrayList
            m_aEventSinkHelpers = new ArrayList();
        }

        // This method adds the provided Sink object and Event delegate to the end of the internal ArrayList
        //
        // Implementation of add_'EventName' method, 
        //         add_OnChange
        //
        public void add_OnChange(IJamFolderComboXEvents_OnChangeEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // The lock is taken on the provider itself. Adds and removes for every event of this
            // control are serialized against each other, and any outside code that locks this same
            // instance also contends with them.
            try
            {
                // If our ConnectionPoint object is null, this is the first event handler to
                // be hooked up, call Init() to find the ConnectionPoint and create the
                // ArrayList
                if (m_ConnectionPoint == null)
                    Init();
                // Create a sink helper, advise it and store it in the ArrayList
                IJamFolderComboXEvents_SinkHelper eventSinkHelper = new IJamFolderComboXEvents_SinkHelper();
                // One sink helper is advised per subscription, even when helpers for other events
                // or for the same delegate already exist. Adding the same delegate twice gives two
                // advises and two list entries, and each needs its own remove.
                int cookie = 0;
                // If Advise throws, nothing has been stored yet, so the list is unchanged and
                // finally still releases the monitor.
                m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                // The cookie is the only handle Unadvise accepts, so it must be kept on the exact
                // helper that was advised.
                eventSinkHelper.m_dwCookie = cookie;
                // Only this event's field is set; the other delegate fields stay null. The remove_
                // methods rely on that to skip helpers that belong to other events.
                eventSinkHelper.m_OnChangeDelegate = eventDelegate;
                // The helper is stored only after Advise succeeds, so every listed helper holds a
                // live cookie.
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
            
        // This method removes the first Sink object w/ a matching Event delegate
        // from the internal ArrayList
        //
        // Implementation of remove_'EventName' method, 
        //         remove_OnChange
        //
        public void remove_OnChange(IJamFolderComboXEvents_OnChangeEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // Removing a delegate that was never added, or removing after the last listener has
            // already released the source, matches nothing and returns quietly. Matching uses
            // Delegate.Equals, so a new delegate built from the same method and target also
            // matches.
            try
            {
                // First check that our ArrayList is valid and that we have some Sink objects
                // to remove
                if (m_aEventSinkHelpers != null)
                {
                    // Get the ArrayList object count
                    int count = m_aEventSinkHelpers.Count;
                    // Loop through our list of IJamFolderComboXEvents_SinkHelper until we find
                    // one who's Event delegate matches parameter 'eventDelegate'; once
                    // found cast it into a 'IJamFolderComboXEvents_SinkHelper' object, call
                    // Unadvise, and then remove the object from our ArrayList.  If this was
                    // the last object then release the ConnectionPoint and null our ArrayList
                    // as well.
                    for (int i = 0; i < count; i++)
                    {
                        // Get the object from the array
                        IJamFolderComboXEvents_SinkHelper eventSinkHelper = (IJamFolderComboXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // Determine if the delegates are the same
                        if ((eventSinkHelper.m_OnChangeDelegate != null) && eventSinkHelper.m_OnChangeDelegate.Equals(eventDelegate))
                        {
                            // If we found a matching delegate then remove the helper
                            // from the array
                            m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise the removed helper
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            // If this was the last object release the connection point
                            // and null our ArrayList
                            if (count == 1)
                            {
                                // Reached only when the list held just this helper, since count is
                                // read before RemoveAt. The source is therefore released only when
                                // no event of this provider has a listener left: an OnClick
                                // listener keeps it alive after the last OnChange listener is
                                // removed.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Clearing the list together with the connection point makes the
                                // next add call Init again and makes later removes return early.
                                m_aEventSinkHelpers = null;
                            }
                            // The break is needed. After RemoveAt the indexes have shifted and
                            // count is stale, so continuing could skip an entry or index past the
                            // end. It also limits each call to the first matching helper.
                            break;  // Break out of the loop
                        }
                    }
                }
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
        //
        // Implementation of add_'EventName' method, 
        //         add_OnClick
        //
        public void add_OnClick(IJamFolderComboXEvents_OnClickEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // Same lock as every other add and remove on this provider, so an OnClick subscription
            // cannot interleave with an OnChange removal that is releasing the source.
            try
            {
                // If our ConnectionPoint object is null, this is the first event handler to
                // be hooked up, call Init() to find the ConnectionPoint and create the
                // ArrayList
                if (m_ConnectionPoint == null)
                    Init();
                // Create a sink helper, advise it and store it in the ArrayList
                IJamFolderComboXEvents_SinkHelper eventSinkHelper = new IJamFolderComboXEvents_SinkHelper();
                // Each click subscription gets its own helper and its own advise. It does not
                // share a helper already advised for another event.
                int cookie = 0;
                // On the first call after a full release, Init has just run, so this Advise goes
                // to a freshly looked-up connection point.
                m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Only the click field is set. A later remove_OnChange with the same delegate
                // object will not match this helper.
                eventSinkHelper.m_OnClickDelegate = eventDelegate;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
            
        // This method removes the first Sink object w/ a matching Event delegate
        // from the internal ArrayList
        //
        // Implementation of remove_'EventName' method, 
        //         remove_OnClick
        //
        public void remove_OnClick(IJamFolderComboXEvents_OnClickEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // The list is null both before any subscription and after the last one is removed.
            // Either case is a no-op.
            try
            {
                // First check that our ArrayList is valid and that we have some Sink objects
                // to remove
                if (m_aEventSinkHelpers != null)
                {
                    // Get the ArrayList object count
                    int count = m_aEventSinkHelpers.Count;
                    // Loop through our list of IJamFolderComboXEvents_SinkHelper until we find
                    // one who's Event delegate matches parameter 'eventDelegate'; once
                    // found cast it into a 'IJamFolderComboXEvents_SinkHelper' object, call
                    // Unadvise, and then remove the object from our ArrayList.  If this was
                    // the last object then release the ConnectionPoint and null our ArrayList
                    // as well.
                    for (int i = 0; i < count; i++)
                    {
                        // Get the object from the array
                        IJamFolderComboXEvents_SinkHelper eventSinkHelper = (IJamFolderComboXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // Determine if the delegates are the same
                        if ((eventSinkHelper.m_OnClickDelegate != null) && eventSinkHelper.m_OnClickDelegate.Equals(eventDelegate))
                        {
                            // If we found a matching delegate then remove the helper
                            // from the array
                            m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise the removed helper
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            // If this was the last object release the connection point
                            // and null our ArrayList
                            if (count == 1)
                            {
                                // count counts helpers for all events, not only clicks. The
                                // release therefore happens only when this click helper was the
                                // sole remaining listener of any kind.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // The helpers removed earlier were each unadvised individually, so
                                // nothing in the discarded list still holds a connection.
                                m_aEventSinkHelpers = null;
                            }
                            // Stops after one match, so a delegate added twice stays subscribed
                            // once after a single remove.
                            break;  // Break out of the loop
                        }
                    }
                }
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
        //
        // Implementation of add_'EventName' method, 
        //         add_OnDblClick
        //
        public void add_OnDblClick(IJamFolderComboXEvents_OnDblClickEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // Monitor.Enter is outside the try, so Exit in finally runs only if the lock was
            // actually taken.
            try
            {
                // If our ConnectionPoint object is null, this is the first event handler to
                // be hooked up, call Init() to find the ConnectionPoint and create the
                // ArrayList
                if (m_ConnectionPoint == null)
                    Init();
                // Create a sink helper, advise it and store it in the ArrayList
                IJamFolderComboXEvents_SinkHelper eventSinkHelper = new IJamFolderComboXEvents_SinkHelper();
                // The cookie starts at zero and is overwritten by Advise; a helper is never stored
                // unless Advise returned.
                int cookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // The helper carries only this event's delegate, so when the control raises
                // another event on this helper, that field is null for it.
                eventSinkHelper.m_OnDblClickDelegate = eventDelegate;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
            
        // This method removes the first Sink object w/ a matching Event delegate
        // from the internal ArrayList
        //
        // Implementation of remove_'EventName' method, 
        //         remove_OnDblClick
        //
        public void remove_OnDblClick(IJamFolderComboXEvents_OnDblClickEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // The scan runs in list order, which is subscription order across all events of this
            // control.
            try
            {
                // First check that our ArrayList is valid and that we have some Sink objects
                // to remove
                if (m_aEventSinkHelpers != null)
                {
                    // Get the ArrayList object count
                    int count = m_aEventSinkHelpers.Count;
                    // Loop through our list of IJamFolderComboXEvents_SinkHelper until we find
                    // one who's Event delegate matches parameter 'eventDelegate'; once
                    // found cast it into a 'IJamFolderComboXEvents_SinkHelper' object, call
                    // Unadvise, and then remove the object from our ArrayList.  If this was
                    // the last object then release the ConnectionPoint and null our ArrayList
                    // as well.
                    for (int i = 0; i < count; i++)
                    {
                        // Get the object from the array
                        IJamFolderComboXEvents_SinkHelper eventSinkHelper = (IJamFolderComboXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // Determine if the delegates are the same
                        if ((eventSinkHelper.m_OnDblClickDelegate != null) && eventSinkHelper.m_OnDblClickDelegate.Equals(eventDelegate))
                        {
                            // If we found a matching delegate then remove the helper
                            // from the array
                            m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise the removed helper
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            // If this was the last object release the connection point
                            // and null our ArrayList
                            if (count == 1)
                            {
                                // Marshal.ReleaseComObject drops the runtime callable wrapper's
                                // reference to the connection point. The field is cleared next so
                                // nothing calls through the released wrapper.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            // Without the break the loop would keep indexing with the pre-removal
                            // count after the list has shrunk.
                            break;  // Break out of the loop
                        }
                    }
                }
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
        //
        // Implementation of add_'EventName' method, 
        //         add_OnDropDown
        //
        public void add_OnDropDown(IJamFolderComboXEvents_OnDropDownEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // Opening the drop-down list and closing it again are separate events here, each with
            // its own add and remove pair but sharing one connection point.
            try
            {
                // If our ConnectionPoint object is null, this is the first event handler to
                // be hooked up, call Init() to find the ConnectionPoint and create the
                // ArrayList
                if (m_ConnectionPoint == null)
                    Init();
                // Create a sink helper, advise it and store it in the ArrayList
                IJamFolderComboXEvents_SinkHelper eventSinkHelper = new IJamFolderComboXEvents_SinkHelper();
                int cookie = 0;
                // Every Advise on this connection point creates another independent connection;
                // the cookie distinguishes them.
                m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                eventSinkHelper.m_OnDropDownDelegate = eventDelegate;
                // The helper goes to the end of the list, so removal finds older matching
                // subscriptions first.
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
            
        // This method removes the first Sink object w/ a matching Event delegate
        // from the internal ArrayList
        //
        // Implementation of remove_'EventName' method, 
        //         remove_OnDropDown
        //
        public void remove_OnDropDown(IJamFolderComboXEvents_OnDropDownEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // The null check on the list also covers the connection point, since both are always
            // cleared together.
            try
            {
                // First check that our ArrayList is valid and that we have some Sink objects
                // to remove
                if (m_aEventSinkHelpers != null)
                {
                    // Get the ArrayList object count
                    int count = m_aEventSinkHelpers.Count;
                    // Loop through our list of IJamFolderComboXEvents_SinkHelper until we find
                    // one who's Event delegate matches parameter 'eventDelegate'; once
                    // found cast it into a 'IJamFolderComboXEvents_SinkHelper' object, call
                    // Unadvise, and then remove the object from our ArrayList.  If this was
                    // the last object then release the ConnectionPoint and null our ArrayList
                    // as well.
                    for (int i = 0; i < count; i++)
                    {
                        // Get the object from the array
                        IJamFolderComboXEvents_SinkHelper eventSinkHelper = (IJamFolderComboXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // Determine if the delegates are the same
                        if ((eventSinkHelper.m_OnDropDownDelegate != null) && eventSinkHelper.m_OnDropDownDelegate.Equals(eventDelegate))
                        {
                            // If we found a matching delegate then remove the helper
                            // from the array
                            m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise the removed helper
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            // If this was the last object release the connection point
                            // and null our ArrayList
                            if (count == 1)
                            {
                                // Release follows Unadvise, so the last connection is closed
                                // before the wrapper reference is dropped.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;  // Break out of the loop
                        }
                    }
                }
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
        //
        // Implementation of add_'EventName' method, 
        //         add_OnKeyPress
        //
        public void add_OnKeyPress(IJamFolderComboXEvents_OnKeyPressEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // The lazy Init here is shared with the other events: whichever event is subscribed
            // first performs the lookup.
            try
            {
                // If our ConnectionPoint object is null, this is the first event handler to
                // be hooked up, call Init() to find the ConnectionPoint and create the
                // ArrayList
                if (m_ConnectionPoint == null)
                    Init();
                // Create a sink helper, advise it and store it in the ArrayList
                IJamFolderComboXEvents_SinkHelper eventSinkHelper = new IJamFolderComboXEvents_SinkHelper();
                int cookie = 0;
                // If the connection point refuses the sink, the exception reaches the caller and
                // no key press handler is recorded.
                m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                eventSinkHelper.m_OnKeyPressDelegate = eventDelegate;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
            
        // This method removes the first Sink object w/ a matching Event delegate
        // from the internal ArrayList
        //
        // Implementation of remove_'EventName' method, 
        //         remove_OnKeyPress
        //
        public void remove_OnKeyPress(IJamFolderComboXEvents_OnKeyPressEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // A key press helper is matched only through its key press field, so removing a
            // delegate that was subscribed to a different event leaves that subscription alone.
            try
            {
                // First check that our ArrayList is valid and that we have some Sink objects
                // to remove
                if (m_aEventSinkHelpers != null)
                {
                    // Get the ArrayList object count
                    int count = m_aEventSinkHelpers.Count;
                    // Loop through our list of IJamFolderComboXEvents_SinkHelper until we find
                    // one who's Event delegate matches parameter 'eventDelegate'; once
                    // found cast it into a 'IJamFolderComboXEvents_SinkHelper' object, call
                    // Unadvise, and then remove the object from our ArrayList.  If this was
                    // the last object then release the ConnectionPoint and null our ArrayList
                    // as well.
                    for (int i = 0; i < count; i++)
                    {
                        // Get the object from the array
                        IJamFolderComboXEvents_SinkHelper eventSinkHelper = (IJamFolderComboXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // Determine if the delegates are the same
                        if ((eventSinkHelper.m_OnKeyPressDelegate != null) && eventSinkHelper.m_OnKeyPressDelegate.Equals(eventDelegate))
                        {
                            // If we found a matching delegate then remove the helper
                            // from the array
                            m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise the removed helper
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            // If this was the last object release the connection point
                            // and null our ArrayList
                            if (count == 1)
                            {
                                // count is 1 only when this was the last helper of any event, not
                                // the last key press helper.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;  // Break out of the loop
                        }
                    }
                }
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
        //
        // Implementation of add_'EventName' method, 
        //         add_OnCloseUp
        //
        public void add_OnCloseUp(IJamFolderComboXEvents_OnCloseUpEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // Same pattern as the other add methods: lock, lazy Init, then one advised helper per
            // delegate.
            try
            {
                // If our ConnectionPoint object is null, this is the first event handler to
                // be hooked up, call Init() to find the ConnectionPoint and create the
                // ArrayList
                if (m_ConnectionPoint == null)
                    Init();
                // Create a sink helper, advise it and store it in the ArrayList
                IJamFolderComboXEvents_SinkHelper eventSinkHelper = new IJamFolderComboXEvents_SinkHelper();
                int cookie = 0;
                // The sink helper object itself is passed to the control; the control calls back
                // into it, and the helper forwards to the stored delegate.
                m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                eventSinkHelper.m_OnCloseUpDelegate = eventDelegate;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
            
        // This method removes the first Sink object w/ a matching Event delegate
        // from the internal ArrayList
        //
        // Implementation of remove_'EventName' method, 
        //         remove_OnCloseUp
        //
        public void remove_OnCloseUp(IJamFolderComboXEvents_OnCloseUpEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // A null delegate argument never matches, because helpers holding a null field are
            // skipped before Equals is called.
            try
            {
                // First check that our ArrayList is valid and that we have some Sink objects
                // to remove
                if (m_aEventSinkHelpers != null)
                {
                    // Get the ArrayList object count
                    int count = m_aEventSinkHelpers.Count;
                    // Loop through our list of IJamFolderComboXEvents_SinkHelper until we find
                    // one who's Event delegate matches parameter 'eventDelegate'; once
                    // found cast it into a 'IJamFolderComboXEvents_SinkHelper' object, call
                    // Unadvise, and then remove the object from our ArrayList.  If this was
                    // the last object then release the ConnectionPoint and null our ArrayList
                    // as well.
                    for (int i = 0; i < count; i++)
                    {
                        // Get the object from the array
                        IJamFolderComboXEvents_SinkHelper eventSinkHelper = (IJamFolderComboXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // Determine if the delegates are the same
                        if ((eventSinkHelper.m_OnCloseUpDelegate != null) && eventSinkHelper.m_OnCloseUpDelegate.Equals(eventDelegate))
                        {
                            // If we found a matching delegate then remove the helper
                            // from the array
                            m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise the removed helper
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            // If this was the last object release the connection point
                            // and null our ArrayList
                            if (count == 1)
                            {
                                // After this, m_ConnectionPointContainer is still held, so a later
                                // add can look the source up again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;  // Break out of the loop
                        }
                    }
                }
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Keeps only the container. No connection point is looked up and no sink is advised until
        /// a listener is added.
        /// </summary>
        public IJamFolderComboXEvents_EventProvider(System.Object RCWObject)
        {
            // The cast throws InvalidCastException if the object does not implement
            // IConnectionPointContainer, so a wrong object fails here rather than at the first
            // subscription.
            m_ConnectionPointContainer = (IConnectionPointContainer)RCWObject;
        }

        /// <summary>
        /// Runs the finalization logic immediately instead of waiting for the garbage collector.
        /// </summary>
        public void Dispose()
        {
            // Implementation of IDisposable.Dispose()
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            // Suppressing finalization afterwards keeps the garbage collector from running the
            // same cleanup a second time.
            System.GC.SuppressFinalize(this);
        }
    }
    sealed partial class IJamPathLabelEvents_EventProvider : IJamPathLabelEvents_Event, IDisposable
    {
        // ConnectionPointContainer object to hold a reference to it
        IConnectionPointContainer m_ConnectionPointContainer;
        // ArrayList to hold the Sink objects.
        ArrayList m_aEventSinkHelpers;
        // We only deal with one interface so we need just one connection point; which
        // handles all of the events for this interface/source.
        IConnectionPoint m_ConnectionPoint; // Single Interface connection point

        /// <summary>
        /// Same lazy lookup as the folder combo provider, for the path label's own event source,
        /// which has its own connection point.
        /// </summary>
        private void Init()
        {
            // Find the connection point and store it for future use
            IConnectionPoint iConnPoint = null;
            // This identifies the path label's event source interface. Byte order follows the Guid
            // byte-array constructor, little-endian for the first three fields.
            Guid guid = new Guid(new byte[]{0x9c,0x74,0xc8,0x3e,0xa9,0x49,0xc5,0x43,0xb5,0x4c,0xb7,0xee,0x79,0xeb,0x4c,0xaa});
            // If the label does not expose this source, the call throws and the connection point
            // stays null until a later attempt.
            m_ConnectionPointContainer.FindConnectionPoint(ref guid, out iConnPoint);
            m_ConnectionPoint = iConnPoint;
            // Create the ArrayList
            m_aEventSinkHelpers = new ArrayList();
        }
        /// <summary>
        /// As with the other providers, only the container is stored here; the lookup waits for the
        /// first listener.
        /// </summary>
        public IJamPathLabelEvents_EventProvider(System.Object RCWObject)
        {
            // Fails with InvalidCastException at construction if the object does not implement
            // IConnectionPointContainer.
            m_ConnectionPointContainer = (IConnectionPointContainer)RCWObject;
        }

        /// <summary>
        /// Cleanup runs through Finalize now rather than at collection time.
        /// </summary>
        public void Dispose()
        {
            // Implementation of IDisposable.Dispose()
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            // Prevents a second, collector-driven run of the same cleanup.
            System.GC.SuppressFinalize(this);
        }
    }
    sealed partial class IJamSelectionListXEvents_EventProvider : IJamSelectionListXEvents_Event, IDisposable
    {
        // ConnectionPointContainer object to hold a reference to it
        IConnectionPointContainer m_ConnectionPointContainer;
        // ArrayList to hold the Sink objects.
        ArrayList m_aEventSinkHelpers;
        // We only deal with one interface so we need just one connection point; which
        // handles all of the events for this interface/source.
        IConnectionPoint m_ConnectionPoint; // Single Interface connection point

        /// <summary>
        /// Looks up the selection list's event source on the first subscription, and again after
        /// every full release.
        /// </summary>
        private void Init()
        {
            // Find the connection point and store it for future use
            IConnectionPoint iConnPoint = null;
            // This identifies the selection list's event source interface. It must differ from the
            // other two, because each control exposes its own source.
            Guid guid = new Guid(new byte[]{0xaf,0x54,0x26,0xb1,0xf3,0x47,0xf4,0x4c,0x81,0xd5,0x4d,0x33,0x4f,0x76,0xa7,0xe2});
            // A missing source throws here, and the list is not created, so subscription fails
            // without leaving half-set state.
            m_ConnectionPointContainer.FindConnectionPoint(ref guid, out iConnPoint);
            m_ConnectionPoint = iConnPoint;
            // Create the ArrayList
            m_aEventSinkHelpers = new ArrayList();
        }

        // This method adds the provided Sink object and Event delegate to the end of the internal ArrayList
        //
        // Implementation of add_'EventName' method, 
        //         add_OnChange
        //
        public void add_OnChange(IJamSelectionListXEvents_OnChangeEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // Serializes with every other add and remove on this provider, including the
            // file-calculation event.
            try
            {
                // If our ConnectionPoint object is null, this is the first event handler to
                // be hooked up, call Init() to find the ConnectionPoint and create the
                // ArrayList
                if (m_ConnectionPoint == null)
                    Init();
                // Create a sink helper, advise it and store it in the ArrayList
                IJamSelectionListXEvents_SinkHelper eventSinkHelper = new IJamSelectionListXEvents_SinkHelper();
                int cookie = 0;
                // A separate connection per subscription means the control raises each event once
                // per advised helper.
                m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                eventSinkHelper.m_OnChangeDelegate = eventDelegate;
                // Appended only after Advise succeeds, so the list length equals the number of
                // live connections.
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
            
        // This method removes the first Sink object w/ a matching Event delegate
        // from the internal ArrayList
        //
        // Implementation of remove_'EventName' method, 
        //         remove_OnChange
        //
        public void remove_OnChange(IJamSelectionListXEvents_OnChangeEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // Both the change event and the file-calculation event share this list, so its count
            // covers both.
            try
            {
                // First check that our ArrayList is valid and that we have some Sink objects
                // to remove
                if (m_aEventSinkHelpers != null)
                {
                    // Get the ArrayList object count
                    int count = m_aEventSinkHelpers.Count;
                    // Loop through our list of IJamSelectionListXEvents_SinkHelper until we find
                    // one who's Event delegate matches parameter 'eventDelegate'; once
                    // found cast it into a 'IJamSelectionListXEvents_SinkHelper' object, call
                    // Unadvise, and then remove the object from our ArrayList.  If this was
                    // the last object then release the ConnectionPoint and null our ArrayList
                    // as well.
                    for (int i = 0; i < count; i++)
                    {
                        // Get the object from the array
                        IJamSelectionListXEvents_SinkHelper eventSinkHelper = (IJamSelectionListXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // Determine if the delegates are the same
                        if ((eventSinkHelper.m_OnChangeDelegate != null) && eventSinkHelper.m_OnChangeDelegate.Equals(eventDelegate))
                        {
                            // If we found a matching delegate then remove the helper
                            // from the array
                            m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise the removed helper
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            // If this was the last object release the connection point
                            // and null our ArrayList
                            if (count == 1)
                            {
                                // Released only when this was the last helper for either event of
                                // the selection list.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            // Only the first matching helper is removed. A delegate subscribed
                            // twice needs two removes.
                            break;  // Break out of the loop
                        }
                    }
                }
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
        //
        // Implementation of add_'EventName' method, 
        //         add_OnCompletedCalculateFiles
        //
        public void add_OnCompletedCalculateFiles(IJamSelectionListXEvents_OnCompletedCalculateFilesEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // The first subscription of either event triggers Init; later ones reuse the same
            // connection point.
            try
            {
                // If our ConnectionPoint object is null, this is the first event handler to
                // be hooked up, call Init() to find the ConnectionPoint and create the
                // ArrayList
                if (m_ConnectionPoint == null)
                    Init();
                // Create a sink helper, advise it and store it in the ArrayList
                IJamSelectionListXEvents_SinkHelper eventSinkHelper = new IJamSelectionListXEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                // Only this event's field is filled, leaving the change delegate null so
                // remove_OnChange skips this helper.
                eventSinkHelper.m_OnCompletedCalculateFilesDelegate = eventDelegate;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
            
        // This method removes the first Sink object w/ a matching Event delegate
        // from the internal ArrayList
        //
        // Implementation of remove_'EventName' method, 
        //         remove_OnCompletedCalculateFiles
        //
        public void remove_OnCompletedCalculateFiles(IJamSelectionListXEvents_OnCompletedCalculateFilesEventHandler eventDelegate)
        {
            // Acquire a Monitor on Object so that our two AddSinkDelegate, and RemoveSink
            // methods don't step on each other
            System.Threading.Monitor.Enter(this);
            // Returns without effect when nothing is subscribed or the delegate is not found.
            try
            {
                // First check that our ArrayList is valid and that we have some Sink objects
                // to remove
                if (m_aEventSinkHelpers != null)
                {
                    // Get the ArrayList object count
                    int count = m_aEventSinkHelpers.Count;
                    // Loop through our list of IJamSelectionListXEvents_SinkHelper until we find
                    // one who's Event delegate matches parameter 'eventDelegate'; once
                    // found cast it into a 'IJamSelectionListXEvents_SinkHelper' object, call
                    // Unadvise, and then remove the object from our ArrayList.  If this was
                    // the last object then release the ConnectionPoint and null our ArrayList
                    // as well.
                    for (int i = 0; i < count; i++)
                    {
                        // Get the object from the array
                        IJamSelectionListXEvents_SinkHelper eventSinkHelper = (IJamSelectionListXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // Determine if the delegates are the same
                        if ((eventSinkHelper.m_OnCompletedCalculateFilesDelegate != null) && eventSinkHelper.m_OnCompletedCalculateFilesDelegate.Equals(eventDelegate))
                        {
                            // If we found a matching delegate then remove the helper
                            // from the array
                            m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise the removed helper
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            // If this was the last object release the connection point
                            // and null our ArrayList
                            if (count == 1)
                            {
                                // The wrapper reference is dropped only after the final Unadvise,
                                // so no connection remains open on a released wrapper.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            // Leaves the loop before the shifted indexes and stale count can be
                            // used.
                            break;  // Break out of the loop
                        }
                    }
                }
            }
            finally
            {
                //Release the Monitor on object
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Stores the container only; lookup and advising wait until a listener is added.
        /// </summary>
        public IJamSelectionListXEvents_EventProvider(System.Object RCWObject)
        {
            // Throws InvalidCastException here if the object does not implement
            // IConnectionPointContainer.
            m_ConnectionPointContainer = (IConnectionPointContainer)RCWObject;
        }

        /// <summary>
        /// Runs the finalization logic synchronously.
        /// </summary>
        public void Dispose()
        {
            // Implementation of IDisposable.Dispose()
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            // Stops the garbage collector from running the finalizer again after this explicit
            // cleanup.
            System.GC.SuppressFinalize(this);
        }
    }
    #endregion
}
