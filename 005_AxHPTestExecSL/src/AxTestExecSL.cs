/*
 * Wraps a COM TestExecSL ActiveX control so a Windows Forms app can host it and use its
 * properties, methods and events as ordinary .NET members. AxHost creates the native control, and
 * AttachInterfaces stores its typed interface in ocx. CreateSink then connects an event
 * multicaster to the control's event source, so COM events come back through the internal RaiseOn
 * methods to the public events. Every property accessor and method checks ocx first and throws
 * InvalidActiveXStateException when the control is not attached; otherwise it forwards the call
 * unchanged. DetachSink disconnects the event connection when AxHost tears the control down.
 */
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxHPTestExecSL
{
    /// <summary>
    /// TestExecSLがActiveXコントロールとして保持するメンバを呼び出すためのクラスです。
    /// </summary>
    [DefaultEvent("BeforeTestplanLoad")]
    [DesignTimeVisible(true)]
    [AxHost.ClsidAttribute("{e359dafb-bcda-11d0-8873-080009b1f340}")]
    public class AxTestExecSL : AxHost
    {
        /// <summary>
        /// Typed interface to the running control, assigned only in AttachInterfaces. While it is
        /// null, every member below throws InvalidActiveXStateException instead of calling into
        /// COM.
        /// </summary>
        private HPTestExecSL.DTestExecSL ocx = null;

        /// <summary>
        /// Receives the control's COM events and is constructed with this wrapper, so it can reach
        /// the internal RaiseOn methods; it lives as long as the connection held in cookie.
        /// </summary>
        private AxTestExecSLEventMulticaster eventMulticaster = null;

        /// <summary>
        /// Handle for the event connection made in CreateSink; DetachSink disconnects through it,
        /// and it stays null if CreateSink did not get as far as creating it.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie = null;

        /// <summary>
        /// The class id passed to the base constructor must match the Clsid attribute above,
        /// because AxHost uses it to create the native control.
        /// </summary>
        public AxTestExecSL() : 
                base("e359dafb-bcda-11d0-8873-080009b1f340")
        {
            // Routes the host's About Box command to AboutBox, which needs ocx and throws if the
            // control is not yet attached.
            SetAboutBoxDelegate(new AxHost.AboutBoxDelegate(AboutBox));
        }
    
        /// <summary>
        /// Browsable(false) keeps this object-valued property out of the property grid, and Hidden
        /// stops the designer from writing it into form initialization code, so it is only read or
        /// set on the live control; DispId 1 binds it to the control's dispatch member.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1)]
        public virtual DorveTor.Testplan Testplan
        {
            get
            {
                if (ocx == null) 
                {
                    // The exception records the member name and whether a get or a set was
                    // attempted, so a failure shows which access ran before attachment.
                    throw new AxHost.InvalidActiveXStateException("Testplan", AxHost.ActiveXInvokeKind.PropertyGet);    
                }
                return this.ocx.Testplan;
            }
            set
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("Testplan", AxHost.ActiveXInvokeKind.PropertySet);    
                }
                // The value goes straight to the control with no copy kept in this wrapper, so the
                // getter always reads the control's current object.
                this.ocx.Testplan = value;
            }
        }
    
        /// <summary>
        /// Same guarded pass-through as Testplan, bound to dispatch id 2.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(2)]
        public virtual DorveTor.Security Security
        {
            get
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("Security", AxHost.ActiveXInvokeKind.PropertyGet);    
                }
                return this.ocx.Security;
            }
            set
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("Security", AxHost.ActiveXInvokeKind.PropertySet);    
                }
                this.ocx.Security = value;
            }
        }
    
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(3)]
        public virtual DorveTor.RegisteredTestplans RegisteredTestplans
        {
            get
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("RegisteredTestplans", AxHost.ActiveXInvokeKind.PropertyGet);    
                }
                return this.ocx.RegisteredTestplans;
            }
            set
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("RegisteredTestplans", AxHost.ActiveXInvokeKind.PropertySet);    
                }
                this.ocx.RegisteredTestplans = value;
            }
        }
    
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(4)]
        public virtual DorveTor.RegisteredUUTs RegisteredUUTs
        {
            get
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("RegisteredUUTs", AxHost.ActiveXInvokeKind.PropertyGet);    
                }
                return this.ocx.RegisteredUUTs;
            }
            set
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("RegisteredUUTs", AxHost.ActiveXInvokeKind.PropertySet);    
                }
                this.ocx.RegisteredUUTs = value;
            }
        }
    
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(5)]
        public virtual DorveTor.SymbolTables SymbolTables
        {
            get
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("SymbolTables", AxHost.ActiveXInvokeKind.PropertyGet);    
                }
                return this.ocx.SymbolTables;
            }
            set
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("SymbolTables", AxHost.ActiveXInvokeKind.PropertySet);    
                }
                this.ocx.SymbolTables = value;
            }
        }
    
        /// <summary>
        /// Unlike the object-valued properties above, there is no Browsable(false) here, so the
        /// flag shows in the property grid, while Hidden still keeps the designer from serializing
        /// it.
        /// </summary>
        [DispId(6)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool TestEventsEnabled
        {
            get
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("TestEventsEnabled", AxHost.ActiveXInvokeKind.PropertyGet);    
                }
                return this.ocx.TestEventsEnabled;
            }
            set
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("TestEventsEnabled", AxHost.ActiveXInvokeKind.PropertySet);    
                }
                // Passes the flag to the control unchanged; the wrapper does not itself decide
                // which events are raised.
                this.ocx.TestEventsEnabled = value;
            }
        }
    
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(7)]
        public virtual bool AdviseUpdateEventEnabled
        {
            get
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("AdviseUpdateEventEnabled", AxHost.ActiveXInvokeKind.PropertyGet);    
                }
                return this.ocx.AdviseUpdateEventEnabled;
            }
            set
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("AdviseUpdateEventEnabled", AxHost.ActiveXInvokeKind.PropertySet);    
                }
                this.ocx.AdviseUpdateEventEnabled = value;
            }
        }
    
        /// <summary>
        /// The int is forwarded without any range check here, so any limits on the interval are
        /// enforced by the control, if at all.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(8)]
        public virtual int AdviseUpdateInterval
        {
            get
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("AdviseUpdateInterval", AxHost.ActiveXInvokeKind.PropertyGet);    
                }
                return this.ocx.AdviseUpdateInterval;
            }
            set
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("AdviseUpdateInterval", AxHost.ActiveXInvokeKind.PropertySet);    
                }
                this.ocx.AdviseUpdateInterval = value;
            }
        }
    
        /// <summary>
        /// Dispatch ids jump from 8 to 15 because each DispId has to equal the control's own id for
        /// that member rather than a running count.
        /// </summary>
        [DispId(15)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string InstanceName
        {
            get
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("InstanceName", AxHost.ActiveXInvokeKind.PropertyGet);    
                }
                // The string is returned exactly as the control gives it; the wrapper does not
                // replace a null or empty value.
                return this.ocx.InstanceName;
            }
            set
            {
                if (ocx == null) 
                {
                    throw new AxHost.InvalidActiveXStateException("InstanceName", AxHost.ActiveXInvokeKind.PropertySet);    
                }
                this.ocx.InstanceName = value;
            }
        }
    
        /// <summary>
        /// Each public event is raised only from its matching RaiseOn method, with sender and
        /// arguments passed through untouched. Events with typed argument classes carry the
        /// control's event data; those declared as System.EventHandler (AfterTestplanUnload,
        /// AdviseClearReport, AdviseUpdate) receive plain EventArgs.
        /// </summary>
        public event DTestExecSLEvents_BeforeTestplanLoadEventHandler BeforeTestplanLoad;
        public event DTestExecSLEvents_AfterTestplanLoadEventHandler AfterTestplanLoad;
        public event System.EventHandler AfterTestplanUnload;
        public event System.EventHandler AdviseClearReport;
        public event DTestExecSLEvents_ReportMessageEventHandler ReportMessage;
        public event DTestExecSLEvents_BeforeTestplanBeginEventHandler BeforeTestplanBegin;
        public event DTestExecSLEvents_AfterTestplanPauseEventHandler AfterTestplanPause;
        public event DTestExecSLEvents_AfterTestplanStopEventHandler AfterTestplanStop;
        public event DTestExecSLEvents_BeforeTestBeginEventHandler BeforeTestBegin;
        public event DTestExecSLEvents_AfterTestDoneEventHandler AfterTestDone;
        public event DTestExecSLEvents_UserDefinedMessageEventHandler UserDefinedMessage;
        public event System.EventHandler AdviseUpdate;
        public event DTestExecSLEvents_TraceEventHandler Trace;
        public event DTestExecSLEvents_BeforeSubSequenceBeginEventHandler BeforeSubSequenceBegin;
        public event DTestExecSLEvents_AfterSubSequenceEndEventHandler AfterSubSequenceEnd;
        public event DTestExecSLEvents_BeforeTestBeginExEventHandler BeforeTestBeginEx;
        public event DTestExecSLEvents_AfterTestDoneExEventHandler AfterTestDoneEx;
        public event DTestExecSLEvents_ReportMessageEx1EventHandler ReportMessageEx1;
        public event DTestExecSLEvents_UserDefinedMessageEx1EventHandler UserDefinedMessageEx1;
        public event DTestExecSLEvents_BeforeTestBeginEx1EventHandler BeforeTestBeginEx1;
        public event DTestExecSLEvents_AfterTestDoneEx1EventHandler AfterTestDoneEx1;
    
        /// <summary>
        /// Returns the control's boolean result without interpreting it; a false result is not
        /// turned into an exception here, so callers must check it.
        /// </summary>
        public virtual bool LoadTestplan(string name)
        {
            if (ocx == null) 
            {
                throw new AxHost.InvalidActiveXStateException("LoadTestplan", AxHost.ActiveXInvokeKind.MethodInvoke);    
            }
            bool returnValue = ocx.LoadTestplan(name);
            return returnValue;
        }
    
        /// <summary>
        /// Same pattern as LoadTestplan: guard, forward, and hand back the control's boolean
        /// unchanged.
        /// </summary>
        public virtual bool UnloadTestplan()
        {
            if (ocx == null) 
            {
                throw new AxHost.InvalidActiveXStateException("UnloadTestplan", AxHost.ActiveXInvokeKind.MethodInvoke);    
            }
            bool returnValue = ocx.UnloadTestplan();
            return returnValue;
        }
    
        /// <summary>
        /// The name is passed to the control as given; how it is resolved and what false means are
        /// decided by the control.
        /// </summary>
        public virtual bool LoadSymbolTable(string name)
        {
            if (ocx == null) 
            {
                throw new AxHost.InvalidActiveXStateException("LoadSymbolTable", AxHost.ActiveXInvokeKind.MethodInvoke);    
            }
            bool returnValue = ocx.LoadSymbolTable(name);
            return returnValue;
        }
    
        /// <summary>
        /// The call is forwarded with no return value read back; any result must arrive through
        /// events such as UserDefinedMessage.
        /// </summary>
        public virtual void SendUserDefinedMessage(int id, string message)
        {
            if (ocx == null) 
            {
                throw new AxHost.InvalidActiveXStateException("SendUserDefinedMessage", AxHost.ActiveXInvokeKind.MethodInvoke);    
            }
            ocx.SendUserDefinedMessage(id, message);
        }
    
        /// <summary>
        /// Mirrors SendUserDefinedMessage with the same id and message arguments, forwarding to the
        /// control's response method.
        /// </summary>
        public virtual void SendUserDefinedResponse(int id, string message)
        {
            if (ocx == null) 
            {
                throw new AxHost.InvalidActiveXStateException("SendUserDefinedResponse", AxHost.ActiveXInvokeKind.MethodInvoke);    
            }
            ocx.SendUserDefinedResponse(id, message);
        }
    
        /// <summary>
        /// The timeout is given in seconds as a double and passed through unchanged; the returned
        /// string comes directly from the control.
        /// </summary>
        public virtual string SendUserDefinedQuery(int id, string message, double timeoutInSeconds)
        {
            if (ocx == null) 
            {
                throw new AxHost.InvalidActiveXStateException("SendUserDefinedQuery", AxHost.ActiveXInvokeKind.MethodInvoke);    
            }
            string returnValue = ocx.SendUserDefinedQuery(id, message, timeoutInSeconds);
            return returnValue;
        }
    
        /// <summary>
        /// Public, and also reached through the About Box delegate set in the constructor; it has
        /// the same ocx guard as every other member.
        /// </summary>
        public virtual void AboutBox()
        {
            if (ocx == null) 
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);    
            }
            ocx.AboutBox();
        }

        /// <summary>
        /// AxHost calls this to hook up events, and it relies on ocx already being set by
        /// AttachInterfaces so the connection point can be found on it. The events interface type
        /// given to ConnectionPointCookie selects which connection point is advised. Any failure is
        /// caught and dropped, which leaves no event connection while property and method calls are
        /// unaffected.
        /// </summary>
        protected override void CreateSink()
        {
            // Create an instance of the client event sink.
            try 
            {
                // The multicaster is created before the cookie so the connection has a sink object
                // to deliver COM events to.
                eventMulticaster = new AxTestExecSLEventMulticaster(this);
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(HPTestExecSL.DTestExecSLEvents));
            }
            catch 
            {
            }
        }

        protected override void DetachSink()
        {
            // Detach our event sink
            try
            {
                // If CreateSink never created the cookie, this call throws and the catch absorbs
                // it, so detaching without a connection has no effect.
                cookie.Disconnect();
            }
            catch 
            {
            }
        }

        /// <summary>
        /// AxHost calls this once the native control exists, and the cast gives the typed interface
        /// used by every member. If the cast fails, the exception is swallowed and ocx stays null,
        /// so the failure shows up later as InvalidActiveXStateException on the first member call
        /// rather than here.
        /// </summary>
        protected override void AttachInterfaces()
        {
            // Get a the underlying ocx control so we can talk to it.
            try 
            {
                ocx = (HPTestExecSL.DTestExecSL)GetOcx();
            }    
            catch 
            { 
            }
        }

        /// <summary>
        /// Internal entry point for forwarding a COM event to subscribers; the null check means an
        /// event with no subscribers is dropped silently.
        /// </summary>
        internal void RaiseOnBeforeTestplanLoad(object sender, DTestExecSLEvents_BeforeTestplanLoadEvent e)
        {
            if (BeforeTestplanLoad != null)
            {
                BeforeTestplanLoad(sender, e);
            }
        }
    
        internal void RaiseOnAfterTestplanLoad(object sender, DTestExecSLEvents_AfterTestplanLoadEvent e)
        {
            if (AfterTestplanLoad != null)
            {
                AfterTestplanLoad(sender, e);
            }
        }
    
        /// <summary>
        /// The argument types are System.EventArgs, matching the System.EventHandler declaration of
        /// AfterTestplanUnload.
        /// </summary>
        internal void RaiseOnAfterTestplanUnload(object sender, System.EventArgs e)
        {
            if (AfterTestplanUnload != null)
            {
                AfterTestplanUnload(sender, e);
            }
        }
    
        internal void RaiseOnAdviseClearReport(object sender, System.EventArgs e)
        {
            if (AdviseClearReport != null)
            {
                AdviseClearReport(sender, e);
            }
        }
    
        /// <summary>
        /// Same forwarding pattern; the typed argument object from the multicaster reaches
        /// ReportMessage handlers without being copied or altered.
        /// </summary>
        internal void RaiseOnReportMessage(object sender, DTestExecSLEvents_ReportMessageEvent e)
        {
            if (ReportMessage != null)
            {
                ReportMessage(sender, e);
            }
        }
    
        internal void RaiseOnBeforeTestplanBegin(object sender, DTestExecSLEvents_BeforeTestplanBeginEvent e)
        {
            if (BeforeTestplanBegin != null)
            {
                BeforeTestplanBegin(sender, e);
            }
        }
    
        internal void RaiseOnAfterTestplanPause(object sender, DTestExecSLEvents_AfterTestplanPauseEvent e)
        {
            if (AfterTestplanPause != null)
            {
                AfterTestplanPause(sender, e);
            }
        }
    
        internal void RaiseOnAfterTestplanStop(object sender, DTestExecSLEvents_AfterTestplanStopEvent e)
        {
            if (AfterTestplanStop != null)
            {
                AfterTestplanStop(sender, e);
            }
        }
    
        internal void RaiseOnBeforeTestBegin(object sender, DTestExecSLEvents_BeforeTestBeginEvent e)
        {
            if (BeforeTestBegin != null)
            {
                BeforeTestBegin(sender, e);
            }
        }
    
        internal void RaiseOnAfterTestDone(object sender, DTestExecSLEvents_AfterTestDoneEvent e)
        {
            if (AfterTestDone != null)
            {
                AfterTestDone(sender, e);
            }
        }
    
        internal void RaiseOnUserDefinedMessage(object sender, DTestExecSLEvents_UserDefinedMessageEvent e)
        {
            if (UserDefinedMessage != null)
            {
                UserDefinedMessage(sender, e);
            }
        }
    
        /// <summary>
        /// AdviseUpdate carries no event data, so handlers get only sender and a plain EventArgs.
        /// </summary>
        internal void RaiseOnAdviseUpdate(object sender, System.EventArgs e)
        {
            if (AdviseUpdate != null)
            {
                AdviseUpdate(sender, e);
            }
        }
    
        internal void RaiseOnTrace(object sender, DTestExecSLEvents_TraceEvent e)
        {
            if (Trace != null)
            {
                Trace(sender, e);
            }
        }
    
        internal void RaiseOnBeforeSubSequenceBegin(object sender, DTestExecSLEvents_BeforeSubSequenceBeginEvent e)
        {
            if (BeforeSubSequenceBegin != null)
            {
                BeforeSubSequenceBegin(sender, e);
            }
        }
    
        internal void RaiseOnAfterSubSequenceEnd(object sender, DTestExecSLEvents_AfterSubSequenceEndEvent e)
        {
            if (AfterSubSequenceEnd != null)
            {
                AfterSubSequenceEnd(sender, e);
            }
        }
    
        /// <summary>
        /// The Ex and Ex1 variants are separate events with their own argument types; this method
        /// invokes only BeforeTestBeginEx, so subscribers to BeforeTestBegin are not called from
        /// here.
        /// </summary>
        internal void RaiseOnBeforeTestBeginEx(object sender, DTestExecSLEvents_BeforeTestBeginExEvent e)
        {
            if (BeforeTestBeginEx != null)
            {
                BeforeTestBeginEx(sender, e);
            }
        }
    
        internal void RaiseOnAfterTestDoneEx(object sender, DTestExecSLEvents_AfterTestDoneExEvent e)
        {
            if (AfterTestDoneEx != null)
            {
                AfterTestDoneEx(sender, e);
            }
        }
    
        internal void RaiseOnReportMessageEx1(object sender, DTestExecSLEvents_ReportMessageEx1Event e)
        {
            if (ReportMessageEx1 != null)
            {
                ReportMessageEx1(sender, e);
            }
        }
    
        /// <summary>
        /// UserDefinedMessageEx1 is distinct from UserDefinedMessage, and a handler must subscribe
        /// to each one it wants to receive.
        /// </summary>
        internal void RaiseOnUserDefinedMessageEx1(object sender, DTestExecSLEvents_UserDefinedMessageEx1Event e)
        {
            if (UserDefinedMessageEx1 != null)
            {
                UserDefinedMessageEx1(sender, e);
            }
        }
    
        internal void RaiseOnBeforeTestBeginEx1(object sender, DTestExecSLEvents_BeforeTestBeginEx1Event e)
        {
            if (BeforeTestBeginEx1 != null)
            {
                BeforeTestBeginEx1(sender, e);
            }
        }
    
        /// <summary>
        /// Last of the forwarding methods, following the same rule: invoke subscribers if any
        /// exist, otherwise do nothing.
        /// </summary>
        internal void RaiseOnAfterTestDoneEx1(object sender, DTestExecSLEvents_AfterTestDoneEx1Event e)
        {
            if (AfterTestDoneEx1 != null)
            {
                AfterTestDoneEx1(sender, e);
            }
        }
    }
}
