/*
 * Wraps a file list COM control for .NET. Writing new JamFileList() yields a JamFileListClass
 * object through CoClass, combining the IJamFileListX members with thirteen events declared in
 * IJamFileListXEvents_Event. Those events include search progress and search end alongside the
 * mouse, keyboard, column, drop and operation notifications. Subscriptions go through
 * IJamFileListXEvents_EventProvider, which links each delegate to the IJamFileListXEvents source
 * interface. Every event in the interface needs a forwarding accessor pair in the provider for the
 * provider to compile as its implementation.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
  /// <summary>
  /// Client code declares variables of this interface type. CoClass lets the new operator on it
  /// construct JamFileListClass, while the object is still used only through the inherited
  /// interface members.
  /// </summary>
  [ComImport()]
  [Guid("42DDA7D2-E005-4715-AA40-437D1DE167D3")]
  [CoClass(typeof(JamFileListClass))]
  public interface JamFileList : IJamFileListX, IJamFileListXEvents_Event
  {
  }

  /// <summary>
  /// The first type argument is the dispinterface the control calls out on. The second is the
  /// provider class that turns handler additions into connections on that interface.
  /// ComVisible(false) and FHidden keep this managed-side interface out of COM export and type
  /// library listings.
  /// </summary>
  [ComEventInterface(typeof(IJamFileListXEvents), typeof(IJamFileListXEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamFileListXEvents_Event
  {
    event IJamFileListXEvents_OnCreateColumnsEventHandler OnCreateColumns;
    event IJamFileListXEvents_OnClickEventHandler OnClick;
    event IJamFileListXEvents_OnDblClickEventHandler OnDblClick;
    event IJamFileListXEvents_OnKeyPressEventHandler OnKeyPress;
    event IJamFileListXEvents_OnResizeEventHandler OnResize;
    event IJamFileListXEvents_OnColumnDraggedEventHandler OnColumnDragged;
    /// <summary>
    /// OnEndSearch and OnSearchProgress are ordinary subscriptions here. When they are raised is
    /// decided by the control, not by this interface.
    /// </summary>
    event IJamFileListXEvents_OnEndSearchEventHandler OnEndSearch;
    event IJamFileListXEvents_OnSearchProgressEventHandler OnSearchProgress;
    event IJamFileListXEvents_OnAddItemEventHandler OnAddItem;
    event IJamFileListXEvents_OnBeforeShellDropEventHandler OnBeforeShellDrop;
    event IJamFileListXEvents_OnOperationEventHandler OnOperation;
    event IJamFileListXEvents_OnMouseLeaveEventHandler OnMouseLeave;
    event IJamFileListXEvents_OnMouseEnterEventHandler OnMouseEnter;
  }

  partial class IJamFileListXEvents_EventProvider
  {
    /// <summary>
    /// Each accessor forwards the handler unchanged to the provider's add_ or remove_ method. The
    /// explicit implementation exposes these events only through the interface type.
    /// </summary>
    event IJamFileListXEvents_OnCreateColumnsEventHandler IJamFileListXEvents_Event.OnCreateColumns { add { add_OnCreateColumns(value); } remove { remove_OnCreateColumns(value); } }
    event IJamFileListXEvents_OnClickEventHandler IJamFileListXEvents_Event.OnClick { add { add_OnClick(value); } remove { remove_OnClick(value); } }
    event IJamFileListXEvents_OnDblClickEventHandler IJamFileListXEvents_Event.OnDblClick { add { add_OnDblClick(value); } remove { remove_OnDblClick(value); } }
    event IJamFileListXEvents_OnKeyPressEventHandler IJamFileListXEvents_Event.OnKeyPress { add { add_OnKeyPress(value); } remove { remove_OnKeyPress(value); } }
    event IJamFileListXEvents_OnResizeEventHandler IJamFileListXEvents_Event.OnResize { add { add_OnResize(value); } remove { remove_OnResize(value); } }
    event IJamFileListXEvents_OnColumnDraggedEventHandler IJamFileListXEvents_Event.OnColumnDragged { add { add_OnColumnDragged(value); } remove { remove_OnColumnDragged(value); } }
    event IJamFileListXEvents_OnEndSearchEventHandler IJamFileListXEvents_Event.OnEndSearch { add { add_OnEndSearch(value); } remove { remove_OnEndSearch(value); } }
    event IJamFileListXEvents_OnSearchProgressEventHandler IJamFileListXEvents_Event.OnSearchProgress { add { add_OnSearchProgress(value); } remove { remove_OnSearchProgress(value); } }
    event IJamFileListXEvents_OnAddItemEventHandler IJamFileListXEvents_Event.OnAddItem { add { add_OnAddItem(value); } remove { remove_OnAddItem(value); } }
    event IJamFileListXEvents_OnBeforeShellDropEventHandler IJamFileListXEvents_Event.OnBeforeShellDrop { add { add_OnBeforeShellDrop(value); } remove { remove_OnBeforeShellDrop(value); } }
    event IJamFileListXEvents_OnOperationEventHandler IJamFileListXEvents_Event.OnOperation { add { add_OnOperation(value); } remove { remove_OnOperation(value); } }
    event IJamFileListXEvents_OnMouseLeaveEventHandler IJamFileListXEvents_Event.OnMouseLeave { add { add_OnMouseLeave(value); } remove { remove_OnMouseLeave(value); } }
    event IJamFileListXEvents_OnMouseEnterEventHandler IJamFileListXEvents_Event.OnMouseEnter { add { add_OnMouseEnter(value); } remove { remove_OnMouseEnter(value); } }
  }
}
