/*
 * Two event sink classes receive calls through the IJamThumbnailImageXEvents and
 * IJamFileListXEvents interfaces and forward each one to a matching public delegate field. Each
 * event method checks its delegate for null and calls it with the same arguments only when one is
 * set, so an event with no delegate assigned does nothing. Parameters passed by ref go straight
 * through to the delegate, which lets a handler's change reach whoever raised the event. Each
 * class also holds a public integer cookie, which its internal constructor sets to zero along with
 * every delegate field.
 */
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
        /// Calls to OnClick go to this delegate; while it is null, OnClick returns without effect.
        /// </summary>
        public IJamThumbnailImageXEvents_OnClickEventHandler m_OnClickDelegate;

        public IJamThumbnailImageXEvents_OnDblClickEventHandler m_OnDblClickDelegate;

        /// <summary>
        /// Public integer that the constructor sets to zero; code in this class does not read or
        /// change it afterwards.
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
        /// The constructor is internal, so only code in this assembly can create a sink; each new
        /// sink starts with no handlers attached and the cookie at zero.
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
        /// <summary>
        /// Each delegate field below pairs with the event method of the same name and is public, so
        /// outside code attaches or replaces a handler by assigning the field directly.
        /// </summary>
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

        /// <summary>
        /// As in the thumbnail sink, this cookie starts at zero and nothing in this class reads it.
        /// </summary>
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
        /// key is passed by ref to the delegate, so a handler that sets it, say to 0, hands 0 back
        /// to whoever raised OnKeyPress; with no handler key comes back unchanged.
        /// </summary>
        public void OnKeyPress(ref short key)
        {
            if (m_OnKeyPressDelegate != null)
            {
                m_OnKeyPressDelegate(ref key);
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

        /// <summary>
        /// The path is passed to the handler as received; no check is made on it here.
        /// </summary>
        public void OnSearchProgress(string path)
        {
            if (m_OnSearchProgressDelegate != null)
            {
                m_OnSearchProgressDelegate(path);
            }
        }

        /// <summary>
        /// A handler can set canAdd to change the component's decision on adding the item named by
        /// itemFullPath; with no handler canAdd keeps the value the component passed in.
        /// </summary>
        public void OnAddItem(string itemFullPath, ref bool canAdd)
        {
            if (m_OnAddItemDelegate != null)
            {
                m_OnAddItemDelegate(itemFullPath, ref canAdd);
            }
        }

        /// <summary>
        /// Setting executeDrop lets a handler affect whether the drop onto dropTarget with file list
        /// droppedFiles goes ahead; unhandled, executeDrop is returned as received.
        /// </summary>
        public void OnBeforeShellDrop(string dropTarget, IStrings droppedFiles, ref bool executeDrop)
        {
            if (m_OnBeforeShellDropDelegate != null)
            {
                m_OnBeforeShellDropDelegate(dropTarget, droppedFiles, ref executeDrop);
            }
        }

        /// <summary>
        /// operation, files and destination reach the handler as received; unlike OnAddItem and
        /// OnBeforeShellDrop, nothing here is passed by ref, so the handler cannot send a result
        /// back through this call.
        /// </summary>
        public void OnOperation(TJamShellOperation operation, IStrings files, string destination)
        {
            if (m_OnOperationDelegate != null)
            {
                m_OnOperationDelegate(operation, files, destination);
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
            // All thirteen delegate fields start null, so until a handler is assigned, every event
            // method on this sink is a no-op.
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
