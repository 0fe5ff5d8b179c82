/*
 * Makes the change notifier creatable and subscribable from managed code: the combined interface
 * joins the control's methods to its OnChange event, and subscribing routes through the provider's
 * explicit accessor to add_OnChange, which advises one sink per handler.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
  [ComImport()]
  [Guid("660557CE-C513-4919-BC7E-A2FF3FB8F9E9")]
  [CoClass(typeof(JamShellChangeNotifierClass))]
  public interface JamShellChangeNotifier : IJamShellChangeNotifierX, IJamShellChangeNotifierXEvents_Event
  {
  }

  [ComEventInterface(typeof(IJamShellChangeNotifierXEvents), typeof(IJamShellChangeNotifierXEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamShellChangeNotifierXEvents_Event
  {
    event IJamShellChangeNotifierXEvents_OnChangeEventHandler OnChange;
  }

  partial class IJamShellChangeNotifierXEvents_EventProvider
  {
    event IJamShellChangeNotifierXEvents_OnChangeEventHandler IJamShellChangeNotifierXEvents_Event.OnChange { add { add_OnChange(value); } remove { remove_OnChange(value); } }
  }
}
