/*
 * Hosts an ActiveX control through AxHost and exposes its COM interface as ordinary .NET
 * properties and methods. The base class sets the order of calls: AttachInterfaces stores the
 * control's interface in ocx, then CreateSink builds an event multicaster and connects it to the
 * control's connection point, and DetachSink later disconnects it. Every public property and
 * method forwards to ocx and throws InvalidActiveXStateException while ocx is null, so none of
 * them can be used before the control is created and its interface is attached. The setup and
 * teardown overrides swallow every exception, so a failure shows up only as a null ocx or a null
 * cookie.
 */
namespace AxFPDTCLib
{
    using System;
    using System.Windows.Forms;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// An Ax Wrapper class definition for the ActiveX Class ListViewCtl
    /// </summary>
    [System.Windows.Forms.AxHost.ClsidAttribute("{4421fee2-a45d-11d3-9f7c-005004ae6818}")]
    [System.ComponentModel.DesignTimeVisibleAttribute(true)]
    public class AxListViewCtl : System.Windows.Forms.AxHost
    {
        /// <summary>
        /// The control's interface, set only in AttachInterfaces. It is null until then and stays
        /// null if the cast there fails, which makes every member below throw.
        /// </summary>
        private FPDTCLib.IListViewCtl ocx;
        /// <summary>
        /// Event sink object created in CreateSink and handed to the connection point. It is built
        /// with a reference to this wrapper.
        /// </summary>
        private AxFPDTCLib.AxListViewCtlEventMulticaster eventMulticaster;
        /// <summary>
        /// Handle for the event connection made in CreateSink and released in DetachSink. It is
        /// null if CreateSink never ran or failed before assigning it.
        /// </summary>
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        /// <summary>
        /// An implementation of the AxHost class, used to host the ActiveX COM Control to the .net platform.
        /// </summary>
        public AxListViewCtl() : 
                base("4421fee2-a45d-11d3-9f7c-005004ae6818")
        {
        }
        /// <summary>
        /// Read-only, with no setter, so the value can only come from the control. Hidden
        /// serialization keeps the designer from writing this value into form code, and DispId(1)
        /// fixes the dispatch id used for the COM call.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispId(1)]
        public virtual object DTC__Preview
        {
            get
            {
                // Guard shared by every member. A call made before AttachInterfaces has stored the
                // interface fails with an exception that names the member and says whether it was
                // a get, a set or a method call, instead of failing with a NullReferenceException.
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DTC__Preview", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DTC__Preview;
            }
        }
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispId(2)]
        public virtual object DTC__Tag
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DTC__Tag", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DTC__Tag;
            }
        }
        /// <summary>
        /// Read-write string forwarded in both directions. The setter passes the value straight to
        /// the control with no check here, so null or empty strings are the control's to handle.
        /// </summary>
        [System.Runtime.InteropServices.DispId(3)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string List
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("List", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.List;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("List", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.List = value;
            }
        }
        [System.Runtime.InteropServices.DispId(4)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string View
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("View", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.View;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("View", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.View = value;
            }
        }
        [System.Runtime.InteropServices.DispId(5)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string XML
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("XML", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.XML;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("XML", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.XML = value;
            }
        }
        /// <summary>
        /// An int rather than a bool, so the property reads and writes whatever number the control
        /// uses. Dispatch ids jump from 5 to 8 here, so they are not consecutive and renumbering
        /// them would break the mapping to the control's members.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispId(8)]
        public virtual int IsDocLib
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsDocLib", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IsDocLib;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsDocLib", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IsDocLib = value;
            }
        }
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispId(9)]
        public virtual string Style
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Style", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Style;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Style", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Style = value;
            }
        }
        [System.Runtime.InteropServices.DispId(10)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int FirstInsert
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FirstInsert", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FirstInsert;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FirstInsert", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FirstInsert = value;
            }
        }
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispId(11)]
        public virtual string Empty
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Empty", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Empty;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Empty", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Empty = value;
            }
        }
        /// <summary>
        /// Forwards all seven arguments to the control. Six of them are passed by ref, so any value
        /// the control writes, for example to cancel, is seen by the caller after the call returns.
        /// </summary>
        public virtual void BeforeNavigate2(object pDisp, ref object uRL, ref object flags, ref object targetFrameName, ref object postData, ref object headers, ref bool cancel)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BeforeNavigate2", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.BeforeNavigate2(pDisp, ref uRL, ref flags, ref targetFrameName, ref postData, ref headers, ref cancel);
        }
        /// <summary>
        /// pvURL is passed by ref, so the caller's variable holds whatever the control leaves in
        /// it.
        /// </summary>
        public virtual void DocumentComplete(object pDisp, ref object pvURL)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DocumentComplete", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DocumentComplete(pDisp, ref pvURL);
        }
        /// <summary>
        /// Takes no arguments and returns nothing. The only check made here is that the interface
        /// is attached.
        /// </summary>
        public virtual void RefreshPreview()
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RefreshPreview", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RefreshPreview();
        }
        /// <summary>
        /// Results come back only through pLists, which is passed by ref. The caller reads it after
        /// the call, and its contents depend entirely on the control.
        /// </summary>
        public virtual void GetOwsLists(ref object pLists)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetOwsLists", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetOwsLists(ref pLists);
        }
        /// <summary>
        /// Create the event multicaster, and attach its interface to the control object.
        /// </summary>
        protected override void CreateSink()
        {
            // Any exception here is discarded. A failed connection leaves the control usable but
            // with no events delivered, and cookie may be null.
            try
            {
                this.eventMulticaster = new AxFPDTCLib.AxListViewCtlEventMulticaster(this);
                // The ConnectionPointCookie constructor attaches the multicaster to the control's
                // connection point for the interface given by typeof. It needs ocx, so it depends
                // on AttachInterfaces having run first.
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
            // If CreateSink never assigned cookie, Disconnect is called on null and the exception
            // is discarded, so detaching does nothing in that case.
            try
            {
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
                // GetOcx returns the underlying control object. If the object does not implement
                // IListViewCtl the cast fails, the exception is swallowed, and ocx stays null, so
                // every later member call throws InvalidActiveXStateException.
                this.ocx = ((FPDTCLib.IListViewCtl)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }
    }
}
