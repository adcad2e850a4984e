/*
 * Hosts a COM licensing control on a Windows Forms form and forwards calls to it. AxHost creates
 * the control, then calls AttachInterfaces to store its interface in ocx and CreateSink to connect
 * an event sink. Every public method throws InvalidActiveXStateException until ocx is set. The
 * event multicaster keeps a reference back to the host and is registered through a connection
 * point cookie, which DetachSink later disconnects.
 */
namespace AxSALTLICLib {
    
    
    /// <summary>
    ///A class that wraps the ActiveX Control SALTLic
    ///</summary>
    [System.Windows.Forms.AxHost.ClsidAttribute("{0093e5d7-2d11-11d4-834d-00aa00a19667}")]
    [System.ComponentModel.DesignTimeVisible(true)]
    public class AxSaltLic : AxHost
    {
        
        /// <summary>
        /// Stays null until AttachInterfaces succeeds, and each wrapper method checks it first, so
        /// a call made before the control exists fails with InvalidActiveXStateException rather
        /// than NullReferenceException.
        /// </summary>
        private SALTLICLib._DSaltLic ocx;
        
        private AxSaltLicEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Set in CreateSink and used by DetachSink to end the event connection.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        
        public AxSaltLic() : 
                base("0093e5d7-2d11-11d4-834d-00aa00a19667")
        {
            // Routes AxHost's own about-box request to the AboutBox method below, which forwards
            // it to the control.
            SetAboutBoxDelegate(new AxHost.AboutBoxDelegate(AboutBox));
        }
        
        public virtual bool GenerateLicense(string appName, string title, string prompt)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GenerateLicense", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The control's result is returned unchanged.
            bool ret = this.ocx.GenerateLicense(appName, title, prompt);
            return ret;
        }
        
        public virtual string Hash(string strInput, short bytMaxLength)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Hash", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string ret = this.ocx.Hash(strInput, bytMaxLength);
            return ret;
        }
        
        public virtual int GetSerialNumber(string strDrive)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetSerialNumber", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int ret = this.ocx.GetSerialNumber(strDrive);
            return ret;
        }
        
        /// <summary>
        /// Returns the control's LIC_STATE for this app name and demo-day count without
        /// interpreting it.
        /// </summary>
        public virtual SALTLICLib.LIC_STATE IsLicensed(string appName, short demoDays)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsLicensed", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            SALTLICLib.LIC_STATE ret = this.ocx.IsLicensed(appName, demoDays);
            return ret;
        }
        
        public virtual void AboutBox()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AboutBox", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }
        
        protected override void CreateSink()
        {
            try
            {
                eventMulticaster = new AxSaltLicEventMulticaster(this);
                // The sink is registered for the _DSaltLicEvents interface. Any exception is
                // swallowed, so a failure here leaves cookie null, and the later Disconnect call
                // also ends in the empty catch.
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(SALTLICLib._DSaltLicEvents));
            }
            catch (System.Exception)
            {
            }
        }
        
        protected override void DetachSink()
        {
            try
            {
                // Exceptions are swallowed so teardown continues even when no connection was made.
                cookie.Disconnect();
            }
            catch (System.Exception)
            {
            }
        }
        
        protected override void AttachInterfaces()
        {
            try
            {
                // A failed cast is swallowed, which leaves ocx null, so every wrapper method then
                // throws InvalidActiveXStateException.
                ocx = ((SALTLICLib._DSaltLic)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }
    }
    
    /// <summary>
    /// With ClassInterfaceType.None, COM sees only the implemented _DSaltLicEvents interface and no
    /// generated class interface.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxSaltLicEventMulticaster : SALTLICLib._DSaltLicEvents
    {
        
        private AxSaltLic parent;
        
        public AxSaltLicEventMulticaster(AxSaltLic parent)
        {
            this.parent = parent;
        }
    }
}
