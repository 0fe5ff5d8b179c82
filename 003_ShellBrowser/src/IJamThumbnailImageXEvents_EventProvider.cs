/*
 * Connects a COM object's thumbnail image events to .NET delegates through the standard COM
 * connection point protocol. The constructor only stores the container. The first add looks up the
 * connection point and creates the helper list. Each added delegate gets its own sink helper,
 * advised on that point and kept with its cookie. A remove unadvises the first helper holding an
 * equal delegate and releases the connection point once none are left. Every add and remove locks
 * on the instance, so the lazy setup and the teardown can't interleave.
 */
namespace ShellBrowser
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Threading;

    internal sealed partial class IJamThumbnailImageXEvents_EventProvider : IJamThumbnailImageXEvents_Event, IDisposable
    {
        /// <summary>
        /// Set by the constructor and read only by Init to find the connection point.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// One sink helper per added delegate; null before the first add and again after the last
        /// remove.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means not connected; the add methods call Init when they see null, so an add after
        /// teardown connects again.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            IConnectionPoint point = null;
            // Interface ID of the event interface whose connection point is requested; the bytes
            // are read in the order the Guid(byte[]) constructor defines.
            Guid guid = new Guid(new byte[] { 0xc4, 0x49, 0x35, 0xb1, 2, 0x3f, 0xc2, 0x45, 0x85, 0xb9, 0x23, 8, 140, 0x7f, 0xb7, 240 });
            // Asks the container for the connection point of that event interface.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out point);
            this.m_ConnectionPoint = point;
            // A new list each time, so the null list left by teardown is replaced.
            this.m_aEventSinkHelpers = new ArrayList();
        }

        public void add_OnClick(IJamThumbnailImageXEvents_OnClickEventHandler _OnClickDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                // One helper per delegate gives each handler its own cookie, so it can be
                // unadvised alone.
                IJamThumbnailImageXEvents_SinkHelper helper = new IJamThumbnailImageXEvents_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(helper, out pdwCookie);
                // The cookie is kept because remove must pass it to Unadvise.
                helper.m_dwCookie = pdwCookie;
                helper.m_OnClickDelegate = _OnClickDelegate;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        public void add_OnDblClick(IJamThumbnailImageXEvents_OnDblClickEventHandler _OnDblClickDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                IJamThumbnailImageXEvents_SinkHelper helper = new IJamThumbnailImageXEvents_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(helper, out pdwCookie);
                helper.m_dwCookie = pdwCookie;
                helper.m_OnDblClickDelegate = _OnDblClickDelegate;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// The cast fails here if pContainer doesn't expose IConnectionPointContainer; no
        /// connection is made until the first add.
        /// </summary>
        public IJamThumbnailImageXEvents_EventProvider(object pContainer)
        {
            this.m_ConnectionPointContainer = (IConnectionPointContainer) pContainer;
        }

        public void Dispose()
        {
            // Finds the non-public instance method named Finalize by reflection and runs it, then
            // suppresses finalization so the runtime won't run it a second time.
            this.GetType().GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        }

        public void remove_OnClick(IJamThumbnailImageXEvents_OnClickEventHandler _OnClickDelegate)
        {
            Monitor.Enter(this);
            try
            {
                // Null when nothing was added yet or everything was removed, and then the call
                // does nothing.
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        do
                        {
                            IJamThumbnailImageXEvents_SinkHelper helper = (IJamThumbnailImageXEvents_SinkHelper) this.m_aEventSinkHelpers[index];
                            // Helpers created by add_OnDblClick have no click delegate and are
                            // skipped; only the first match is removed, so a delegate added twice
                            // needs two removes.
                            if ((helper.m_OnClickDelegate != null) && helper.m_OnClickDelegate.Equals(_OnClickDelegate))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // count was read before RemoveAt, so a count of 1 means the list
                                // is now empty; with count 3, two helpers remain and the
                                // connection stays.
                                if (count <= 1)
                                {
                                    // Dropping the connection point lets a later add get a new one
                                    // through Init.
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        public void remove_OnDblClick(IJamThumbnailImageXEvents_OnDblClickEventHandler _OnDblClickDelegate)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count)
                    {
                        do
                        {
                            IJamThumbnailImageXEvents_SinkHelper helper = (IJamThumbnailImageXEvents_SinkHelper) this.m_aEventSinkHelpers[index];
                            // Same search as remove_OnClick, but it matches the double-click
                            // delegate field.
                            if ((helper.m_OnDblClickDelegate != null) && helper.m_OnDblClickDelegate.Equals(_OnDblClickDelegate))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index++;
                        }
                        while (index < count);
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
}
