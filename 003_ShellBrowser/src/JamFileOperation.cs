/*
 * Wraps a file operation COM object. The CoClass attribute lets new JamFileOperation() create a
 * JamFileOperationClass instance. Its event source IJamFileOperationEvents declares no members, so
 * IJamFileOperationEvents_Event offers no events to subscribe to.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
  [ComImport()]
  [Guid("B272BD1F-3FE2-4F65-B587-75CEB048D8ED")]
  [CoClass(typeof(JamFileOperationClass))]
  public interface JamFileOperation : IJamFileOperation, IJamFileOperationEvents_Event
  {
  }

  /// <summary>
  /// This dispinterface is the outgoing interface that ComEventInterface below refers to.
  /// </summary>
  [ComImport()]
  [Guid("ACEE7300-BA88-4A46-A634-06408AF5CD1D")]
  [TypeLibType(TypeLibTypeFlags.FDispatchable)]
  [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
  public interface IJamFileOperationEvents
  {
  }

  /// <summary>
  /// No provider accessors are needed here, because this interface declares no events.
  /// </summary>
  [ComEventInterface(typeof(IJamFileOperationEvents), typeof(IJamFileOperationEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamFileOperationEvents_Event
  {
  }
}
