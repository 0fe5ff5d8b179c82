/*
 * Wraps a folder combo box COM control. The CoClass attribute makes new JamFolderCombo() produce a
 * JamFolderComboClass instance that carries the IJamFolderComboX members and six events. Those
 * events cover change, key press, drop-down, close-up, click and double-click.
 * IJamFolderComboXEvents_EventProvider implements them by passing each delegate to its add_ or
 * remove_ method, which links it to the IJamFolderComboXEvents source interface.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
  [ComImport()]
  [Guid("0ECFE691-0D21-41DC-A3BB-111965B3C123")]
  [CoClass(typeof(JamFolderComboClass))]
  public interface JamFolderCombo : IJamFolderComboX, IJamFolderComboXEvents_Event
  {
  }

  [ComEventInterface(typeof(IJamFolderComboXEvents), typeof(IJamFolderComboXEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamFolderComboXEvents_Event
  {
    event IJamFolderComboXEvents_OnChangeEventHandler OnChange;
    event IJamFolderComboXEvents_OnKeyPressEventHandler OnKeyPress;
    event IJamFolderComboXEvents_OnDropDownEventHandler OnDropDown;
    event IJamFolderComboXEvents_OnDblClickEventHandler OnDblClick;
    event IJamFolderComboXEvents_OnCloseUpEventHandler OnCloseUp;
    event IJamFolderComboXEvents_OnClickEventHandler OnClick;
  }

  partial class IJamFolderComboXEvents_EventProvider
  {
    /// <summary>
    /// Each pair only forwards to the provider. A new event declared in the interface needs its own
    /// pair here, otherwise the provider stops implementing IJamFolderComboXEvents_Event.
    /// </summary>
    event IJamFolderComboXEvents_OnChangeEventHandler IJamFolderComboXEvents_Event.OnChange { add { add_OnChange(value); } remove { remove_OnChange(value); } }
    event IJamFolderComboXEvents_OnKeyPressEventHandler IJamFolderComboXEvents_Event.OnKeyPress { add { add_OnKeyPress(value); } remove { remove_OnKeyPress(value); } }
    event IJamFolderComboXEvents_OnDropDownEventHandler IJamFolderComboXEvents_Event.OnDropDown { add { add_OnDropDown(value); } remove { remove_OnDropDown(value); } }
    event IJamFolderComboXEvents_OnDblClickEventHandler IJamFolderComboXEvents_Event.OnDblClick { add { add_OnDblClick(value); } remove { remove_OnDblClick(value); } }
    event IJamFolderComboXEvents_OnCloseUpEventHandler IJamFolderComboXEvents_Event.OnCloseUp { add { add_OnCloseUp(value); } remove { remove_OnCloseUp(value); } }
    event IJamFolderComboXEvents_OnClickEventHandler IJamFolderComboXEvents_Event.OnClick { add { add_OnClick(value); } remove { remove_OnClick(value); } }
  }
}
