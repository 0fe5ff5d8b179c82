/*
 * Makes the thumbnail image control creatable from managed code with two events, OnClick and
 * OnDblClick, each routed by the provider's explicit accessors to its add_ and remove_ methods.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
  /// <summary>
  /// CoClass lets new JamThumbnailImage() create a JamThumbnailImageClass.
  /// </summary>
  [ComImport()]
  [Guid("CFE72B4F-EAFB-472F-8356-53EFA5C68589")]
  [CoClass(typeof(JamThumbnailImageClass))]
  public interface JamThumbnailImage : IJamThumbnailImageX, IJamThumbnailImageXEvents_Event
  {
  }

  /// <summary>
  /// ComEventInterface names the provider the runtime creates for these subscriptions.
  /// </summary>
  [ComEventInterface(typeof(IJamThumbnailImageXEvents), typeof(IJamThumbnailImageXEvents_EventProvider))]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  [ComVisible(false)]
  public interface IJamThumbnailImageXEvents_Event
  {
    event IJamThumbnailImageXEvents_OnClickEventHandler OnClick;
    event IJamThumbnailImageXEvents_OnDblClickEventHandler OnDblClick;
  }

  partial class IJamThumbnailImageXEvents_EventProvider
  {
    event IJamThumbnailImageXEvents_OnClickEventHandler IJamThumbnailImageXEvents_Event.OnClick { add { add_OnClick(value); } remove { remove_OnClick(value); } }
    event IJamThumbnailImageXEvents_OnDblClickEventHandler IJamThumbnailImageXEvents_Event.OnDblClick { add { add_OnDblClick(value); } remove { remove_OnDblClick(value); } }
  }
}
