/*
 * Hosts a native shell-link control and surfaces its change callback as the parameterless OnChange
 * event. AttachInterfaces casts the created control to its interface, CreateSink connects a
 * multicaster to that interface's event source, and DetachSink disconnects it again.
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
    [AxHost.ClsidAttribute("{a8b02dca-7648-46d6-95a8-b84ec80ca49d}")]
    [DesignTimeVisibleAttribute(true)]
    public class AxJamShellLink : AxHost
    {

        private ShellBrowser.IJamShellLinkX ocx;

        private AxJamShellLinkEventMulticaster eventMulticaster;

        private AxHost.ConnectionPointCookie cookie;

        public AxJamShellLink() :
                base("a8b02dca-7648-46d6-95a8-b84ec80ca49d")
        {
        }

        /// <summary>
        /// Synchronized makes the add and remove accessors lock on this instance, so handlers
        /// subscribed from several threads are not lost.
        /// </summary>
        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnChange;

        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxJamShellLinkEventMulticaster(this);
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(ShellBrowser.IJamShellLinkXEvents));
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
                // If the cast throws, the catch leaves ocx null, and the later CreateSink fails
                // silently, so no events are connected.
                this.ocx = ((ShellBrowser.IJamShellLinkX)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// With no subscribers, the notification is dropped.
        /// </summary>
        internal void RaiseOnOnChange(object sender, System.EventArgs e)
        {
            if ((this.OnChange != null))
            {
                this.OnChange(sender, e);
            }
        }

    }
}
