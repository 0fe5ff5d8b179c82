/*
 * Hosts a native thumbnail image control and relays only its click and double-click callbacks as
 * .NET events. AttachInterfaces casts the created control into ocx. CreateSink then connects an
 * AxJamThumbnailImageEventMulticaster to the control's event interface and stores the cookie, and
 * DetachSink later disconnects through it. Failures in any of these steps are caught and ignored,
 * leaving the control without events.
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
    [AxHost.ClsidAttribute("{77bd21bc-2142-42ad-8abd-62a98f2d1d36}")]
    [DesignTimeVisibleAttribute(true)]
    public class AxJamThumbnailImage : AxHost
    {

        private ShellBrowser.IJamThumbnailImageX ocx;

        private AxJamThumbnailImageEventMulticaster eventMulticaster;

        /// <summary>
        /// This is null when CreateSink failed; DetachSink's call on it then throws and is caught.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        public AxJamThumbnailImage() :
                base("77bd21bc-2142-42ad-8abd-62a98f2d1d36")
        {
        }

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnClick;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnDblClick;

        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxJamThumbnailImageEventMulticaster(this);
                // If ocx is null because AttachInterfaces failed, this constructor throws and no
                // events are connected.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(ShellBrowser.IJamThumbnailImageXEvents));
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
                this.ocx = ((ShellBrowser.IJamThumbnailImageX)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// Forwards with the sender the multicaster supplied. With no subscribers, the click is
        /// dropped.
        /// </summary>
        internal void RaiseOnOnClick(object sender, System.EventArgs e)
        {
            if ((this.OnClick != null))
            {
                this.OnClick(sender, e);
            }
        }

        internal void RaiseOnOnDblClick(object sender, System.EventArgs e)
        {
            if ((this.OnDblClick != null))
            {
                this.OnDblClick(sender, e);
            }
        }

    }
}
