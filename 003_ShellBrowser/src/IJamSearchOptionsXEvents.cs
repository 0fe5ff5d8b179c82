using System.Runtime.InteropServices;

namespace ShellBrowser
{
  [ComImport()]
  [Guid("AB57DBA8-6F34-4E2E-9835-D37ED3CD8B0C")]
  [TypeLibType(TypeLibTypeFlags.FDispatchable)]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface IJamSearchOptionsXEvents
  {
  }

  [ComEventInterface(typeof(IJamSearchOptionsXEvents), typeof(IJamSearchOptionsXEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamSearchOptionsXEvents_Event
  {
  }
}
