#pragma warning disable CS1591

namespace SALTLICLib
{
    using System;
    
    
    /// <summary>
    /// Sink object handed to the control's connection point; hidden from type library browsers and
    /// exposing no class interface of its own, so only _DSaltLicEvents is seen from COM.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [global::System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _DSaltLicEvents_SinkHelper : _DSaltLicEvents
    {
        /// <summary>
        /// Public int cookie slot; the internal constructor sets it to zero, so a new helper never
        /// starts with a leftover value.
        /// </summary>
        public int m_dwCookie;
        
        internal _DSaltLicEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
        }
    }
    
    internal sealed partial class _DSaltLicEvents_EventProvider : _DSaltLicEvents_Event, System.IDisposable
    {
        /// <summary>
        /// Set only by the constructor; Init depends on it, so the provider must be constructed
        /// before Init runs.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Holds the sink helpers; Init replaces it with a new empty list each time it runs.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Stays null until Init succeeds.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Asks the stored container for the connection point that matches the interface id below,
        /// keeps it, and starts an empty sink list. ComTypes.FindConnectionPoint returns void, so a
        /// failing HRESULT surfaces as an exception and the fields after it are left unchanged.
        /// </summary>
        private void Init()
        {
            // The id of the outgoing _DSaltLicEvents interface, passed to FindConnectionPoint as
            // the interface whose connection point is requested.
            System.Guid guid = typeof(_DSaltLicEvents).GUID;
            this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out this.m_ConnectionPoint);
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Only casts and stores the container and does no COM work. An object that is not an
        /// IConnectionPointContainer throws InvalidCastException here, while null passes the cast
        /// and fails later in Init.
        /// </summary>
        public _DSaltLicEvents_EventProvider(object container)
        {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        
        public void Dispose()
        {
            // Calls Finalize through reflection; MethodInfo.Invoke on a virtual method dispatches
            // to the most derived override, and SuppressFinalize then stops the collector from
            // calling it again.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }
    
    /// <summary>
    /// Result of IsLicensed. The explicit values must match the control's own numbers, because the
    /// state crosses the COM boundary as a plain integer.
    /// </summary>
    [System.Runtime.InteropServices.Guid("B5572520-302F-11D4-834D-00AA00A19667")]
    public enum LIC_STATE
    {
        
        SALTLIC_UNLICENSED = 0,
        
        SALTLIC_LICENSED = 1,
        
        SALTLIC_DEMO = 2,
    }
    
    /// <summary>
    /// Instantiating this ComImport class creates the COM control registered under its Guid.
    /// FLicensed marks the class as one that supports licensed creation. The ComSourceInterfaces
    /// string ends in a double null, as that attribute's list format requires.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(((System.Runtime.InteropServices.TypeLibTypeFlags)((System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FLicensed | System.Runtime.InteropServices.TypeLibTypeFlags.FControl))))]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComSourceInterfaces("SALTLICLib._DSaltLicEvents\0\0")]
    [System.Runtime.InteropServices.Guid("0093E5D7-2D11-11D4-834D-00AA00A19667")]
    [System.Runtime.InteropServices.ComImport()]
    public class SaltLicClass : _DSaltLic, SaltLic, _DSaltLicEvents_Event
    {
        
        /// <summary>
        /// Each extern member has no managed body; the runtime forwards the call to the COM object,
        /// and its strings are marshaled as BSTRs.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1)]
        public virtual extern bool GenerateLicense([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string AppName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Title, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Prompt);
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string Hash([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strInput, short bytMaxLength);
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(3)]
        public virtual extern int GetSerialNumber([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strDrive);
        
        /// <summary>
        /// DemoDays is a 16-bit short; the result is one of the three LIC_STATE values.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(4)]
        public virtual extern SALTLICLib.LIC_STATE IsLicensed([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string AppName, short DemoDays);
        
        /// <summary>
        /// Dispatch id -552 is the standard OLE id reserved for a control's about box.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-552)]
        public virtual extern void AboutBox();
    }
    
    /// <summary>
    /// InterfaceIsIDispatch means calls go through IDispatch::Invoke by DispId. The ids here must
    /// stay the same as those on SaltLicClass, or a call reaches a different method of the control.
    /// </summary>
    [System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibType(((System.Runtime.InteropServices.TypeLibTypeFlags)((System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FHidden))))]
    [System.Runtime.InteropServices.Guid("0093E5D5-2D11-11D4-834D-00AA00A19667")]
    [System.Runtime.InteropServices.ComImport()]
    public interface _DSaltLic
    {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1)]
        bool GenerateLicense([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string AppName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Title, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Prompt);
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string Hash([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strInput, short bytMaxLength);
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(3)]
        int GetSerialNumber([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strDrive);
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(4)]
        SALTLICLib.LIC_STATE IsLicensed([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string AppName, short DemoDays);
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-552)]
        void AboutBox();
    }
    
    /// <summary>
    /// Coclass interface of the control: its dispatch interface together with its event interface.
    /// </summary>
    [System.Runtime.InteropServices.Guid("0093E5D5-2D11-11D4-834D-00AA00A19667")]
    [System.Runtime.InteropServices.CoClass(typeof(SaltLicClass))]
    [System.Runtime.InteropServices.ComImport()]
    public interface SaltLic : _DSaltLic, _DSaltLicEvents_Event
    {
    }
    
    /// <summary>
    /// The control's outgoing dispatch interface; it declares no events.
    /// </summary>
    [System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.Guid("0093E5D6-2D11-11D4-834D-00AA00A19667")]
    [System.Runtime.InteropServices.ComImport()]
    public interface _DSaltLicEvents
    {
    }
    
    [System.Runtime.InteropServices.ComEventInterface(typeof(_DSaltLicEvents), typeof(_DSaltLicEvents_EventProvider))]
    [System.Runtime.InteropServices.ComVisible(false)]
    public interface _DSaltLicEvents_Event
    {
    }
}
#pragma warning restore CS1591
