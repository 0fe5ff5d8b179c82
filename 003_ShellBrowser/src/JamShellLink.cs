/*
 * Gives the shell link a creatable managed interface with a single OnChange event, whose
 * subscriptions the provider's explicit accessor passes to add_OnChange and remove_OnChange.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
  /// <summary>
  /// CoClass maps new JamShellLink() to JamShellLinkClass.
  /// </summary>
  [ComImport()]
  [Guid("6C5AEF4E-1B31-4CF2-802C-96A62E11F3F9")]
  [CoClass(typeof(JamShellLinkClass))]
  public interface JamShellLink : IJamShellLinkX, IJamShellLinkXEvents_Event
  {
  }

  [ComEventInterface(typeof(IJamShellLinkXEvents), typeof(IJamShellLinkXEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamShellLinkXEvents_Event
  {
    event IJamShellLinkXEvents_OnChangeEventHandler OnChange;
  }

  partial class IJamShellLinkXEvents_EventProvider
  {
    event IJamShellLinkXEvents_OnChangeEventHandler IJamShellLinkXEvents_Event.OnChange { add { add_OnChange(value); } remove { remove_OnChange(value); } }
  }
}
