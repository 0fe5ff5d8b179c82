/*
 * Declares the handler delegates for five file list events; each takes the sender and an argument
 * object of the matching IJamFileListXEvents_ class.
 */
using System.Runtime.InteropServices.ComTypes;

namespace AxShellBrowser
{
    using ShellBrowser;

    public delegate void IJamFileListXEvents_OnAddItemEventHandler(object sender, IJamFileListXEvents_OnAddItemEvent e);

    public delegate void IJamFileListXEvents_OnKeyPressEventHandler(object sender, IJamFileListXEvents_OnKeyPressEvent e);

    public delegate void IJamFileListXEvents_OnBeforeShellDropEventHandler(object sender, IJamFileListXEvents_OnBeforeShellDropEvent e);

    public delegate void IJamFileListXEvents_OnOperationEventHandler(object sender, IJamFileListXEvents_OnOperationEvent e);

    public delegate void IJamFileListXEvents_OnSearchProgressEventHandler(object sender, IJamFileListXEvents_OnSearchProgressEvent e);
}
