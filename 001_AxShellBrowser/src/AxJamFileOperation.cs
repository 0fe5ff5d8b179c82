/*
 * Wraps an ActiveX file-operation control in a Windows Forms AxHost so .NET code can set its
 * properties, call its methods and receive its events. AxHost creates the COM object from the
 * class ID. AttachInterfaces then casts it to IJamFileOperation and stores it in ocx, CreateSink
 * registers an event multicaster on the IJamFileOperationEvents connection point, and DetachSink
 * disconnects it. Every public property and method except Enabled checks ocx first, throws
 * InvalidActiveXStateException while it is null, and otherwise forwards the call unchanged.
 * Enabled instead falls back to the host's own value, so it works before the control exists.
 */
using System.ComponentModel;
using System.Runtime.InteropServices;
using StdVCL;
using System;
using System.Windows.Forms;

namespace AxShellBrowser {
    using ShellBrowser;

    /// <summary>
    /// DesignTimeVisible(true) lets the Windows Forms designer show the control, and the Clsid
    /// attribute records the same class ID that the constructor hands to AxHost.
    /// </summary>
    [DesignTimeVisible(true)]
    [AxHost.Clsid("{17a18ab3-6dae-4fcf-affd-99ac25e34f44}")]
    public class AxJamFileOperation : AxHost {
        /// <summary>
        /// The constructor only gives AxHost the class ID. The COM object and ocx come later, so a
        /// constructed wrapper can still have a null ocx.
        /// </summary>
        public AxJamFileOperation()
            : base("17a18ab3-6dae-4fcf-affd-99ac25e34f44") {
        }

        /// <summary>
        /// Every wrapper property follows this shape: with ocx null, the getter or setter throws
        /// InvalidActiveXStateException naming the member and whether it was a get or a set;
        /// otherwise it forwards straight to the control. Browsable(false) hides it from the
        /// property grid, and the Hidden serialization setting keeps the designer from writing its
        /// value into generated code.
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(202)]
        public virtual bool OperationAborted {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("OperationAborted", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OperationAborted;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("OperationAborted", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OperationAborted = value;
            }
        }

        /// <summary>
        /// Destination, Operation and Title carry no Browsable(false), unlike their neighbours, so
        /// they appear in the property grid, yet the designer still does not serialize their
        /// values.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(203)]
        public virtual string Destination {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Destination", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Destination;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Destination", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Destination = value;
            }
        }


        /// <summary>
        /// The TxJamOperationType value passes through unchanged in both directions, and no range
        /// check happens on this side.
        /// </summary>
        [DispId(204), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual TxJamOperationType Operation {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Operation", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Operation;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Operation", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Operation = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(205)]
        public virtual string Title {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Title", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Title;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Title", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Title = value;
            }
        }

        [DispId(206), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual bool ParentBackground {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ParentBackground", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ParentBackground;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ParentBackground", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ParentBackground = value;
            }
        }

        [Browsable(false), DispId(207), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool DoubleBuffered {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DoubleBuffered", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DoubleBuffered;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("DoubleBuffered", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DoubleBuffered = value;
            }
        }

        /// <summary>
        /// AlignDisabled and VisibleDockClientCount have getters only, so assigning them does not
        /// compile; reading them still throws while ocx is null.
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(208)]
        public virtual bool AlignDisabled {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("AlignDisabled", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AlignDisabled;
            }
        }

        [Browsable(false), DispId(209), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int VisibleDockClientCount {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("VisibleDockClientCount", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.VisibleDockClientCount;
            }
        }

        /// <summary>
        /// Enabled overrides the AxHost property and is the one member that does not throw without
        /// a control. The getter asks the control only when ocx is set and PropsValid() returns
        /// true, and in every other case returns base.Enabled.
        /// </summary>
        [Browsable(false), DispId(-514), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override bool Enabled {
            get {
                if (((this.ocx != null)
                            && this.PropsValid())) {
                    return this.ocx.Enabled;
                }
                return base.Enabled;
            }
            set {
                // The host's own value is always set first, so a value assigned before the control
                // exists is still kept by the host. The control is updated as well only when ocx
                // is already available.
                base.Enabled = value;
                if ((this.ocx != null)) {
                    this.ocx.Enabled = value;
                }
            }
        }

        /// <summary>
        /// CtlVisible reads and writes the ActiveX control's Visible flag, which is separate from
        /// the Visible property the host inherits from Control.
        /// </summary>
        [DispId(215), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual bool CtlVisible {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CtlVisible", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Visible;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("CtlVisible", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Visible = value;
            }
        }

        /// <summary>
        /// Each so-prefixed property reads or writes one boolean on the control under its own
        /// dispatch ID. GetOptions and SetOptions further down take the option as a
        /// TJamFileOperationOptions value instead.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(219), Browsable(false)]
        public virtual bool soAllowUndo {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soAllowUndo", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.soAllowUndo;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soAllowUndo", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.soAllowUndo = value;
            }
        }

        [DispId(220), Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool soFilesOnly {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soFilesOnly", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.soFilesOnly;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soFilesOnly", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.soFilesOnly = value;
            }
        }

        [DispId(221), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual bool soNoConfirmation {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soNoConfirmation", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.soNoConfirmation;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soNoConfirmation", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.soNoConfirmation = value;
            }
        }

        [DispId(222), Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool soNoConfirmMkDir {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soNoConfirmMkDir", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.soNoConfirmMkDir;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soNoConfirmMkDir", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.soNoConfirmMkDir = value;
            }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(223)]
        public virtual bool soNoErrorUI {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soNoErrorUI", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.soNoErrorUI;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soNoErrorUI", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.soNoErrorUI = value;
            }
        }

        [DispId(224), Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool soRenameCollision {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soRenameCollision", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.soRenameCollision;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soRenameCollision", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.soRenameCollision = value;
            }
        }

        [DispId(225), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual bool soSilent {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soSilent", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.soSilent;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soSilent", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.soSilent = value;
            }
        }

        [Browsable(false), DispId(226), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool soSimpleProgress {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soSimpleProgress", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.soSimpleProgress;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("soSimpleProgress", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.soSimpleProgress = value;
            }
        }

        /// <summary>
        /// SourceFiles hands over the StdVCL.IStrings reference in both directions without the
        /// wrapper copying it. The setter has no null check of its own, so null is passed to the
        /// control as given.
        /// </summary>
        [Browsable(false), DispId(227), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual StdVCL.IStrings SourceFiles {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("SourceFiles", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SourceFiles;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("SourceFiles", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SourceFiles = value;
            }
        }


        /// <summary>
        /// execute forwards to the control's execute and returns its boolean result unchanged; the
        /// wrapper adds only the null check and no handling of its own for a false result.
        /// </summary>
        public virtual bool execute() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("execute", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.execute();
        }

        /// <summary>
        /// This method and the ones after it, up to SetSubComponent, are plain pass-throughs: one
        /// null check, then the control's method with the same name and arguments.
        /// </summary>
        public virtual int DrawTextBiDiModeFlagsReadingOnly() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("DrawTextBiDiModeFlagsReadingOnly", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.DrawTextBiDiModeFlagsReadingOnly();
        }

        public virtual void InitiateAction() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("InitiateAction", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.InitiateAction();
        }

        public virtual bool IsRightToLeft() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("IsRightToLeft", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.IsRightToLeft();
        }

        public virtual bool UseRightToLeftReading() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("UseRightToLeftReading", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.UseRightToLeftReading();
        }

        public virtual bool UseRightToLeftScrollBar() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("UseRightToLeftScrollBar", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.UseRightToLeftScrollBar();
        }

        public virtual void SetSubComponent(bool isSubComponent) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("SetSubComponent", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetSubComponent(isSubComponent);
        }

        /// <summary>
        /// GetOptions asks the control about one TJamFileOperationOptions flag and returns the
        /// control's boolean answer as is.
        /// </summary>
        public virtual bool GetOptions(TJamFileOperationOptions flag) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("GetOptions", ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetOptions(flag);
        }

        /// <summary>
        /// SetOptions forwards the flag and the include value together; the wrapper does not read
        /// or merge any current options first.
        /// </summary>
        public virtual void SetOptions(TJamFileOperationOptions flag, bool include) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("SetOptions", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetOptions(flag, include);
        }

        /// <summary>
        /// Sink object registered with the control's IJamFileOperationEvents connection point;
        /// CreateSink builds it with a reference back to this wrapper.
        /// </summary>
        AxJamFileOperationEventMulticaster eventMulticaster;

        /// <summary>
        /// Keeps the connection made in CreateSink so that DetachSink can break it; it stays null
        /// if CreateSink failed.
        /// </summary>
        AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// AxHost calls CreateSink to hook up events. Any exception here is swallowed, for example
        /// when ocx is null or the control offers no such connection point. In that case cookie
        /// stays unset and the sink receives no events.
        /// </summary>
        protected override void CreateSink() {
            try {
                this.eventMulticaster = new AxJamFileOperationEventMulticaster(this);
                // The multicaster has to exist before this line because the cookie registers that
                // object as the sink.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(ShellBrowser.IJamFileOperationEvents));
            }
            catch (Exception) {
            }
        }

        /// <summary>
        /// Disconnects the sink when AxHost tears events down. If cookie is null because CreateSink
        /// failed, the resulting exception is caught along with any other.
        /// </summary>
        protected override void DetachSink() {
            try {
                this.cookie.Disconnect();
            }
            catch (Exception) {
            }
        }

        /// <summary>
        /// Typed interface to the live control; it is null until AttachInterfaces succeeds, and
        /// every public member except Enabled refuses to run without it.
        /// </summary>
        IJamFileOperation ocx = null;

        /// <summary>
        /// AxHost calls this after the COM object exists, and the cast stores the typed interface
        /// in ocx. If the cast throws, the exception is swallowed and ocx stays null, so later
        /// member calls throw InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                this.ocx = ((IJamFileOperation)(this.GetOcx()));
            }
            catch (Exception) {
            }
        }
    }
}
