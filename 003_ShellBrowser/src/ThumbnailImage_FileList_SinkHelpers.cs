namespace ShellBrowser
{
    using System.Runtime.InteropServices;

    using Microsoft.Win32;
    using StdVCL;


    /// <summary>
    /// Wrapper class for sink helper IJamThumbnailImageXEvents_SinkHelper
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class IJamThumbnailImageXEvents_SinkHelper : object, IJamThumbnailImageXEvents
    {
        /// <summary>
        /// Each delegate field is null until a handler is registered, and every event method checks
        /// for null first, so unhandled events are ignored instead of throwing.
        /// </summary>
        public IJamThumbnailImageXEvents_OnClickEventHandler m_OnClickDelegate;

        public IJamThumbnailImageXEvents_OnDblClickEventHandler m_OnDblClickDelegate;

        /// <summary>
        /// Cookie identifying this sink's connection point subscription; zero until the connection
        /// is made, and it must be kept to unadvise later.
        /// </summary>
        public int m_dwCookie;

        public void OnClick()
        {
            if (m_OnClickDelegate != null)
            {
                m_OnClickDelegate();
            }
        }

        public void OnDblClick()
        {
            if (m_OnDblClickDelegate != null)
            {
                m_OnDblClickDelegate();
            }
        }

        /// <summary>
        /// Internal constructor: only code in this assembly creates sinks, starting with no
        /// connection and no handlers.
        /// </summary>
        internal IJamThumbnailImageXEvents_SinkHelper()
        {
            m_dwCookie = 0;

            m_OnClickDelegate = null;
            m_OnDblClickDelegate = null;
        }
    }

    /// <summary>
    /// Wrapper class for sink helper IJamFileListXEvents_SinkHelper
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class IJamFileListXEvents_SinkHelper : object, IJamFileListXEvents
    {
        public IJamFileListXEvents_OnCreateColumnsEventHandler m_OnCreateColumnsDelegate;

        public IJamFileListXEvents_OnClickEventHandler m_OnClickDelegate;

        public IJamFileListXEvents_OnDblClickEventHandler m_OnDblClickDelegate;

        public IJamFileListXEvents_OnKeyPressEventHandler m_OnKeyPressDelegate;

        public IJamFileListXEvents_OnResizeEventHandler m_OnResizeDelegate;

        public IJamFileListXEvents_OnColumnDraggedEventHandler m_OnColumnDraggedDelegate;

        public IJamFileListXEvents_OnEndSearchEventHandler m_OnEndSearchDelegate;

        public IJamFileListXEvents_OnSearchProgressEventHandler m_OnSearchProgressDelegate;

        public IJamFileListXEvents_OnAddItemEventHandler m_OnAddItemDelegate;

        public IJamFileListXEvents_OnBeforeShellDropEventHandler m_OnBeforeShellDropDelegate;

        public IJamFileListXEvents_OnOperationEventHandler m_OnOperationDelegate;

        public IJamFileListXEvents_OnMouseLeaveEventHandler m_OnMouseLeaveDelegate;

        public IJamFileListXEvents_OnMouseEnterEventHandler m_OnMouseEnterDelegate;

        public int m_dwCookie;

        public void OnCreateColumns()
        {
            if (m_OnCreateColumnsDelegate != null)
            {
                m_OnCreateColumnsDelegate();
            }
        }

        public void OnClick()
        {
            if (m_OnClickDelegate != null)
            {
                m_OnClickDelegate();
            }
        }

        public void OnDblClick()
        {
            if (m_OnDblClickDelegate != null)
            {
                m_OnDblClickDelegate();
            }
        }

        /// <summary>
        /// The key code is passed by reference so a handler can change or suppress the key before
        /// the component processes it; without a handler it returns unchanged.
        /// </summary>
        public void OnKeyPress(ref short a)
        {
            if (m_OnKeyPressDelegate != null)
            {
                m_OnKeyPressDelegate(ref a);
            }
        }

        public void OnResize()
        {
            if (m_OnResizeDelegate != null)
            {
                m_OnResizeDelegate();
            }
        }

        public void OnColumnDragged()
        {
            if (m_OnColumnDraggedDelegate != null)
            {
                m_OnColumnDraggedDelegate();
            }
        }

        public void OnEndSearch()
        {
            if (m_OnEndSearchDelegate != null)
            {
                m_OnEndSearchDelegate();
            }
        }

        public void OnSearchProgress(string a)
        {
            if (m_OnSearchProgressDelegate != null)
            {
                m_OnSearchProgressDelegate(a);
            }
        }

        /// <summary>
        /// A handler can set b to change the component's decision on adding the item named by a;
        /// with no handler b keeps the value the component passed in.
        /// </summary>
        public void OnAddItem(string a, ref bool b)
        {
            if (m_OnAddItemDelegate != null)
            {
                m_OnAddItemDelegate(a, ref b);
            }
        }

        /// <summary>
        /// Setting c lets a handler affect whether the drop onto target a with file list b goes
        /// ahead; unhandled, c is returned as received.
        /// </summary>
        public void OnBeforeShellDrop(string a, IStrings b, ref bool c)
        {
            if (m_OnBeforeShellDropDelegate != null)
            {
                m_OnBeforeShellDropDelegate(a, b, ref c);
            }
        }

        /// <summary>
        /// The operation kind, affected files and the string argument are only passed on; nothing
        /// is returned to the component.
        /// </summary>
        public void OnOperation(TJamShellOperation a, IStrings b, string c)
        {
            if (m_OnOperationDelegate != null)
            {
                m_OnOperationDelegate(a, b, c);
            }
        }

        public void OnMouseLeave()
        {
            if (m_OnMouseLeaveDelegate != null)
            {
                m_OnMouseLeaveDelegate();
            }
        }

        public void OnMouseEnter()
        {
            if (m_OnMouseEnterDelegate != null)
            {
                m_OnMouseEnterDelegate();
            }
        }

        internal IJamFileListXEvents_SinkHelper()
        {
            m_dwCookie = 0;

            m_OnCreateColumnsDelegate = null;
            m_OnClickDelegate = null;
            m_OnDblClickDelegate = null;
            m_OnKeyPressDelegate = null;
            m_OnResizeDelegate = null;
            m_OnColumnDraggedDelegate = null;
            m_OnEndSearchDelegate = null;
            m_OnSearchProgressDelegate = null;
            m_OnAddItemDelegate = null;
            m_OnBeforeShellDropDelegate = null;
            m_OnOperationDelegate = null;
            m_OnMouseLeaveDelegate = null;
            m_OnMouseEnterDelegate = null;
        }
    }
}
