/*
 * Wraps a path edit COM control. Writing new JamPathEdit() creates a JamPathEditClass instance,
 * whose single OnChange event reaches the IJamPathEditXEvents source interface through the event
 * provider.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
  [ComImport()]
  [Guid("855415B0-C640-4146-B2A9-4FDA5E8D1B98")]
  [CoClass(typeof(JamPathEditClass))]
  public interface JamPathEdit : IJamPathEditX, IJamPathEditXEvents_Event
  {
  }

  [ComEventInterface(typeof(IJamPathEditXEvents), typeof(IJamPathEditXEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamPathEditXEvents_Event
  {
    event IJamPathEditXEvents_OnChangeEventHandler OnChange;
  }

  partial class IJamPathEditXEvents_EventProvider
  {
    /// <summary>
    /// The accessor forwards the handler to add_OnChange or remove_OnChange and nothing more.
    /// </summary>
    event IJamPathEditXEvents_OnChangeEventHandler IJamPathEditXEvents_Event.OnChange { add { add_OnChange(value); } remove { remove_OnChange(value); } }
  }
}
