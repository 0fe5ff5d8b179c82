/*
 * Wraps a path label COM object, created by new JamPathLabel() through CoClass. Its source
 * interface IJamPathLabelEvents declares no members, so the matching event interface exposes no
 * events.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
  [ComImport()]
  [Guid("765448B0-FE0E-4D20-94DA-61A3DA18C3D1")]
  [CoClass(typeof(JamPathLabelClass))]
  public interface JamPathLabel : IJamPathLabel, IJamPathLabelEvents_Event
  {
  }

  [ComImport()]
  [Guid("3EC8749C-49A9-43C5-B54C-B7EE79EB4CAA")]
  [TypeLibType(TypeLibTypeFlags.FDispatchable)]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface IJamPathLabelEvents
  {
  }

  [ComEventInterface(typeof(IJamPathLabelEvents), typeof(IJamPathLabelEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamPathLabelEvents_Event
  {
  }
}
