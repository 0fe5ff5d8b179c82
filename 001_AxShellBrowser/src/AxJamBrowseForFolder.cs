/*
 * Hosts an ActiveX control through AxHost and passes three of its events on as .NET events. AxHost
 * calls AttachInterfaces to cast the created control into ocx. It then calls CreateSink, which
 * connects a multicaster to the control's event interface through a cookie. The multicaster
 * reaches the internal RaiseOn methods, and those invoke any subscribers. DetachSink disconnects
 * the cookie when the sink is torn down.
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
    [AxHost.ClsidAttribute("{711b0461-6ed5-40f4-9e23-d6befe08aeed}")]
    [DesignTimeVisibleAttribute(true)]
    public class AxJamBrowseForFolder : AxHost
    {

        /// <summary>
        /// Null until AttachInterfaces succeeds; CreateSink hands it to the connection point, so it
        /// has to be set before the sink is created.
        /// </summary>
        private ShellBrowser.IJamBrowseForFolderX ocx;

        private AxJamBrowseForFolderEventMulticaster eventMulticaster;

        private AxHost.ConnectionPointCookie cookie;

        public AxJamBrowseForFolder() :
                base("711b0461-6ed5-40f4-9e23-d6befe08aeed")
        {
        }

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnChange;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnClose;

        [method: MethodImpl(MethodImplOptions.Synchronized)]
        public event System.EventHandler OnShow;

        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxJamBrowseForFolderEventMulticaster(this);
                // If opening the connection point throws, the exception is swallowed and cookie
                // stays null, so none of the three events is ever raised.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(ShellBrowser.IJamBrowseForFolderXEvents));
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
                this.ocx = ((ShellBrowser.IJamBrowseForFolderX)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }

        internal void RaiseOnOnChange(object sender, System.EventArgs e)
        {
            // With no subscribers, the event from the control is dropped.
            if ((this.OnChange != null))
            {
                this.OnChange(sender, e);
            }
        }

        internal void RaiseOnOnClose(object sender, System.EventArgs e)
        {
            if ((this.OnClose != null))
            {
                this.OnClose(sender, e);
            }
        }

        internal void RaiseOnOnShow(object sender, System.EventArgs e)
        {
            if ((this.OnShow != null))
            {
                this.OnShow(sender, e);
            }
        }

    }
}
