/*
 * Wraps a drive list COM control for .NET code. The CoClass attribute makes new JamDriveList()
 * create a JamDriveListClass object, and the returned reference exposes both the IJamDriveList
 * members and twelve events. The events are mapped to the IJamDriveListEvents source interface
 * through the event provider. Its partial class implements each event explicitly by forwarding the
 * delegate to an add_ or remove_ method of the same name. Adding an event therefore takes a
 * declaration in IJamDriveListEvents_Event and a matching accessor pair in the provider; without
 * both, the provider no longer implements the interface and the build fails.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
  /// <summary>
  /// This interface is the type client code holds. It needs no members of its own because it
  /// inherits the control's methods from IJamDriveList and its events from
  /// IJamDriveListEvents_Event.
  /// </summary>
  [ComImport()]
  [Guid("F4477D13-740B-4F2D-A3AF-3F745354429A")]
  [CoClass(typeof(JamDriveListClass))]
  public interface JamDriveList : IJamDriveList, IJamDriveListEvents_Event
  {
  }

  /// <summary>
  /// ComEventInterface names the COM source interface first and the provider class second. The
  /// runtime uses the provider to hook managed handlers to the object's outgoing calls.
  /// ComVisible(false) keeps this managed-only view out of COM exports, and FHidden marks it hidden
  /// in the type library.
  /// </summary>
  [ComEventInterface(typeof(IJamDriveListEvents), typeof(IJamDriveListEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamDriveListEvents_Event
  {
    event IJamDriveListEvents_OnAddPathEventHandler OnAddPath;
    event IJamDriveListEvents_OnCreateColumnsEventHandler OnCreateColumns;
    event IJamDriveListEvents_OnCheckStateChangedEventHandler OnCheckStateChanged;
    event IJamDriveListEvents_OnMouseEnterEventHandler OnMouseEnter;
    event IJamDriveListEvents_OnMouseLeaveEventHandler OnMouseLeave;
    event IJamDriveListEvents_OnClickEventHandler OnClick;
    event IJamDriveListEvents_OnDblClickEventHandler OnDblClick;
    event IJamDriveListEvents_OnKeyPressEventHandler OnKeyPress;
    event IJamDriveListEvents_OnResizeEventHandler OnResize;
    event IJamDriveListEvents_OnColumnDraggedEventHandler OnColumnDragged;
    event IJamDriveListEvents_OnBeforeShellDropEventHandler OnBeforeShellDrop;
    event IJamDriveListEvents_OnOperationEventHandler OnOperation;
  }

  partial class IJamDriveListEvents_EventProvider
  {
    /// <summary>
    /// The accessors are explicit interface implementations, so these events are reachable only
    /// through an IJamDriveListEvents_Event reference, such as a JamDriveList variable, and not
    /// through the provider type itself.
    /// </summary>
    event IJamDriveListEvents_OnAddPathEventHandler IJamDriveListEvents_Event.OnAddPath { add { add_OnAddPath(value); } remove { remove_OnAddPath(value); } }
    event IJamDriveListEvents_OnCreateColumnsEventHandler IJamDriveListEvents_Event.OnCreateColumns { add { add_OnCreateColumns(value); } remove { remove_OnCreateColumns(value); } }
    event IJamDriveListEvents_OnCheckStateChangedEventHandler IJamDriveListEvents_Event.OnCheckStateChanged { add { add_OnCheckStateChanged(value); } remove { remove_OnCheckStateChanged(value); } }
    event IJamDriveListEvents_OnMouseEnterEventHandler IJamDriveListEvents_Event.OnMouseEnter { add { add_OnMouseEnter(value); } remove { remove_OnMouseEnter(value); } }
    event IJamDriveListEvents_OnMouseLeaveEventHandler IJamDriveListEvents_Event.OnMouseLeave { add { add_OnMouseLeave(value); } remove { remove_OnMouseLeave(value); } }
    event IJamDriveListEvents_OnClickEventHandler IJamDriveListEvents_Event.OnClick { add { add_OnClick(value); } remove { remove_OnClick(value); } }
    event IJamDriveListEvents_OnDblClickEventHandler IJamDriveListEvents_Event.OnDblClick { add { add_OnDblClick(value); } remove { remove_OnDblClick(value); } }
    event IJamDriveListEvents_OnKeyPressEventHandler IJamDriveListEvents_Event.OnKeyPress { add { add_OnKeyPress(value); } remove { remove_OnKeyPress(value); } }
    event IJamDriveListEvents_OnResizeEventHandler IJamDriveListEvents_Event.OnResize { add { add_OnResize(value); } remove { remove_OnResize(value); } }
    event IJamDriveListEvents_OnColumnDraggedEventHandler IJamDriveListEvents_Event.OnColumnDragged { add { add_OnColumnDragged(value); } remove { remove_OnColumnDragged(value); } }
    event IJamDriveListEvents_OnBeforeShellDropEventHandler IJamDriveListEvents_Event.OnBeforeShellDrop { add { add_OnBeforeShellDrop(value); } remove { remove_OnBeforeShellDrop(value); } }
    event IJamDriveListEvents_OnOperationEventHandler IJamDriveListEvents_Event.OnOperation { add { add_OnOperation(value); } remove { remove_OnOperation(value); } }
  }
}
