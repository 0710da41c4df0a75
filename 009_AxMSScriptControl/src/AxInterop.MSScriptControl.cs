/*
 * Wraps the scripting COM control in a Windows Forms AxHost so .NET code can set its language,
 * load code, evaluate expressions, run procedures and receive its Timeout and Error events. Every
 * property and method checks the ocx field and then forwards the call to the COM interface. On
 * Windows, AxHost fills ocx through AttachInterfaces and connects the event sink in CreateSink;
 * off Windows, the constructor creates the class directly and no window handle is made. COM events
 * enter through AxScriptControlEventMulticaster, which calls back into the control's Raise methods
 * to invoke the handlers subscribed to TimeoutEvent and ErrorEvent.
 */
namespace AxMSScriptControl {
    
    /// <summary>
    /// The CLSID in this attribute and the string passed to the base constructor name the same COM
    /// class, so a change to one must be made to both.
    /// </summary>
    [System.ComponentModel.DesignTimeVisibleAttribute(true)]
    [System.Windows.Forms.AxHost.ClsidAttribute("{0e59f1d5-1fbe-11d0-8ff2-00a0d10038bc}")]
    public class AxScriptControl : System.Windows.Forms.AxHost {
        /// <summary>
        /// Null until AttachInterfaces succeeds (off Windows it is set in the constructor). Each member checks it first, so calls made before
        /// the control is created fail with a clear ActiveX state error rather than a
        /// NullReferenceException.
        /// </summary>
        private MSScriptControl.IScriptControl ocx;
        /// <summary>
        /// Sink object handed to the connection point in CreateSink; the COM source calls its
        /// Timeout and Error methods, which route back to this control.
        /// </summary>
        private AxScriptControlEventMulticaster eventMulticaster;
        /// <summary>
        /// Connection made in CreateSink and broken in DetachSink; it stays null if CreateSink
        /// threw before assigning it.
        /// </summary>
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        
        public AxScriptControl() : 
                base("0e59f1d5-1fbe-11d0-8ff2-00a0d10038bc") {
            // Wires the designer's About box to _AboutBox, which throws
            // InvalidActiveXStateException while ocx is still null.
            this.SetAboutBoxDelegate(new System.Windows.Forms.AxHost.AboutBoxDelegate(this._AboutBox));
            // Off Windows there is no COM: the stand-in's class is the control, with no window.
            if (offWindows) this.ocx = new MSScriptControl.ScriptControlClass();
        }

        /// <summary>
        /// Evaluated once, before any constructor runs; any platform other than Win32NT, including
        /// the older Win32S and Win32Windows values, counts as off Windows here.
        /// </summary>
        private static readonly bool offWindows = System.Environment.OSVersion.Platform != System.PlatformID.Win32NT;

        protected override void CreateHandle() {
            // Skipping the base call means no window handle is created off Windows, and so no
            // native window is made there.
            if (!offWindows) base.CreateHandle();
        }

        // With no window off Windows, Mono's AxHost would fail on every key its form passes on.
        protected override bool ProcessMnemonic(char charCode) {
            // Off Windows this returns false without calling the base, so the key is reported as
            // not handled; on Windows the base result is returned unchanged.
            return !offWindows && base.ProcessMnemonic(charCode);
        }
        
        /// <summary>
        /// Each property below follows the same pattern: throw InvalidActiveXStateException naming
        /// the member and access kind if ocx is null, otherwise read or write the COM member.
        /// Hidden keeps the Windows Forms designer from writing the value into form code, so it
        /// must be set at run time.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(1500)]
        public virtual string Language {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Language", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Language;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Language", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Language = value;
            }
        }
        
        /// <summary>
        /// Exposed as CtlState but forwards to ocx.State; BrowsableAttribute(false) also hides it
        /// from the property grid.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(1501)]
        [System.ComponentModel.BrowsableAttribute(false)]
        public virtual MSScriptControl.ScriptControlStates CtlState {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CtlState", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.State;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CtlState", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.State = value;
            }
        }
        
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(1502)]
        [System.ComponentModel.BrowsableAttribute(false)]
        public virtual int SitehWnd {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SitehWnd", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SitehWnd;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SitehWnd", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SitehWnd = value;
            }
        }
        
        /// <summary>
        /// The property takes the name Timeout, so the matching event is declared as TimeoutEvent,
        /// since C# does not allow a property and an event with the same name in one class.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(1503)]
        public virtual int Timeout {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Timeout", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Timeout;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Timeout", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Timeout = value;
            }
        }
        
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(1504)]
        public virtual bool AllowUI {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AllowUI", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AllowUI;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AllowUI", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AllowUI = value;
            }
        }
        
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(1505)]
        public virtual bool UseSafeSubset {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("UseSafeSubset", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UseSafeSubset;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("UseSafeSubset", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UseSafeSubset = value;
            }
        }
        
        /// <summary>
        /// Modules and the getters after it are read-only; each one returns the COM object that ocx
        /// gives back, without wrapping it.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(1506)]
        [System.ComponentModel.BrowsableAttribute(false)]
        public virtual MSScriptControl.Modules Modules {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Modules", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Modules;
            }
        }
        
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(1507)]
        [System.ComponentModel.BrowsableAttribute(false)]
        public virtual MSScriptControl.Error Error {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Error", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Error;
            }
        }
        
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(1000)]
        public virtual object CodeObject {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CodeObject", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CodeObject;
            }
        }
        
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(1001)]
        [System.ComponentModel.BrowsableAttribute(false)]
        public virtual MSScriptControl.Procedures Procedures {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Procedures", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Procedures;
            }
        }
        
        /// <summary>
        /// Synchronized add and remove accessors lock on this instance, so handlers subscribed from
        /// several threads at once are all kept in timeoutHandler.
        /// </summary>
        public event System.EventHandler TimeoutEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.timeoutHandler += value;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.timeoutHandler -= value;
            }
        }
        
        /// <summary>
        /// Named ErrorEvent because the Error property already uses the name Error; the accessors
        /// take the same lock as TimeoutEvent.
        /// </summary>
        public event System.EventHandler ErrorEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.errorHandler += value;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.errorHandler -= value;
            }
        }
        
        /// <summary>
        /// The array is passed by ref straight to the COM call, so after it returns the caller's
        /// variable holds whatever array the control leaves there.
        /// </summary>
        public virtual object Run(string procedureName, ref object[] parameters) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Run", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.Run(procedureName, ref parameters);
        }
        
        public virtual void ExecuteStatement(string statement) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ExecuteStatement", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ExecuteStatement(statement);
        }
        
        public virtual object Eval(string expression) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Eval", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.Eval(expression);
        }
        
        public virtual void AddCode(string code) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddCode", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AddCode(code);
        }
        
        public virtual void Reset() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Reset", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Reset();
        }
        
        /// <summary>
        /// Two-argument form that always passes addMembers as false to the COM call; use the
        /// three-argument overload to choose the value.
        /// </summary>
        public virtual void AddObject(string name, object @object) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddObject", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AddObject(name, @object, false);
        }
        
        public virtual void AddObject(string name, object @object, bool addMembers) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddObject", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AddObject(name, @object, addMembers);
        }
        
        /// <summary>
        /// Target of the About box delegate set in the constructor; it forwards to the COM method
        /// of the same name.
        /// </summary>
        public virtual void _AboutBox() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("_AboutBox", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx._AboutBox();
        }
        
        /// <summary>
        /// The multicaster is created first because the connection point needs it as the sink for
        /// the DScriptControlSource interface on ocx. If either step throws, the exception is
        /// swallowed and no events reach this control.
        /// </summary>
        protected override void CreateSink() {
            try {
                this.eventMulticaster = new AxScriptControlEventMulticaster(this);
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(MSScriptControl.DScriptControlSource));
            }
            catch (System.Exception e) {
            }
        }
        
        protected override void DetachSink() {
            try {
                // If CreateSink failed, cookie is null and this call throws; the catch absorbs it,
                // so detaching never raises an exception.
                this.cookie.Disconnect();
            }
            catch (System.Exception e) {
            }
        }
        
        /// <summary>
        /// Called by AxHost after the COM object is created. On Windows this is the only place
        /// ocx is assigned.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                // A failed GetOcx or cast is caught, which leaves ocx null so that later member
                // calls throw InvalidActiveXStateException.
                this.ocx = ((MSScriptControl.IScriptControl)(this.GetOcx()));
            }
            catch (System.Exception e) {
            }
        }

        /// <summary>
        /// Delegate chain built by the TimeoutEvent accessors and invoked by RaiseOnTimeoutEvent;
        /// null while no handler is subscribed.
        /// </summary>
        private System.EventHandler timeoutHandler;

        /// <summary>
        /// Delegate chain built by the ErrorEvent accessors and invoked by RaiseOnErrorEvent.
        /// </summary>
        private System.EventHandler errorHandler;

        /// <summary>
        /// Called by the multicaster; with no subscribers the event is dropped.
        /// </summary>
        internal void RaiseOnTimeoutEvent(object sender, System.EventArgs e) {
            if ((this.timeoutHandler != null)) {
                this.timeoutHandler(sender, e);
            }
        }
        
        internal void RaiseOnErrorEvent(object sender, System.EventArgs e) {
            if ((this.errorHandler != null)) {
                this.errorHandler(sender, e);
            }
        }
    }
    
    /// <summary>
    /// Implements the COM source interface that CreateSink connects; each interface call becomes a
    /// .NET event on the parent control.
    /// </summary>
    public class AxScriptControlEventMulticaster : MSScriptControl.DScriptControlSource {
        private AxScriptControl parent;
        
        public AxScriptControlEventMulticaster(AxScriptControl parent) {
            this.parent = parent;
        }
        
        /// <summary>
        /// Passes the parent control as the sender, not this sink, and a new empty EventArgs,
        /// because the COM event carries no data.
        /// </summary>
        public virtual void Timeout() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnTimeoutEvent(this.parent, e);
        }
        
        public virtual void Error() {
            // Same shape as Timeout: the handlers subscribed to ErrorEvent receive the control as
            // the sender and an empty EventArgs.
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnErrorEvent(this.parent, e);
        }
    }
}
