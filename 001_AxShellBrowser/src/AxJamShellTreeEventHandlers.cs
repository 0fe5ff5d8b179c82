/*
 * Declares the handler delegates for nine shell tree events. Each delegate receives the sender and
 * the matching IJamShellTreeXEvents_ argument object.
 */
using System.Runtime.InteropServices.ComTypes;

namespace AxShellBrowser
{
    using ShellBrowser;

    /// <summary>
    /// A handler for one of these delegates must take that event's own argument class, because the
    /// argument types are distinct classes and are not interchangeable between events.
    /// </summary>
    public delegate void IJamShellTreeXEvents_OnAddFolderEventHandler(object sender, IJamShellTreeXEvents_OnAddFolderEvent e);

    public delegate void IJamShellTreeXEvents_OnContextMenuSelectEventHandler(object sender, IJamShellTreeXEvents_OnContextMenuSelectEvent e);

    public delegate void IJamShellTreeXEvents_OnChangeEventHandler(object sender, IJamShellTreeXEvents_OnChangeEvent e);

    public delegate void IJamShellTreeXEvents_OnCheckStateChangedEventHandler(object sender, IJamShellTreeXEvents_OnCheckStateChangedEvent e);

    public delegate void IJamShellTreeXEvents_OnEditCanceledEventHandler(object sender, IJamShellTreeXEvents_OnEditCanceledEvent e);

    public delegate void IJamShellTreeXEvents_OnKeyPressEventHandler(object sender, IJamShellTreeXEvents_OnKeyPressEvent e);

    public delegate void IJamShellTreeXEvents_OnUpdatedFolderEventHandler(object sender, IJamShellTreeXEvents_OnUpdatedFolderEvent e);

    public delegate void IJamShellTreeXEvents_OnBeforeShellDropEventHandler(object sender, IJamShellTreeXEvents_OnBeforeShellDropEvent e);

    public delegate void IJamShellTreeXEvents_OnOperationEventHandler(object sender, IJamShellTreeXEvents_OnOperationEvent e);
}
