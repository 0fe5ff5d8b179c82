/*
 * Wraps a selection list COM control created by new JamSelectionList() through CoClass. It exposes
 * OnCompletedCalculateFiles and OnChange, which the event provider connects to the
 * IJamSelectionListXEvents source interface.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
  [ComImport()]
  [Guid("2E0381C8-14B0-4FAE-BA29-909832DBF9E3")]
  [CoClass(typeof(JamSelectionListClass))]
  public interface JamSelectionList : IJamSelectionListX, IJamSelectionListXEvents_Event
  {
  }

  [ComEventInterface(typeof(IJamSelectionListXEvents), typeof(IJamSelectionListXEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamSelectionListXEvents_Event
  {
    event IJamSelectionListXEvents_OnCompletedCalculateFilesEventHandler OnCompletedCalculateFiles;
    event IJamSelectionListXEvents_OnChangeEventHandler OnChange;
  }

  partial class IJamSelectionListXEvents_EventProvider
  {
    /// <summary>
    /// Both accessor pairs forward the delegate unchanged to the provider's add_ and remove_
    /// methods. They are reachable only through the IJamSelectionListXEvents_Event interface.
    /// </summary>
    event IJamSelectionListXEvents_OnCompletedCalculateFilesEventHandler IJamSelectionListXEvents_Event.OnCompletedCalculateFiles { add { add_OnCompletedCalculateFiles(value); } remove { remove_OnCompletedCalculateFiles(value); } }
    event IJamSelectionListXEvents_OnChangeEventHandler IJamSelectionListXEvents_Event.OnChange { add { add_OnChange(value); } remove { remove_OnChange(value); } }
  }
}
