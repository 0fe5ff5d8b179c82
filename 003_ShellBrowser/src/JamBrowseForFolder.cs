/*
 * Wraps a browse-for-folder COM object for .NET. Because of CoClass, writing new
 * JamBrowseForFolder() creates a JamBrowseForFolderClass instance. Its OnChange, OnClose and
 * OnShow subscriptions pass through the event provider, which connects each handler to the
 * object's IJamBrowseForFolderXEvents source interface.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
  [ComImport()]
  [Guid("BE0A654C-CA9F-4328-9BA1-840DDAA2BC13")]
  [CoClass(typeof(JamBrowseForFolderClass))]
  public interface JamBrowseForFolder : IJamBrowseForFolderX, IJamBrowseForFolderXEvents_Event
  {
  }

  [ComEventInterface(typeof(IJamBrowseForFolderXEvents), typeof(IJamBrowseForFolderXEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamBrowseForFolderXEvents_Event
  {
    event IJamBrowseForFolderXEvents_OnChangeEventHandler OnChange;
    event IJamBrowseForFolderXEvents_OnCloseEventHandler OnClose;
    event IJamBrowseForFolderXEvents_OnShowEventHandler OnShow;
  }

  partial class IJamBrowseForFolderXEvents_EventProvider
  {
    /// <summary>
    /// Each accessor only hands the delegate to the provider's matching add_ or remove_ method, so
    /// subscribing through the interface behaves exactly like calling the provider directly.
    /// </summary>
    event IJamBrowseForFolderXEvents_OnChangeEventHandler IJamBrowseForFolderXEvents_Event.OnChange { add { add_OnChange(value); } remove { remove_OnChange(value); } }
    event IJamBrowseForFolderXEvents_OnCloseEventHandler IJamBrowseForFolderXEvents_Event.OnClose { add { add_OnClose(value); } remove { remove_OnClose(value); } }
    event IJamBrowseForFolderXEvents_OnShowEventHandler IJamBrowseForFolderXEvents_Event.OnShow { add { add_OnShow(value); } remove { remove_OnShow(value); } }
  }
}
