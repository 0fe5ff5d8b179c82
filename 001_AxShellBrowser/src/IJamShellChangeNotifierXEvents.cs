namespace AxShellBrowser {
    /// <summary>
    /// Raised when the change notifier reports a shell change; the data type has no namespace
    /// import and is resolved within AxShellBrowser.
    /// </summary>
    public delegate void IJamShellChangeNotifierXEvents_OnChangeEventHandler(object sender, IJamShellChangeNotifierXEvents_OnChangeEvent e);
}
