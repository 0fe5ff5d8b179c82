/*
 * Hosts a native change-notifier control and exposes its change notification as a .NET event.
 * AxHost drives the lifecycle: AttachInterfaces stores the control's interface in ocx, CreateSink
 * connects a multicaster to the control's event interface, and DetachSink disconnects it.
 * CreateSink depends on ocx already being set. Each step swallows every exception, so a failure
 * leaves the wrapper without events instead of throwing.
 */
namespace AxShellBrowser
{
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;


    /// <summary>
    /// Wrapper with the events its multicaster raises; the CLSID here and in the base constructor
    /// must change together.
    /// </summary>
    [AxHost.ClsidAttribute("{4dc01cea-d6ba-4a2b-b0bf-479e6cd0dcb1}")]
    [DesignTimeVisibleAttribute(true)]
    public class AxJamShellChangeNotifier : AxHost
    {

        private ShellBrowser.IJamShellChangeNotifierX ocx;

        private AxJamShellChangeNotifierEventMulticaster eventMulticaster;

        /// <summary>
        /// DetachSink disconnects through this. It stays null if CreateSink failed; Disconnect then
        /// throws, and the catch ignores it.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        public AxJamShellChangeNotifier() :
                base("4dc01cea-d6ba-4a2b-b0bf-479e6cd0dcb1")
        {
        }

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event IJamShellChangeNotifierXEvents_OnChangeEventHandler OnChange;

        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxJamShellChangeNotifierEventMulticaster(this);
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(ShellBrowser.IJamShellChangeNotifierXEvents));
            }
            catch (System.Exception)
            {
            }
        }

        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (System.Exception)
            {
            }
        }

        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = ((ShellBrowser.IJamShellChangeNotifierX)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// The multicaster calls this. With no subscribers, the change is dropped.
        /// </summary>
        internal void RaiseOnOnChange(object sender, IJamShellChangeNotifierXEvents_OnChangeEvent e)
        {
            if ((this.OnChange != null))
            {
                this.OnChange(sender, e);
            }
        }

    }
}
