/*
 * Exposes the shell combo to managed code as one interface that joins the control's methods with
 * five events; each subscription goes through the provider's explicit accessor to the matching
 * add_ or remove_ method.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
  /// <summary>
  /// CoClass lets code write new JamShellCombo() and get a JamShellComboClass instance, so callers
  /// can work through this interface alone.
  /// </summary>
  [ComImport()]
  [Guid("D0C573C9-1E6C-48F6-85D0-4B1EF264CC68")]
  [CoClass(typeof(JamShellComboClass))]
  public interface JamShellCombo : IJamShellComboX, IJamShellComboXEvents_Event
  {
  }

  /// <summary>
  /// ComEventInterface names the source interface and the provider type the runtime creates to
  /// serve subscriptions on these events.
  /// </summary>
  [ComEventInterface(typeof(IJamShellComboXEvents), typeof(IJamShellComboXEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamShellComboXEvents_Event
  {
    event IJamShellComboXEvents_OnChangeEventHandler OnChange;
    event IJamShellComboXEvents_OnClickEventHandler OnClick;
    event IJamShellComboXEvents_OnDropDownEventHandler OnDropDown;
    event IJamShellComboXEvents_OnCloseUpEventHandler OnCloseUp;
    event IJamShellComboXEvents_OnDblClickEventHandler OnDblClick;
  }

  partial class IJamShellComboXEvents_EventProvider
  {
    event IJamShellComboXEvents_OnChangeEventHandler IJamShellComboXEvents_Event.OnChange { add { add_OnChange(value); } remove { remove_OnChange(value); } }
    event IJamShellComboXEvents_OnClickEventHandler IJamShellComboXEvents_Event.OnClick { add { add_OnClick(value); } remove { remove_OnClick(value); } }
    event IJamShellComboXEvents_OnDropDownEventHandler IJamShellComboXEvents_Event.OnDropDown { add { add_OnDropDown(value); } remove { remove_OnDropDown(value); } }
    event IJamShellComboXEvents_OnCloseUpEventHandler IJamShellComboXEvents_Event.OnCloseUp { add { add_OnCloseUp(value); } remove { remove_OnCloseUp(value); } }
    event IJamShellComboXEvents_OnDblClickEventHandler IJamShellComboXEvents_Event.OnDblClick { add { add_OnDblClick(value); } remove { remove_OnDblClick(value); } }
  }
}
