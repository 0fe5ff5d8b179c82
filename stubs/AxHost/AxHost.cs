// Stand-in for ActiveX hosting (System.Windows.Forms.AxHost), which Mono cannot do: its AxHost
// throws as soon as the control's window is made. The wrappers name AxHost unqualified inside
// namespace AxShellBrowser, so this class binds ahead of the Windows Forms one. It is a plain
// Control: when initialised it creates the stand-in control registered for the wrapper's CLSID
// (see StandIns.cs), shows it filling the wrapper, hands it out through GetOcx and connects the
// wrapper's event sink to it. Only the members the wrappers call are here.
namespace AxShellBrowser
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;

    public abstract class AxHost : Control, ISupportInitialize
    {
        private readonly Guid clsid;
        private object ocx;
        private int initDepth;

        protected AxHost(string clsid)
        {
            this.clsid = new Guid(clsid);
        }

        /// <summary>Kept as the designer sets it; the stand-ins have no persisted state to read.</summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public System.Windows.Forms.AxHost.State OcxState { get; set; }

        public void BeginInit()
        {
            initDepth++;
        }

        public void EndInit()
        {
            if (--initDepth <= 0)
            {
                initDepth = 0;
                CreateInstance();
            }
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (initDepth == 0)
            {
                CreateInstance();
            }
        }

        private void CreateInstance()
        {
            if (ocx != null)
            {
                return;
            }
            ocx = StandIns.Create(clsid);
            Control view = ocx as Control;
            if (view != null)
            {
                view.Dock = DockStyle.Fill;
                Controls.Add(view);
            }
            AttachInterfaces();
            CreateSink();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && ocx != null)
            {
                DetachSink();
            }
            base.Dispose(disposing);
        }

        /// <summary>The wrappers override this to forward it to the control.</summary>
        public new virtual bool Enabled
        {
            get { return base.Enabled; }
            set { base.Enabled = value; }
        }

        public object GetOcx()
        {
            return ocx;
        }

        protected bool PropsValid()
        {
            return ocx != null;
        }

        protected virtual void AttachInterfaces()
        {
        }

        protected virtual void CreateSink()
        {
        }

        protected virtual void DetachSink()
        {
        }

        protected void SetAboutBoxDelegate(AboutBoxDelegate d)
        {
        }

        protected static Color GetColorFromOleColor(uint color)
        {
            return ColorTranslator.FromOle((int)color);
        }

        protected static uint GetOleColorFromColor(Color color)
        {
            return (uint)ColorTranslator.ToOle(color);
        }

        protected static Font GetFontFromIFont(object font)
        {
            FontDisp disp = font as FontDisp;
            return disp == null ? null : disp.Font;
        }

        protected static object GetIFontFromFont(Font font)
        {
            return font == null ? null : new FontDisp(font);
        }

        /// <summary>A font handed to a stand-in control in place of an OLE font object.</summary>
        private sealed class FontDisp : stdole.IFontDisp
        {
            public readonly Font Font;

            public FontDisp(Font font)
            {
                Font = font;
            }

            public string Name { get { return Font.Name; } set { throw new NotSupportedException(); } }
            public decimal Size { get { return (decimal)Font.SizeInPoints; } set { throw new NotSupportedException(); } }
            public bool Bold { get { return Font.Bold; } set { throw new NotSupportedException(); } }
            public bool Italic { get { return Font.Italic; } set { throw new NotSupportedException(); } }
            public bool Underline { get { return Font.Underline; } set { throw new NotSupportedException(); } }
            public bool Strikethrough { get { return Font.Strikeout; } set { throw new NotSupportedException(); } }
            public short Weight { get { return (short)(Font.Bold ? 700 : 400); } set { throw new NotSupportedException(); } }
            public short Charset { get { return Font.GdiCharSet; } set { throw new NotSupportedException(); } }
        }

        public delegate void AboutBoxDelegate();

        public enum ActiveXInvokeKind
        {
            MethodInvoke,
            PropertyGet,
            PropertySet
        }

        [AttributeUsage(AttributeTargets.Class, Inherited = false)]
        public sealed class ClsidAttribute : Attribute
        {
            private readonly string val;

            public ClsidAttribute(string clsid)
            {
                val = clsid;
            }

            public string Value
            {
                get { return val; }
            }
        }

        public class InvalidActiveXStateException : Exception
        {
            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
                : base("The ActiveX control is not attached: " + kind + " " + name)
            {
            }
        }

        /// <summary>Connects a wrapper's event sink to a stand-in control that raises events.</summary>
        public class ConnectionPointCookie
        {
            private IEventSource source;
            private object sink;

            public ConnectionPointCookie(object source, object sink, Type eventInterface)
            {
                if (!eventInterface.IsInstanceOfType(sink))
                {
                    throw new InvalidCastException(eventInterface.Name);
                }
                this.source = source as IEventSource;
                this.sink = sink;
                if (this.source != null)
                {
                    this.source.Advise(sink);
                }
            }

            public void Disconnect()
            {
                if (source != null)
                {
                    source.Unadvise(sink);
                    source = null;
                }
            }
        }
    }
}
