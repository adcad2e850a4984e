/*
 * Hosts a COM ActiveX control in Windows Forms by deriving from AxHost, and forwards property
 * reads, property writes and method calls to the control's dispatch interface once that interface
 * is available. AxHost drives the lifecycle. AttachInterfaces stores the control as ocx,
 * CreateSink connects an AxFalconEventMulticaster to the control's event interface, and DetachSink
 * drops that connection. When the control fires an event, the multicaster wraps its arguments in
 * an event object and calls the matching RaiseOn method, which invokes the handlers the form
 * subscribed. Every member that uses ocx throws InvalidActiveXStateException while ocx is null.
 */
namespace AxFALCONLib
{
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using AxHost = global::AxHost;

    /// <summary>
    /// DefaultEvent makes UpdateText the event the designer wires up when the control is
    /// double-clicked. The CLSID here must match the string passed to the base constructor.
    /// </summary>
    [DefaultEvent("UpdateText"), ClsidAttribute("{d1106427-a999-11d2-862a-00aa00a19667}"), DesignTimeVisible(true)]
    public class AxFalcon : AxHost
    {
        /// <summary>
        /// Null until AttachInterfaces succeeds, and every property and method checks it before
        /// forwarding.
        /// </summary>
        private FALCONLib._DFalcon ocx;
        private AxFalconEventMulticaster eventMulticaster;
        /// <summary>
        /// Set by CreateSink and used by DetachSink to disconnect the event sink.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        /// <summary>
        /// Backing delegate lists for the four public events. Each is null when no handler is
        /// subscribed, and the RaiseOn methods check for that.
        /// </summary>
        private _DFalconEvents_UpdateTextEventHandler _DFalconEvents_UpdateTextEvent;
        private _DFalconEvents_UpdateGraphicsEventHandler _DFalconEvents_UpdateGraphicsEvent;
        private _DFalconEvents_UpdateTimeEventHandler _DFalconEvents_UpdateTimeEvent;
        private _DFalconEvents_UpdateGraphicsXTEventHandler _DFalconEvents_UpdateGraphicsXTEvent;

        /// <summary>
        /// AxHost creates the control from this CLSID string. Registering AboutBox routes AxHost's
        /// about-box verb to the method below.
        /// </summary>
        public AxFalcon() : 
                base("d1106427-a999-11d2-862a-00aa00a19667")
        {
            this.SetAboutBoxDelegate(new AxHost.AboutBoxDelegate(this.AboutBox));
        }

        /// <summary>
        /// Hidden from designer serialization, so generated form code never assigns it. Set it at
        /// run time, after the control has been created, or the setter throws.
        /// </summary>
        [DispId(1), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Port
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Port", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Port;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Port", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Port = value;
            }
        }

        /// <summary>
        /// Declared as short, so only values from -32768 to 32767 can be passed. A rate such as
        /// 9600 fits, but 38400 cannot be represented.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(2)]
        public virtual short Baud
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Baud", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Baud;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Baud", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Baud = value;
            }
        }

        /// <summary>
        /// The Synchronized add and remove lock on this instance, so concurrent subscriptions
        /// cannot lose a handler. Removing the last handler returns the field to null. Removing a
        /// handler that was never added leaves the list unchanged.
        /// </summary>
        public event _DFalconEvents_UpdateTextEventHandler UpdateText
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this._DFalconEvents_UpdateTextEvent = (_DFalconEvents_UpdateTextEventHandler) Delegate.Combine(this._DFalconEvents_UpdateTextEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this._DFalconEvents_UpdateTextEvent = (_DFalconEvents_UpdateTextEventHandler) Delegate.Remove(this._DFalconEvents_UpdateTextEvent, value);
            }
        }

        /// <summary>
        /// Same subscription pattern as UpdateText, backed by its own delegate field.
        /// </summary>
        public event _DFalconEvents_UpdateGraphicsEventHandler UpdateGraphics
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this._DFalconEvents_UpdateGraphicsEvent = (_DFalconEvents_UpdateGraphicsEventHandler) Delegate.Combine(this._DFalconEvents_UpdateGraphicsEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this._DFalconEvents_UpdateGraphicsEvent = (_DFalconEvents_UpdateGraphicsEventHandler) Delegate.Remove(this._DFalconEvents_UpdateGraphicsEvent, value);
            }
        }

        public event _DFalconEvents_UpdateTimeEventHandler UpdateTime
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this._DFalconEvents_UpdateTimeEvent = (_DFalconEvents_UpdateTimeEventHandler) Delegate.Combine(this._DFalconEvents_UpdateTimeEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this._DFalconEvents_UpdateTimeEvent = (_DFalconEvents_UpdateTimeEventHandler) Delegate.Remove(this._DFalconEvents_UpdateTimeEvent, value);
            }
        }

        public event _DFalconEvents_UpdateGraphicsXTEventHandler UpdateGraphicsXT
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this._DFalconEvents_UpdateGraphicsXTEvent = (_DFalconEvents_UpdateGraphicsXTEventHandler) Delegate.Combine(this._DFalconEvents_UpdateGraphicsXTEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this._DFalconEvents_UpdateGraphicsXTEvent = (_DFalconEvents_UpdateGraphicsXTEventHandler) Delegate.Remove(this._DFalconEvents_UpdateGraphicsXTEvent, value);
            }
        }

        /// <summary>
        /// Returns the control's short result unchanged, and this wrapper attaches no meaning to
        /// it.
        /// </summary>
        public virtual short Open()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Open", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.Open();
        }

        public virtual void AboutBox()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }

        /// <summary>
        /// Reads ocx, so it relies on AttachInterfaces having already stored the control. Any
        /// exception is caught and discarded. In that case cookie stays unset and no control events
        /// reach the RaiseOn methods.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxFalconEventMulticaster(this);
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(FALCONLib._DFalconEvents));
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// When CreateSink left cookie null, the exception from calling Disconnect is caught here,
        /// so teardown continues.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// GetOcx returns the created control object. If the cast to _DFalcon fails, the caught
        /// exception leaves ocx null, and later member calls throw InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = (FALCONLib._DFalcon) this.GetOcx();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Called only from AxFalconEventMulticaster. Handlers run synchronously on whatever thread
        /// the control raised the event on, and run only when at least one is subscribed.
        /// </summary>
        internal void RaiseOnUpdateText(object sender, _DFalconEvents_UpdateTextEvent e)
        {
            if (this._DFalconEvents_UpdateTextEvent != null)
            {
                this._DFalconEvents_UpdateTextEvent(sender, e);
            }
        }

        /// <summary>
        /// Forwards the four graphics arguments untouched inside e.
        /// </summary>
        internal void RaiseOnUpdateGraphics(object sender, _DFalconEvents_UpdateGraphicsEvent e)
        {
            if (this._DFalconEvents_UpdateGraphicsEvent != null)
            {
                this._DFalconEvents_UpdateGraphicsEvent(sender, e);
            }
        }

        /// <summary>
        /// Same null check and forwarding as RaiseOnUpdateText.
        /// </summary>
        internal void RaiseOnUpdateTime(object sender, _DFalconEvents_UpdateTimeEvent e)
        {
            if (this._DFalconEvents_UpdateTimeEvent != null)
            {
                this._DFalconEvents_UpdateTimeEvent(sender, e);
            }
        }

        /// <summary>
        /// Same null check and forwarding as RaiseOnUpdateText.
        /// </summary>
        internal void RaiseOnUpdateGraphicsXT(object sender, _DFalconEvents_UpdateGraphicsXTEvent e)
        {
            if (this._DFalconEvents_UpdateGraphicsXTEvent != null)
            {
                this._DFalconEvents_UpdateGraphicsXTEvent(sender, e);
            }
        }
    }

    /// <summary>
    /// Carries the control's single UpdateText argument as a public field, so handlers read it
    /// through e.eventText.
    /// </summary>
    public class _DFalconEvents_UpdateTextEvent
    {
        public string eventText;

        public _DFalconEvents_UpdateTextEvent(string eventText)
        {
            this.eventText = eventText;
        }
    }

    /// <summary>
    /// Argument bundle for UpdateGraphics. The constructor copies each parameter into the field of
    /// the same name, in the order the control passes them.
    /// </summary>
    public class _DFalconEvents_UpdateGraphicsEvent
    {
        public string strSection;
        public string strUnit;
        public string strLetter;
        public short iFlags;

        public _DFalconEvents_UpdateGraphicsEvent(string strSection, string strUnit, string strLetter, short iFlags)
        {
            this.strSection = strSection;
            this.strUnit = strUnit;
            this.strLetter = strLetter;
            this.iFlags = iFlags;
        }
    }

    /// <summary>
    /// Carries the control's time string unchanged. No parsing happens here.
    /// </summary>
    public class _DFalconEvents_UpdateTimeEvent
    {
        public string strTime;

        public _DFalconEvents_UpdateTimeEvent(string strTime)
        {
            this.strTime = strTime;
        }
    }

    /// <summary>
    /// Argument bundle for UpdateGraphicsXT. Note that its flags come first, unlike UpdateGraphics
    /// where they come last.
    /// </summary>
    public class _DFalconEvents_UpdateGraphicsXTEvent
    {
        public short iFlags;
        public string strUnitId;

        public _DFalconEvents_UpdateGraphicsXTEvent(short iFlags, string strUnitId)
        {
            this.iFlags = iFlags;
            this.strUnitId = strUnitId;
        }
    }

    /// <summary>
    /// ClassInterface None exposes only _DFalconEvents to COM, so the control's connection point
    /// sees just the event methods. Each method builds the matching event object and passes parent
    /// as the sender. Handlers therefore receive the AxFalcon, not this sink.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxFalconEventMulticaster : FALCONLib._DFalconEvents
    {
        /// <summary>
        /// The AxFalcon whose RaiseOn methods receive every event. It is set once by the
        /// constructor.
        /// </summary>
        private AxFalcon parent;

        public AxFalconEventMulticaster(AxFalcon parent)
        {
            this.parent = parent;
        }

        public virtual void UpdateText(string eventText)
        {
            this.parent.RaiseOnUpdateText(this.parent, new AxFALCONLib._DFalconEvents_UpdateTextEvent(eventText));
        }

        public virtual void UpdateGraphics(string strSection, string strUnit, string strLetter, short iFlags)
        {
            this.parent.RaiseOnUpdateGraphics(this.parent, new AxFALCONLib._DFalconEvents_UpdateGraphicsEvent(strSection, strUnit, strLetter, iFlags));
        }

        public virtual void UpdateTime(string strTime)
        {
            this.parent.RaiseOnUpdateTime(this.parent, new AxFALCONLib._DFalconEvents_UpdateTimeEvent(strTime));
        }

        /// <summary>
        /// Argument order mirrors the control's call, flags first and unit id second, matching the
        /// event object's constructor.
        /// </summary>
        public virtual void UpdateGraphicsXT(short iFlags, string strUnitId)
        {
            this.parent.RaiseOnUpdateGraphicsXT(this.parent, new AxFALCONLib._DFalconEvents_UpdateGraphicsXTEvent(iFlags, strUnitId));
        }
    }

    /// <summary>
    /// Handler signatures for the four events. The sender is always the AxFalcon, and e holds the
    /// control's arguments.
    /// </summary>
    public delegate void _DFalconEvents_UpdateGraphicsEventHandler(object sender, AxFALCONLib._DFalconEvents_UpdateGraphicsEvent e);

    public delegate void _DFalconEvents_UpdateGraphicsXTEventHandler(object sender, AxFALCONLib._DFalconEvents_UpdateGraphicsXTEvent e);

    public delegate void _DFalconEvents_UpdateTextEventHandler(object sender, AxFALCONLib._DFalconEvents_UpdateTextEvent e);

    public delegate void _DFalconEvents_UpdateTimeEventHandler(object sender, AxFALCONLib._DFalconEvents_UpdateTimeEvent e);
}
