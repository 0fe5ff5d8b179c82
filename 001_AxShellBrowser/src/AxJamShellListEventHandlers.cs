namespace AxShellBrowser {
    using ShellBrowser;
    using System.Runtime.InteropServices.ComTypes;

    /// <summary>
    /// Handler types for the shell list control's events; the data classes they carry are in
    /// AxJamShellListEventArgs.cs, in this namespace.
    /// </summary>
    public delegate void IJamShellListEvents_OnAddItemEventHandler(object sender, IJamShellListEvents_OnAddItemEvent e);

    public delegate void IJamShellListEvents_OnContextMenuSelectEventHandler(object sender, IJamShellListEvents_OnContextMenuSelectEvent e);

    public delegate void IJamShellListEvents_OnCheckStateChangedEventHandler(object sender, IJamShellListEvents_OnCheckStateChangedEvent e);

    public delegate void IJamShellListEvents_OnKeyPressEventHandler(object sender, IJamShellListEvents_OnKeyPressEvent e);

    /// <summary>
    /// The drop handler can veto or allow a shell drop through its event data.
    /// </summary>
    public delegate void IJamShellListEvents_OnBeforeShellDropEventHandler(object sender, IJamShellListEvents_OnBeforeShellDropEvent e);

    public delegate void IJamShellListEvents_OnOperationEventHandler(object sender, IJamShellListEvents_OnOperationEvent e);
}
