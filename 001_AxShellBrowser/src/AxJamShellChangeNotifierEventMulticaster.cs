/*
 * Forwards the notifier control's OnChange COM event to the owning AxJamShellChangeNotifier. The
 * notification kind and both paths go into one event object, which is passed with the wrapper as
 * sender.
 */
namespace AxShellBrowser
{
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxJamShellChangeNotifierEventMulticaster : ShellBrowser.IJamShellChangeNotifierXEvents
    {

        private AxJamShellChangeNotifier parent;

        public AxJamShellChangeNotifierEventMulticaster(AxJamShellChangeNotifier parent)
        {
            this.parent = parent;
        }


        public virtual void OnChange(ShellBrowser.TNotificationEvent Event, string path1, string path2)
        {
            // Arguments are copied in their received order, with no checks or conversion.
            IJamShellChangeNotifierXEvents_OnChangeEvent e = new IJamShellChangeNotifierXEvents_OnChangeEvent(Event, path1, path2);
            parent.RaiseOnOnChange(parent, e);
        }
    }
}
