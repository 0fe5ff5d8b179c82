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

  /// <summary>
  /// The search options object that the file list's SearchOptions property hands out; no member
  /// of it is called here.
  /// </summary>
  [ComImport()]
  [Guid("231E8F95-C76C-40B8-AF29-B58338A6233E")]
  [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
  public interface JamSearchOptions
  {
  }

  [ComEventInterface(typeof(IJamSearchOptionsXEvents), typeof(IJamSearchOptionsXEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamSearchOptionsXEvents_Event
  {
  }
}
