/*
 * Bridges .NET event handlers to COM connection points for two event interfaces. Each provider
 * keeps the connection point container it was built with and finds its connection point lazily, in
 * Init, using a fixed interface id. For OnChange, each added handler gets its own sink helper,
 * which is advised on the connection point and then stored with its cookie. Removing a handler
 * unadvises the first matching helper. Removing the last one releases the connection point and
 * clears the sink list, so the next add starts over with Init. Add and remove both lock on the
 * provider instance.
 */
namespace ShellBrowser
{

    //
    // This class implements the strongly typed EventProvider for the
    // IJamShellChangeNotifierXEvents.EventProvider event interface.
    //
    internal sealed partial class IJamShellChangeNotifierXEvents_EventProvider : ShellBrowser.IJamShellChangeNotifierXEvents_Event, System.IDisposable
    {
        #region Initializer

        /// <summary>
        /// Runs only when m_ConnectionPoint is null, so it runs on the first add and again on the
        /// first add after the last handler was removed; it also replaces the sink list with an
        /// empty one.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            System.Guid guid = new System.Guid(new byte[]{0x01,0xcb,0x1e,0x15,0x4f,0x85,0xc6,0x40,0xac,0x5f,0x57,0x4e,0x72,0x1f,0x6d,0xf4});
            // The id must match the event interface this container exposes; the connection point
            // found here is what every later Advise and Unadvise call goes through.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out pCP);
            this.m_ConnectionPoint = pCP;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        #endregion

        #region Constructor and EventSinkHelper Management

        public IJamShellChangeNotifierXEvents_EventProvider(object RCWofConnectionPointContainer)
        {
            // The cast throws if the object does not expose IConnectionPointContainer; nothing is
            // connected until a handler is added.
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(RCWofConnectionPointContainer));
        }

        //
        // Add a delegate for the callback function of the OnChange event
        //
        public void add_OnChange(ShellBrowser.IJamShellChangeNotifierXEvents_OnChangeEventHandler handler)
        {
            // Locking on this instance serializes add and remove, so the lazy Init, the sink list
            // and the connection point are never changed by two threads at once.
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                // Each call makes its own helper and cookie, so adding the same delegate twice
                // creates two separate subscriptions that must each be removed.
                ShellBrowser.IJamShellChangeNotifierXEvents_SinkHelper eventSinkHelper = new ShellBrowser.IJamShellChangeNotifierXEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                // The cookie is kept on the helper because Unadvise later needs it to detach
                // exactly this sink.
                eventSinkHelper.m_dwCookie = cookie;
                eventSinkHelper.m_OnChangeDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        //
        // Remove a delegate for the callback function of the OnChange event
        //
        public void remove_OnChange(ShellBrowser.IJamShellChangeNotifierXEvents_OnChangeEventHandler handler)
        {
            // Scans in list order and removes only the first helper whose delegate equals handler;
            // an unknown handler, or a null list before any add, changes nothing.
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    // Counted before RemoveAt, so a value of 1 means the list has just become
                    // empty.
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int i = 0;
                    if ((0 < helperCount))
                    {
                        do
                        {
                            ShellBrowser.IJamShellChangeNotifierXEvents_SinkHelper eventSinkHelper = ((ShellBrowser.IJamShellChangeNotifierXEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((eventSinkHelper.m_OnChangeDelegate != null) 
                                        && eventSinkHelper.m_OnChangeDelegate.Equals(handler)))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // With two sinks registered, helperCount is 2 and only this sink
                                // is detached. With one, the connection point is released and both
                                // fields become null, which makes the next add call Init again.
                                if ((1 < helperCount))
                                {
                                    break;
                                }
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            i = (i + 1);
                        }
                        while ((i < helperCount));
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }


        #endregion

        // Connection point container

        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        // Storage for registered event sinks
        private System.Collections.ArrayList m_aEventSinkHelpers;
        // Connection point
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        public void Dispose()
        {
            // Invoking the virtual Finalize through reflection dispatches to this instance's
            // override, and SuppressFinalize then stops the collector from running it a second
            // time.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }

    //
    // Strongly typed EventProviders for the JamFileOperationEvents Interface
    //
    internal sealed partial class IJamFileOperationEvents_EventProvider : ShellBrowser.IJamFileOperationEvents_Event, System.IDisposable
    {
        #region Initializer

        /// <summary>
        /// Does the same lookup as the OnChange provider, but against this interface's own
        /// connection point id.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            System.Guid guid = new System.Guid(new byte[]{0x00,0x73,0xee,0xac,0x88,0xba,0x46,0x4a,0xa6,0x34,0x06,0x40,0x8a,0xf5,0xcd,0x1d});
            this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out pCP);
            this.m_ConnectionPoint = pCP;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        #endregion

        #region Constructor and EventSinkHelper Management

        public IJamFileOperationEvents_EventProvider(object RCWofConnectionPointContainer)
        {
            // Only stores the container; the connection point is not looked up here.
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(RCWofConnectionPointContainer));
        }



        #endregion

        // Connection point container

        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        // Storage for registered event sinks
        private System.Collections.ArrayList m_aEventSinkHelpers;
        // Connection point
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        public void Dispose()
        {
            // Uses the same disposal path as the OnChange provider.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }
}
