/*
 * Relays each callback of the IJamShellListEvents interface to a matching public delegate field,
 * turning interface calls into ordinary .NET delegate invocations. Every callback method reads its
 * field into a local, tests it for null and invokes it with the same arguments; with no delegate
 * assigned, the call does nothing. The constructor leaves every delegate null and the integer
 * field at zero, so handlers must be stored in the fields before callbacks can reach them.
 * Parameters passed by ref go straight through, so whatever a handler writes is what the caller
 * reads back.
 */
using System.Runtime.InteropServices;

#pragma warning disable 108


namespace ShellBrowser
{
    /// <summary>
    /// FHidden marks the type as hidden in a type library, and ClassInterfaceType.None means COM
    /// gets no generated class interface, so only the implemented IJamShellListEvents is exposed.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class IJamShellListEvents_SinkHelper : IJamShellListEvents
    {
        public void OnPopulated()
        {
            // The field is public and can be reassigned at any moment, so it is copied once; the
            // null test and the call then use the same delegate, and a field cleared between them
            // cannot cause a NullReferenceException.
            IJamShellListEvents_OnPopulatedEventHandler onPopulatedDelegate = m_OnPopulatedDelegate;
            if (onPopulatedDelegate != null)
            {
                onPopulatedDelegate();
            }
        }

        public void OnCreateColumns()
        {
            IJamShellListEvents_OnCreateColumnsEventHandler onCreateColumnsDelegate = m_OnCreateColumnsDelegate;
            if (onCreateColumnsDelegate != null)
            {
                onCreateColumnsDelegate();
            }
        }

        /// <summary>
        /// Handled is passed by reference, so a handler can set it and the caller sees the new
        /// value; with no handler it keeps whatever value the caller passed in.
        /// </summary>
        public void OnContextMenuSelect(string verb, ref bool Handled)
        {
            IJamShellListEvents_OnContextMenuSelectEventHandler onContextMenuSelectDelegate = m_OnContextMenuSelectDelegate;
            if (onContextMenuSelectDelegate != null)
            {
                onContextMenuSelectDelegate(verb, ref Handled);
            }
        }

        /// <summary>
        /// newState is passed through unchanged as a ShellBrowser.TJamSelectionState, with no range
        /// check, alongside the index and filename.
        /// </summary>
        public void OnCheckStateChanged(int index, string filename, ShellBrowser.TJamSelectionState newState)
        {
            IJamShellListEvents_OnCheckStateChangedEventHandler onCheckStateChangedDelegate = m_OnCheckStateChangedDelegate;
            if (onCheckStateChangedDelegate != null)
            {
                onCheckStateChangedDelegate(index, filename, newState);
            }
        }

        public void OnClick()
        {
            IJamShellListEvents_OnClickEventHandler onClickDelegate = m_OnClickDelegate;
            if (onClickDelegate != null)
            {
                onClickDelegate();
            }
        }

        public void OnDblClick()
        {
            IJamShellListEvents_OnDblClickEventHandler onDblClickDelegate = m_OnDblClickDelegate;
            if (onDblClickDelegate != null)
            {
                onDblClickDelegate();
            }
        }

        /// <summary>
        /// keyCode is a ref short, so a handler may replace the key code before it returns to the
        /// caller.
        /// </summary>
        public void OnKeyPress(ref short keyCode)
        {
            IJamShellListEvents_OnKeyPressEventHandler onKeyPressDelegate = m_OnKeyPressDelegate;
            if (onKeyPressDelegate != null)
            {
                onKeyPressDelegate(ref keyCode);
            }
        }

        public void OnResize()
        {
            IJamShellListEvents_OnResizeEventHandler onResizeDelegate = m_OnResizeDelegate;
            if (onResizeDelegate != null)
            {
                onResizeDelegate();
            }
        }

        public void OnColumnDragged()
        {
            IJamShellListEvents_OnColumnDraggedEventHandler onColumnDraggedDelegate = m_OnColumnDraggedDelegate;
            if (onColumnDraggedDelegate != null)
            {
                onColumnDraggedDelegate();
            }
        }

        public void OnPathChanged()
        {
            IJamShellListEvents_OnPathChangedEventHandler onPathChangedDelegate = m_OnPathChangedDelegate;
            if (onPathChangedDelegate != null)
            {
                onPathChangedDelegate();
            }
        }

        /// <summary>
        /// Allow is only changed if a handler writes it; when m_OnAddItemDelegate is null, the
        /// caller's original value is returned as is.
        /// </summary>
        public void OnAddItem(string filename, ref bool Allow)
        {
            IJamShellListEvents_OnAddItemEventHandler onAddItemDelegate = m_OnAddItemDelegate;
            if (onAddItemDelegate != null)
            {
                onAddItemDelegate(filename, ref Allow);
            }
        }

        /// <summary>
        /// files is forwarded as the same StdVCL.IStrings reference the caller passed, and Allow
        /// flows back by reference as in OnAddItem.
        /// </summary>
        public void OnBeforeShellDrop(string target, StdVCL.IStrings files, ref bool Allow)
        {
            IJamShellListEvents_OnBeforeShellDropEventHandler onBeforeShellDropDelegate = m_OnBeforeShellDropDelegate;
            if (onBeforeShellDropDelegate != null)
            {
                onBeforeShellDropDelegate(target, files, ref Allow);
            }
        }

        /// <summary>
        /// Unlike the drop callback, this one has no ref parameter, so nothing a handler does can
        /// change what the caller gets back.
        /// </summary>
        public void OnOperation(ShellBrowser.TJamShellOperation operation, StdVCL.IStrings files, string target)
        {
            IJamShellListEvents_OnOperationEventHandler onOperationDelegate = m_OnOperationDelegate;
            if (onOperationDelegate != null)
            {
                onOperationDelegate(operation, files, target);
            }
        }

        public void OnMouseEnter()
        {
            IJamShellListEvents_OnMouseEnterEventHandler onMouseEnterDelegate = m_OnMouseEnterDelegate;
            if (onMouseEnterDelegate != null)
            {
                onMouseEnterDelegate();
            }
        }

        public void OnMouseLeave()
        {
            IJamShellListEvents_OnMouseLeaveEventHandler onMouseLeaveDelegate = m_OnMouseLeaveDelegate;
            if (onMouseLeaveDelegate != null)
            {
                onMouseLeaveDelegate();
            }
        }

        /// <summary>
        /// Same null-checked snapshot pattern as the other callbacks, with no arguments.
        /// </summary>
        public void OnBeforeFullRefresh()
        {
            IJamShellListEvents_OnBeforeFullRefreshEventHandler onBeforeFullRefreshDelegate = m_OnBeforeFullRefreshDelegate;
            if (onBeforeFullRefreshDelegate != null)
            {
                onBeforeFullRefreshDelegate();
            }
        }

        /// <summary>
        /// Being internal, only code in this assembly can construct the helper.
        /// </summary>
        internal IJamShellListEvents_SinkHelper()
        {
            // Every field is set explicitly to its default, so a fresh helper ignores all
            // callbacks until delegates are assigned.
            m_dwCookie = 0;
            m_OnPopulatedDelegate = null;
            m_OnCreateColumnsDelegate = null;
            m_OnContextMenuSelectDelegate = null;
            m_OnCheckStateChangedDelegate = null;
            m_OnClickDelegate = null;
            m_OnDblClickDelegate = null;
            m_OnKeyPressDelegate = null;
            m_OnResizeDelegate = null;
            m_OnColumnDraggedDelegate = null;
            m_OnPathChangedDelegate = null;
            m_OnAddItemDelegate = null;
            m_OnBeforeShellDropDelegate = null;
            m_OnOperationDelegate = null;
            m_OnMouseEnterDelegate = null;
            m_OnMouseLeaveDelegate = null;
            m_OnBeforeFullRefreshDelegate = null;
        }

        /// <summary>
        /// Set to zero at construction; no method in this class reads or changes it afterward.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// Each delegate field is public and starts null; assigning or combining delegates here is
        /// the only way a callback reaches a handler, and a multicast delegate runs all of its
        /// targets in order on one call.
        /// </summary>
        public IJamShellListEvents_OnPopulatedEventHandler m_OnPopulatedDelegate;

        public IJamShellListEvents_OnCreateColumnsEventHandler m_OnCreateColumnsDelegate;

        public IJamShellListEvents_OnContextMenuSelectEventHandler m_OnContextMenuSelectDelegate;

        public IJamShellListEvents_OnCheckStateChangedEventHandler m_OnCheckStateChangedDelegate;

        public IJamShellListEvents_OnClickEventHandler m_OnClickDelegate;

        public IJamShellListEvents_OnDblClickEventHandler m_OnDblClickDelegate;

        public IJamShellListEvents_OnKeyPressEventHandler m_OnKeyPressDelegate;

        public IJamShellListEvents_OnResizeEventHandler m_OnResizeDelegate;

        public IJamShellListEvents_OnColumnDraggedEventHandler m_OnColumnDraggedDelegate;

        public IJamShellListEvents_OnPathChangedEventHandler m_OnPathChangedDelegate;

        public IJamShellListEvents_OnAddItemEventHandler m_OnAddItemDelegate;

        public IJamShellListEvents_OnBeforeShellDropEventHandler m_OnBeforeShellDropDelegate;

        public IJamShellListEvents_OnOperationEventHandler m_OnOperationDelegate;

        public IJamShellListEvents_OnMouseEnterEventHandler m_OnMouseEnterDelegate;

        public IJamShellListEvents_OnMouseLeaveEventHandler m_OnMouseLeaveDelegate;

        public IJamShellListEvents_OnBeforeFullRefreshEventHandler m_OnBeforeFullRefreshDelegate;
    }
}
