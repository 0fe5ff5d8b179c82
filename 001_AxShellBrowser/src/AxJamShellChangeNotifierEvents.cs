/*
 * Declares the change notifier's event delegate and its argument class, which keeps the
 * notification kind and two path strings exactly as passed in.
 */
namespace AxShellBrowser {
    public delegate void IJamShellChangeNotifierXEvents_OnChangeEventHandler(object sender, IJamShellChangeNotifierXEvents_OnChangeEvent e);

    public class IJamShellChangeNotifierXEvents_OnChangeEvent
    {
        /// <summary>
        /// The @ prefix lets the keyword event serve as the field and parameter name.
        /// </summary>
        public ShellBrowser.TNotificationEvent @event;
        public string path1;
        public string path2;

        public IJamShellChangeNotifierXEvents_OnChangeEvent(ShellBrowser.TNotificationEvent @event, string path1, string path2)
        {
            this.@event = @event;
            this.path1 = path1;
            this.path2 = path2;
        }
    }
}
