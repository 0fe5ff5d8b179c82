/*
 * Declares the managed face of the shell tree control: a creatable interface joining its methods
 * with thirteen events, delegate types for eight of them, and explicit accessors on the provider
 * that route subscriptions to add_ and remove_ methods. At run time the control calls the sink
 * helper, which checks its delegate field and invokes these delegates, so the delegate signatures
 * here must match the sink's calls.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
  /// <summary>
  /// CoClass lets new JamShellTree() create a JamShellTreeClass.
  /// </summary>
  [ComImport()]
  [Guid("F247FED1-869D-4F85-985C-E31DCDDE8C32")]
  [CoClass(typeof(JamShellTreeClass))]
  public interface JamShellTree : IJamShellTreeX, IJamShellTreeXEvents_Event
  {
  }

  /// <summary>
  /// ComEventInterface ties this interface to the source interface IJamShellTreeXEvents and to the
  /// provider type the runtime instantiates for subscriptions.
  /// </summary>
  [ComEventInterface(typeof(IJamShellTreeXEvents), typeof(IJamShellTreeXEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamShellTreeXEvents_Event
  {
    event IJamShellTreeXEvents_OnContextMenuSelectEventHandler OnContextMenuSelect;
    event IJamShellTreeXEvents_OnCheckStateChangedEventHandler OnCheckStateChanged;
    event IJamShellTreeXEvents_OnClickEventHandler OnClick;
    event IJamShellTreeXEvents_OnDblClickEventHandler OnDblClick;
    event IJamShellTreeXEvents_OnKeyPressEventHandler OnKeyPress;
    event IJamShellTreeXEvents_OnBeforeShellDropEventHandler OnBeforeShellDrop;
    event IJamShellTreeXEvents_OnAddFolderEventHandler OnAddFolder;
    event IJamShellTreeXEvents_OnEditCanceledEventHandler OnEditCanceled;
    event IJamShellTreeXEvents_OnUpdatedFolderEventHandler OnUpdatedFolder;
    event IJamShellTreeXEvents_OnChangeEventHandler OnChange;
    event IJamShellTreeXEvents_OnOperationEventHandler OnOperation;
    event IJamShellTreeXEvents_OnMouseEnterEventHandler OnMouseEnter;
    event IJamShellTreeXEvents_OnMouseLeaveEventHandler OnMouseLeave;
  }

  /// <summary>
  /// [In, Out] on execute marshals the handler's value back to the control on return; Command
  /// arrives as a BSTR converted to a string.
  /// </summary>
  [ComVisible(false)]
  public delegate void IJamShellTreeXEvents_OnContextMenuSelectEventHandler([In(), MarshalAs(UnmanagedType.BStr)] string Command, [In(), Out()] ref bool execute);

  /// <summary>
  /// ItemIndex, Path and CheckState are input only; nothing the handler changes in them flows back
  /// to the control.
  /// </summary>
  [ComVisible(false)]
  public delegate void IJamShellTreeXEvents_OnCheckStateChangedEventHandler([In()] int ItemIndex, [In(), MarshalAs(UnmanagedType.BStr)] string Path, [In()] TJamSelectionState CheckState);

  /// <summary>
  /// DroppedFiles arrives as a StdVCL.IStrings COM interface, not a managed list, and ExecuteDrop
  /// is marshalled both ways so the handler can answer before the drop.
  /// </summary>
  [ComVisible(false)]
  public delegate void IJamShellTreeXEvents_OnBeforeShellDropEventHandler([In(), MarshalAs(UnmanagedType.BStr)] string DropTarget, [In(), MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings DroppedFiles, [In(), Out()] ref bool ExecuteDrop);

  /// <summary>
  /// ItemFullPath is input only, while CanAdd is marshalled both ways.
  /// </summary>
  [ComVisible(false)]
  public delegate void IJamShellTreeXEvents_OnAddFolderEventHandler([In(), MarshalAs(UnmanagedType.BStr)] string ItemFullPath, [In(), Out()] ref bool CanAdd);

  [ComVisible(false)]
  public delegate void IJamShellTreeXEvents_OnEditCanceledEventHandler([In(), MarshalAs(UnmanagedType.BStr)] string ItemFullPath);

  [ComVisible(false)]
  public delegate void IJamShellTreeXEvents_OnUpdatedFolderEventHandler([In(), MarshalAs(UnmanagedType.BStr)] string ItemFullPath);

  /// <summary>
  /// Path arrives as a BSTR marshalled into a managed string.
  /// </summary>
  [ComVisible(false)]
  public delegate void IJamShellTreeXEvents_OnChangeEventHandler([In(), MarshalAs(UnmanagedType.BStr)] string Path);

  /// <summary>
  /// Operation is a TJamShellOperation value, Files a StdVCL.IStrings interface and Destination a
  /// BSTR; all three are input only.
  /// </summary>
  [ComVisible(false)]
  public delegate void IJamShellTreeXEvents_OnOperationEventHandler([In()] TJamShellOperation Operation, [In(), MarshalAs(UnmanagedType.Interface)] StdVCL.IStrings Files, [In(), MarshalAs(UnmanagedType.BStr)] string Destination);

  partial class IJamShellTreeXEvents_EventProvider
  {
    /// <summary>
    /// Each explicit accessor forwards straight to the provider's add_ or remove_ method for the
    /// same event, so subscribing through IJamShellTreeXEvents_Event and calling those methods
    /// directly behave the same.
    /// </summary>
    event IJamShellTreeXEvents_OnContextMenuSelectEventHandler IJamShellTreeXEvents_Event.OnContextMenuSelect { add { add_OnContextMenuSelect(value); } remove { remove_OnContextMenuSelect(value); } }
    event IJamShellTreeXEvents_OnCheckStateChangedEventHandler IJamShellTreeXEvents_Event.OnCheckStateChanged { add { add_OnCheckStateChanged(value); } remove { remove_OnCheckStateChanged(value); } }
    event IJamShellTreeXEvents_OnClickEventHandler IJamShellTreeXEvents_Event.OnClick { add { add_OnClick(value); } remove { remove_OnClick(value); } }
    event IJamShellTreeXEvents_OnDblClickEventHandler IJamShellTreeXEvents_Event.OnDblClick { add { add_OnDblClick(value); } remove { remove_OnDblClick(value); } }
    event IJamShellTreeXEvents_OnKeyPressEventHandler IJamShellTreeXEvents_Event.OnKeyPress { add { add_OnKeyPress(value); } remove { remove_OnKeyPress(value); } }
    event IJamShellTreeXEvents_OnBeforeShellDropEventHandler IJamShellTreeXEvents_Event.OnBeforeShellDrop { add { add_OnBeforeShellDrop(value); } remove { remove_OnBeforeShellDrop(value); } }
    event IJamShellTreeXEvents_OnAddFolderEventHandler IJamShellTreeXEvents_Event.OnAddFolder { add { add_OnAddFolder(value); } remove { remove_OnAddFolder(value); } }
    event IJamShellTreeXEvents_OnEditCanceledEventHandler IJamShellTreeXEvents_Event.OnEditCanceled { add { add_OnEditCanceled(value); } remove { remove_OnEditCanceled(value); } }
    event IJamShellTreeXEvents_OnUpdatedFolderEventHandler IJamShellTreeXEvents_Event.OnUpdatedFolder { add { add_OnUpdatedFolder(value); } remove { remove_OnUpdatedFolder(value); } }
    event IJamShellTreeXEvents_OnChangeEventHandler IJamShellTreeXEvents_Event.OnChange { add { add_OnChange(value); } remove { remove_OnChange(value); } }
    event IJamShellTreeXEvents_OnOperationEventHandler IJamShellTreeXEvents_Event.OnOperation { add { add_OnOperation(value); } remove { remove_OnOperation(value); } }
    event IJamShellTreeXEvents_OnMouseEnterEventHandler IJamShellTreeXEvents_Event.OnMouseEnter { add { add_OnMouseEnter(value); } remove { remove_OnMouseEnter(value); } }
    event IJamShellTreeXEvents_OnMouseLeaveEventHandler IJamShellTreeXEvents_Event.OnMouseLeave { add { add_OnMouseLeave(value); } remove { remove_OnMouseLeave(value); } }
  }
}
