/*
 * Declares a dual COM interface with two hidden members that read and set, one TNotificationEvent
 * value at a time, which events the change notifier includes.
 */
using System;
using System.Runtime.InteropServices;
using StdVCL;
using stdole;

namespace ShellBrowser
{
  [ComImport, Guid("660557CE-C513-4919-BC7E-A2FF3FB8F9E9"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
  public interface IJamShellChangeNotifierX
  {
    [DispId(204)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    bool GetNotificationEvent([In] TNotificationEvent Event);

    /// <summary>
    /// Include is the bool passed with the event value; hidden from type-library browsers like its
    /// getter.
    /// </summary>
    [DispId(206)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    void SetNotificationEvent([In] TNotificationEvent Event, [In] bool Include);
  }
}
