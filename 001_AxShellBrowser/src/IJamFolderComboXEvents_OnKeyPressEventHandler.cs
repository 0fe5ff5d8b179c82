/*
 * Declares the handler delegate for the folder combo's key press event.
 */
namespace AxShellBrowser {
    using ShellBrowser;
    using System.Runtime.InteropServices.ComTypes;

    public delegate void IJamFolderComboXEvents_OnKeyPressEventHandler(object sender, IJamFolderComboXEvents_OnKeyPressEvent e);
}
