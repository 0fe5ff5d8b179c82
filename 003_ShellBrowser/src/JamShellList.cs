/*
 * Exposes the shell list control to managed code: the combined interface joins its methods with
 * sixteen events, whose subscriptions the provider forwards to per-event add_ and remove_ methods.
 * The provider's Cleanup detaches every remaining sink at once under the instance lock and leaves
 * the provider unconnected, so calling it again does nothing.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
  /// <summary>
  /// CoClass lets callers write new JamShellList() and receive a JamShellListClass, so this
  /// interface is the one to program against.
  /// </summary>
  [ComImport()]
  [Guid("65A4B042-43DE-474A-A3CC-96099507F958")]
  [CoClass(typeof(JamShellListClass))]
  public interface JamShellList : IJamShellList, IJamShellListEvents_Event
  {
  }

  /// <summary>
  /// The runtime creates IJamShellListEvents_EventProvider for these events; FHidden keeps the
  /// interface out of type library browsers and ComVisible(false) keeps it from being exported to
  /// COM.
  /// </summary>
  [ComEventInterface(typeof(IJamShellListEvents), typeof(IJamShellListEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamShellListEvents_Event
  {
    event IJamShellListEvents_OnPopulatedEventHandler OnPopulated;
    event IJamShellListEvents_OnCreateColumnsEventHandler OnCreateColumns;
    event IJamShellListEvents_OnContextMenuSelectEventHandler OnContextMenuSelect;
    event IJamShellListEvents_OnCheckStateChangedEventHandler OnCheckStateChanged;
    event IJamShellListEvents_OnClickEventHandler OnClick;
    event IJamShellListEvents_OnDblClickEventHandler OnDblClick;
    event IJamShellListEvents_OnKeyPressEventHandler OnKeyPress;
    event IJamShellListEvents_OnResizeEventHandler OnResize;
    event IJamShellListEvents_OnColumnDraggedEventHandler OnColumnDragged;
    event IJamShellListEvents_OnPathChangedEventHandler OnPathChanged;
    event IJamShellListEvents_OnAddItemEventHandler OnAddItem;
    event IJamShellListEvents_OnBeforeShellDropEventHandler OnBeforeShellDrop;
    event IJamShellListEvents_OnOperationEventHandler OnOperation;
    event IJamShellListEvents_OnMouseEnterEventHandler OnMouseEnter;
    event IJamShellListEvents_OnMouseLeaveEventHandler OnMouseLeave;
    event IJamShellListEvents_OnBeforeFullRefreshEventHandler OnBeforeFullRefresh;
  }

  partial class IJamShellListEvents_EventProvider
  {
    /// <summary>
    /// Explicit accessors make the add_ and remove_ methods the single path for subscriptions made
    /// through the event interface.
    /// </summary>
    event IJamShellListEvents_OnPopulatedEventHandler IJamShellListEvents_Event.OnPopulated { add { add_OnPopulated(value); } remove { remove_OnPopulated(value); } }
    event IJamShellListEvents_OnCreateColumnsEventHandler IJamShellListEvents_Event.OnCreateColumns { add { add_OnCreateColumns(value); } remove { remove_OnCreateColumns(value); } }
    event IJamShellListEvents_OnContextMenuSelectEventHandler IJamShellListEvents_Event.OnContextMenuSelect { add { add_OnContextMenuSelect(value); } remove { remove_OnContextMenuSelect(value); } }
    event IJamShellListEvents_OnCheckStateChangedEventHandler IJamShellListEvents_Event.OnCheckStateChanged { add { add_OnCheckStateChanged(value); } remove { remove_OnCheckStateChanged(value); } }
    event IJamShellListEvents_OnClickEventHandler IJamShellListEvents_Event.OnClick { add { add_OnClick(value); } remove { remove_OnClick(value); } }
    event IJamShellListEvents_OnDblClickEventHandler IJamShellListEvents_Event.OnDblClick { add { add_OnDblClick(value); } remove { remove_OnDblClick(value); } }
    event IJamShellListEvents_OnKeyPressEventHandler IJamShellListEvents_Event.OnKeyPress { add { add_OnKeyPress(value); } remove { remove_OnKeyPress(value); } }
    event IJamShellListEvents_OnResizeEventHandler IJamShellListEvents_Event.OnResize { add { add_OnResize(value); } remove { remove_OnResize(value); } }
    event IJamShellListEvents_OnColumnDraggedEventHandler IJamShellListEvents_Event.OnColumnDragged { add { add_OnColumnDragged(value); } remove { remove_OnColumnDragged(value); } }
    event IJamShellListEvents_OnPathChangedEventHandler IJamShellListEvents_Event.OnPathChanged { add { add_OnPathChanged(value); } remove { remove_OnPathChanged(value); } }
    event IJamShellListEvents_OnAddItemEventHandler IJamShellListEvents_Event.OnAddItem { add { add_OnAddItem(value); } remove { remove_OnAddItem(value); } }
    event IJamShellListEvents_OnBeforeShellDropEventHandler IJamShellListEvents_Event.OnBeforeShellDrop { add { add_OnBeforeShellDrop(value); } remove { remove_OnBeforeShellDrop(value); } }
    event IJamShellListEvents_OnOperationEventHandler IJamShellListEvents_Event.OnOperation { add { add_OnOperation(value); } remove { remove_OnOperation(value); } }
    event IJamShellListEvents_OnMouseEnterEventHandler IJamShellListEvents_Event.OnMouseEnter { add { add_OnMouseEnter(value); } remove { remove_OnMouseEnter(value); } }
    event IJamShellListEvents_OnMouseLeaveEventHandler IJamShellListEvents_Event.OnMouseLeave { add { add_OnMouseLeave(value); } remove { remove_OnMouseLeave(value); } }
    event IJamShellListEvents_OnBeforeFullRefreshEventHandler IJamShellListEvents_Event.OnBeforeFullRefresh { add { add_OnBeforeFullRefresh(value); } remove { remove_OnBeforeFullRefresh(value); } }

    /// <summary>
    /// Unadvises every sink still connected and releases the connection point.
    /// </summary>
    void Cleanup()
    {
      // lock(this) takes the same monitor as Monitor.Enter(this), so Cleanup cannot interleave
      // with other code that locks this instance.
      lock (this)
      {
        // A null connection point means no connection is held, which includes the state after an
        // earlier Cleanup, so a repeated call returns here.
        if (m_ConnectionPoint == null) return;
        // Each sink is detached with the cookie saved when it was advised; if Unadvise throws, the
        // exception leaves the lock and the fields below keep their values.
        foreach (IJamShellListEvents_SinkHelper helper in m_aEventSinkHelpers) m_ConnectionPoint.Unadvise(helper.m_dwCookie);
        // ReleaseComObject decrements the runtime callable wrapper's reference count for the
        // connection point.
        Marshal.ReleaseComObject(m_ConnectionPoint);
        // Nulling both fields returns the provider to its unconnected state, which the null check
        // above relies on.
        m_ConnectionPoint = null;
        m_aEventSinkHelpers = null;
      }
    }
  }
}
