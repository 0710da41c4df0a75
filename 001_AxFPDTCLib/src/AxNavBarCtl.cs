/*
 * Wraps a second ActiveX control for Windows Forms using the same AxHost pattern: AttachInterfaces
 * stores the control's interface in ocx, CreateSink connects an event multicaster to it, and
 * DetachSink disconnects that connection. Its two read-only properties and three methods forward
 * to ocx and throw InvalidActiveXStateException while ocx is null. Failures during setup or
 * teardown are swallowed, so a bad cast or a failed connection shows up only later, as that
 * exception or as missing events.
 */
namespace AxFPDTCLib
{
    using System;
    using System.Windows.Forms;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// An Ax Wrapper class definition for the ActiveX Class NavBarCtl
    /// </summary>
    [System.ComponentModel.DesignTimeVisibleAttribute(true)]
    [System.Windows.Forms.AxHost.ClsidAttribute("{4421fede-a45d-11d3-9f7c-005004ae6818}")]
    public class AxNavBarCtl : System.Windows.Forms.AxHost
    {
        /// <summary>
        /// Null until AttachInterfaces succeeds. Every member checks it before forwarding.
        /// </summary>
        private FPDTCLib.INavBarCtl ocx;
        private AxFPDTCLib.AxNavBarCtlEventMulticaster eventMulticaster;
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        /// <summary>
        /// An implementation of the AxHost class, used to host the ActiveX COM Control to the .net platform.
        /// </summary>
        public AxNavBarCtl() : 
                base("4421fede-a45d-11d3-9f7c-005004ae6818")
        {
        }
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispId(1)]
        public virtual object DTC__Preview
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DTC__Preview", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DTC__Preview;
            }
        }
        /// <summary>
        /// Read-only object returned from the control as is. Like DTC__Preview, it has a fixed
        /// dispatch id and is hidden from designer serialization.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispId(2)]
        public virtual object NavBarPtr
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("NavBarPtr", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NavBarPtr;
            }
        }
        /// <summary>
        /// Has the same signature as the list wrapper's method. The six ref arguments let changes
        /// the control makes, for example to cancel, flow back to the caller.
        /// </summary>
        public virtual void BeforeNavigate2(object pDisp, ref object uRL, ref object flags, ref object targetFrameName, ref object postData, ref object headers, ref bool cancel)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BeforeNavigate2", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.BeforeNavigate2(pDisp, ref uRL, ref flags, ref targetFrameName, ref postData, ref headers, ref cancel);
        }
        public virtual void DocumentComplete(object pDisp, ref object pvURL)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DocumentComplete", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DocumentComplete(pDisp, ref pvURL);
        }
        /// <summary>
        /// Forwards with no arguments. Like every member, it throws if called before the interface
        /// is attached.
        /// </summary>
        public virtual void RefreshNavBarPreview()
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RefreshNavBarPreview", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RefreshNavBarPreview();
        }
        /// <summary>
        /// Create the event multicaster, and attach its interface to the control object.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxFPDTCLib.AxNavBarCtlEventMulticaster(this);
                // Needs ocx from AttachInterfaces. If ocx is null or the connection fails, the
                // exception is discarded and cookie stays null.
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(FPDTCLib.INotImplEventAdvise));
            }
            catch (System.Exception)
            {
            }
        }
        /// <summary>
        /// Detach the event multicaster from the control object.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                // A null cookie makes this call throw, and the catch turns that into a no-op.
                this.cookie.Disconnect();
            }
            catch (System.Exception)
            {
            }
        }
        /// <summary>
        /// Attach the interfaces from the control to their corresponding properties within this wrapper class.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // A failed cast to INavBarCtl is swallowed, which leaves ocx null for all later
                // calls.
                this.ocx = ((FPDTCLib.INavBarCtl)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }
    }
}
