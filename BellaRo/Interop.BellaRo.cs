/*
 * Bridges a COM drawing control to .NET handlers and declares the control's command interfaces.
 * Each add_ method on the event provider finds the control's connection point on first use. It
 * then advises a new sink helper that holds only the one handler passed in, and keeps that helper
 * in a shared list. The control calls every advised helper for every event, and each helper
 * forwards only the event whose delegate it holds. The remove_ methods unadvise the first matching
 * helper; when the last helper goes, the connection point is released so a later add starts again
 * from Init. The interfaces reach control members through IDispatch by dispatch ID.
 */
namespace BellaRo
{
    using System;
    using System.Threading;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    /// <summary>
    /// A sink object the control calls back through the connection point. It implements every event
    /// method, but each instance normally has just one delegate set, so the other methods do
    /// nothing on it.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class _DQuadaTraEvents_SinkHelper : _DQuadaTraEvents
    {
        /// <summary>
        /// Delegate fields are public so the provider can set exactly one of them right after
        /// Advise; they stay null otherwise, and a null delegate makes the matching event a no-op.
        /// </summary>
        public _DQuadaTraEvents_UnitClickedEventHandler m_UnitClickedDelegate = null;
        public _DQuadaTraEvents_ClickEventHandler m_ClickDelegate = null;
        public _DQuadaTraEvents_ClickXYEventHandler m_ClickXYDelegate = null;
        public _DQuadaTraEvents_ZoomChangedEventHandler m_ZoomChangedDelegate = null;
        public _DQuadaTraEvents_OnPanEventHandler m_OnPanDelegate = null;
        public _DQuadaTraEvents_RightClickEventHandler m_RightClickDelegate = null;
        public _DQuadaTraEvents_HoverOverEventHandler m_HoverOverDelegate = null;
        /// <summary>
        /// Cookie that Advise returned for this helper, needed later by Unadvise to end this
        /// particular subscription; 0 until the provider assigns it.
        /// </summary>
        public int m_dwCookie = 0;

        /// <summary>
        /// Forwards the unit name reported by the control, unchanged, to the handler if one is set;
        /// with no handler the call is silently dropped.
        /// </summary>
        public void UnitClicked(string strName)
        {
            if (this.m_UnitClickedDelegate != null)
            {
                this.m_UnitClickedDelegate(strName);
                return;
            }
        }

        public void Click()
        {
            if (this.m_ClickDelegate != null)
            {
                this.m_ClickDelegate();
                return;
            }
        }

        /// <summary>
        /// The two shorts are passed straight through in the same order the control sent them;
        /// nothing is scaled or checked here.
        /// </summary>
        public void ClickXY(short x, short y)
        {
            if (this.m_ClickXYDelegate != null)
            {
                this.m_ClickXYDelegate(x, y);
                return;
            }
        }

        public void ZoomChanged()
        {
            if (this.m_ZoomChangedDelegate != null)
            {
                this.m_ZoomChangedDelegate();
                return;
            }
        }

        public void OnPan()
        {
            if (this.m_OnPanDelegate != null)
            {
                this.m_OnPanDelegate();
                return;
            }
        }

        /// <summary>
        /// Same pass-through shape as ClickXY, so right-click handlers receive the control's two
        /// short values untouched.
        /// </summary>
        public void RightClick(short x, short y)
        {
            if (this.m_RightClickDelegate != null)
            {
                this.m_RightClickDelegate(x, y);
                return;
            }
        }

        /// <summary>
        /// Hover events carry a string from the control and are forwarded only when this helper
        /// holds a hover delegate.
        /// </summary>
        public void HoverOver(string unit)
        {
            if (this.m_HoverOverDelegate != null)
            {
                this.m_HoverOverDelegate(unit);
                return;
            }
        }

        /// <summary>
        /// Internal constructor, so only code in this assembly, such as the provider's add_
        /// methods, creates helpers.
        /// </summary>
        internal _DQuadaTraEvents_SinkHelper()
        {
        }
    }

    internal sealed partial class _DQuadaTraEvents_EventProvider : _DQuadaTraEvents_Event, IDisposable
    {
        /// <summary>
        /// Set once by the constructor from the control object; Init asks it for the event
        /// connection point each time the provider has none.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// One shared list for helpers of all seven event kinds. Its count decides when the
        /// connection point is released, and it is null both before the first add and after the
        /// last helper is removed.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Null means "not connected": every add_ checks it and calls Init, and the remove_ methods
        /// set it back to null when the list empties.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Looks up the connection point and starts an empty helper list; called only under the
        /// provider's lock, from an add_ method whose connection point is null.
        /// </summary>
        private void Init()
        {
            // The id of the outgoing _DQuadaTraEvents interface, passed by reference to
            // FindConnectionPoint to pick which outgoing interface to connect to.
            Guid guid = typeof(_DQuadaTraEvents).GUID;
            // If the container has no such connection point, the COM call fails and the exception
            // leaves the add_ method without any helper being stored.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out this.m_ConnectionPoint);
            // A fresh list replaces any earlier one, which is fine because Init runs only when the
            // connection point was released together with its list.
            this.m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Every add_ method follows the same steps: lock, connect if needed, advise a new helper,
        /// then record the handler and cookie. Adding the same handler twice makes two helpers, so
        /// it is called twice per event until it is removed twice.
        /// </summary>
        public void add_UnitClicked(_DQuadaTraEvents_UnitClickedEventHandler handler)
        {
            // Locks on the provider itself, so adds and removes of every event kind are serialized
            // against each other and against Init.
            Monitor.Enter(this);
            try
            {
                // Lazy connection: the control is not touched until the first handler of any kind
                // is added.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                // A separate helper per handler, rather than one helper for all, lets each
                // subscription be undone on its own through its own cookie.
                _DQuadaTraEvents_SinkHelper helper = new _DQuadaTraEvents_SinkHelper();
                // Advise is called before the delegate is set, so an event the control fires in
                // between reaches a helper with no handler and is dropped. If Advise throws, the
                // helper is never stored.
                this.m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
                helper.m_UnitClickedDelegate = handler;
                // Stored so the remove_ methods can find the helper by its delegate and get back
                // the cookie.
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                // Released in finally so a failing Init or Advise never leaves the provider
                // locked.
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Every remove_ method scans the shared list for the first helper whose delegate of this
        /// kind equals the given handler. Delegate Equals compares target and method, so a handler
        /// built anew from the same method on the same object still matches. An unknown or null
        /// handler leaves everything unchanged.
        /// </summary>
        public void remove_UnitClicked(_DQuadaTraEvents_UnitClickedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                // Null list means nothing was ever added or everything was already removed, so
                // there is nothing to unadvise.
                if (this.m_aEventSinkHelpers != null)
                {
                    // Count is read before removal, so it is the number of helpers of all kinds
                    // that existed when the call started.
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DQuadaTraEvents_SinkHelper helper = (_DQuadaTraEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Helpers for other event kinds have this delegate null and are skipped by
                        // the first test.
                        if ((helper.m_UnitClickedDelegate != null) && helper.m_UnitClickedDelegate.Equals(handler))
                        {
                            // The helper is dropped from the list before Unadvise; if Unadvise
                            // throws, the helper is already gone from the list.
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // A count of 1 means the helper just removed was the only one of any
                            // kind. For example, with one Click helper and one ZoomChanged helper,
                            // removing Click sees 2 and keeps the connection; removing ZoomChanged
                            // after that sees 1 and releases it.
                            if (count == 1)
                            {
                                // Releasing the COM reference and nulling both fields returns the
                                // provider to its first state, so the next add_ runs Init again.
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // Stops after the first match, because the loop bound is stale after
                            // RemoveAt and only one subscription is meant to go per call.
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same add pattern as add_UnitClicked, setting only the Click delegate on the new helper.
        /// </summary>
        public void add_Click(_DQuadaTraEvents_ClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DQuadaTraEvents_SinkHelper helper = new _DQuadaTraEvents_SinkHelper();
                this.m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
                helper.m_ClickDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same remove pattern as remove_UnitClicked, matching on the Click delegate.
        /// </summary>
        public void remove_Click(_DQuadaTraEvents_ClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DQuadaTraEvents_SinkHelper helper = (_DQuadaTraEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_ClickDelegate != null) && helper.m_ClickDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count == 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds a position-click handler through its own helper and cookie, like the other add_
        /// methods.
        /// </summary>
        public void add_ClickXY(_DQuadaTraEvents_ClickXYEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DQuadaTraEvents_SinkHelper helper = new _DQuadaTraEvents_SinkHelper();
                this.m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
                helper.m_ClickXYDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Matches on the ClickXY delegate; the release rule still counts helpers of every kind.
        /// </summary>
        public void remove_ClickXY(_DQuadaTraEvents_ClickXYEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DQuadaTraEvents_SinkHelper helper = (_DQuadaTraEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_ClickXYDelegate != null) && helper.m_ClickXYDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count == 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Zoom-change subscription; the handler takes no arguments, so it must read any zoom state
        /// from the control itself.
        /// </summary>
        public void add_ZoomChanged(_DQuadaTraEvents_ZoomChangedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DQuadaTraEvents_SinkHelper helper = new _DQuadaTraEvents_SinkHelper();
                this.m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
                helper.m_ZoomChangedDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one ZoomChanged subscription, releasing the connection if it was the last helper
        /// overall.
        /// </summary>
        public void remove_ZoomChanged(_DQuadaTraEvents_ZoomChangedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DQuadaTraEvents_SinkHelper helper = (_DQuadaTraEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_ZoomChangedDelegate != null) && helper.m_ZoomChangedDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count == 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Pan-event subscription, set up with the same lock and lazy Init as the others.
        /// </summary>
        public void add_OnPan(_DQuadaTraEvents_OnPanEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DQuadaTraEvents_SinkHelper helper = new _DQuadaTraEvents_SinkHelper();
                this.m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
                helper.m_OnPanDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnPan subscription by delegate equality.
        /// </summary>
        public void remove_OnPan(_DQuadaTraEvents_OnPanEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DQuadaTraEvents_SinkHelper helper = (_DQuadaTraEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_OnPanDelegate != null) && helper.m_OnPanDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count == 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Right-click subscription; its handler receives the two short values the control passes.
        /// </summary>
        public void add_RightClick(_DQuadaTraEvents_RightClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DQuadaTraEvents_SinkHelper helper = new _DQuadaTraEvents_SinkHelper();
                this.m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
                helper.m_RightClickDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one RightClick subscription, under the same rules as the other remove_ methods.
        /// </summary>
        public void remove_RightClick(_DQuadaTraEvents_RightClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DQuadaTraEvents_SinkHelper helper = (_DQuadaTraEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_RightClickDelegate != null) && helper.m_RightClickDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count == 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Hover subscription, the last of the seven add_ methods, all of which share the one list
        /// and connection point.
        /// </summary>
        public void add_HoverOver(_DQuadaTraEvents_HoverOverEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DQuadaTraEvents_SinkHelper helper = new _DQuadaTraEvents_SinkHelper();
                this.m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
                helper.m_HoverOverDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one HoverOver subscription; a handler never added is simply not found.
        /// </summary>
        public void remove_HoverOver(_DQuadaTraEvents_HoverOverEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DQuadaTraEvents_SinkHelper helper = (_DQuadaTraEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_HoverOverDelegate != null) && helper.m_HoverOverDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count == 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// The cast throws InvalidCastException if the object given is not a connection-point
        /// container. No connection is made here; that waits for the first add_.
        /// </summary>
        public _DQuadaTraEvents_EventProvider(object container)
        {
            this.m_ConnectionPointContainer = (IConnectionPointContainer) container;
        }

        public void Dispose()
        {
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(this, null);
            GC.SuppressFinalize(this);
        }
    }

    /// <summary>
    /// These are dispatch interfaces (InterfaceIsIDispatch, FDispatchable). Calls therefore go
    /// through IDispatch using the DispId on each method, so the DispIds must keep matching the
    /// control, while method order here does not matter.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("3724374F-49BA-11D3-8649-00AA00A19667"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IPrireBex
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(29)]
        void CenterOn();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(30)]
        void ZoomAndCenterOn([In] double dblZoomLevel);
        /// <summary>
        /// Takes shorts, so position and size must fit in -32768 to 32767; larger ints must be
        /// range-checked before casting or they wrap.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1f)]
        void MoveSize([In] short Left, [In] short Top, [In] short Width, [In] short Height);
        /// <summary>
        /// The unit's properties; colours are OLE_COLOR values.
        /// </summary>
        [DispId(1)]
        string Name { get; set; }
        [DispId(2)]
        uint FillColor { get; set; }
        [DispId(3)]
        uint LineColor { get; set; }
        [DispId(4)]
        short LineWidth { get; set; }
        [DispId(5)]
        bool ShowText { get; set; }
        [DispId(6)]
        bool ShowFill { get; set; }
        [DispId(7)]
        bool Blink { get; set; }
        [DispId(8)]
        uint BlinkColor { get; set; }
        [DispId(9)]
        bool LockSize { get; set; }
        [DispId(10)]
        double Rotation { get; set; }
        [DispId(11)]
        short TextOrientation { get; set; }
    }

    [ComImport, Guid("3724374C-49BA-11D3-8649-00AA00A19667"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface IPrireBexs
    {
        /// <summary>
        /// DispId 0 is the default member, and the index is marshalled as a VARIANT, so the caller
        /// may pass whatever index type the control accepts.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        PrireBex get__Item([In, MarshalAs(UnmanagedType.Struct)] object varIndex);
        /// <summary>
        /// Returns the control's success flag rather than throwing, so callers must check the bool
        /// to know whether the unit was added.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
        bool AddUnit([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] short Left, [In] short Top, [In] short Width, [In] short Height, [In] double Rotation);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(3)]
        bool AddUnitFromClient([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] short Left, [In] short Top, [In] short Width, [In] short Height, [In] double Rotation, [In] bool Centered);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(4)]
        bool Find([In, MarshalAs(UnmanagedType.BStr)] string Name);
        /// <summary>
        /// Bulk variant of AddUnitFromClient taking a unit count and a step size; both are shorts,
        /// so they are limited to the short range.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(5)]
        bool AddUnitsFromClient([In, MarshalAs(UnmanagedType.BStr)] string StartingName, [In] short Left, [In] short Top, [In] short Width, [In] short Height, [In] double Rotation, [In] short NumUnits, [In] short StepSize);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(6)]
        bool CenterOnObject([In, MarshalAs(UnmanagedType.BStr)] string Name);
        /// <summary>
        /// Like CenterOnObject but also takes a zoom level as a double; the bool result reports
        /// whether the named object was handled.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(7)]
        bool ZoomAndCenterOnObject([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] double ZoomLevel);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(8)]
        void RemoveAllBlinkingUnits();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(9)]
        void TextVisible([In] bool bTrue);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(10)]
        void OverrideUnselectable([In] bool bFlag);
        /// <summary>
        /// Count and Item by index or name; _Item answers null for an unknown name.
        /// </summary>
        [DispId(1)]
        int Count { get; }
        [DispId(0)]
        PrireBex this[object varIndex] { get; }
        [DispId(0)]
        PrireBex _Item(object varIndex);
    }

    /// <summary>
    /// Commands for running a pan path; each is a bare dispatch call with no arguments or result,
    /// so any failure shows only as a COM exception.
    /// </summary>
    [ComImport, Guid("37243752-49BA-11D3-8649-00AA00A19667"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IPanning
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(7)]
        void Start();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(8)]
        void Stop();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(9)]
        void Resume();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(10)]
        void ClearPanPath();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(11)]
        void EditPanPath();
        [DispId(1)]
        bool IsPanning { get; }
        [DispId(2)]
        bool BouncePath { get; set; }
        [DispId(3)]
        int Interval { get; set; }
        [DispId(4)]
        short InflateSize { get; set; }
        [DispId(5)]
        bool WhiteFillEdge { get; set; }
    }

    /// <summary>
    /// The index is a plain int here, unlike the VARIANT index in IPrireBexs and ISelPrireBexs.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("37243755-49BA-11D3-8649-00AA00A19667")]
    public interface IPoints
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Point get__Item(int lngIndex);
    }

    /// <summary>
    /// Commands that act on the control's current selection. Several of them return bool, so a
    /// false result is the only sign the control did nothing.
    /// </summary>
    [ComImport, Guid("3724375B-49BA-11D3-8649-00AA00A19667"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface ISelPrireBexs
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        PrireBex get__Item([In, MarshalAs(UnmanagedType.Struct)] object varIndex);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
        void Delete();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(3)]
        void Rotate([In] double RotationAngle);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(4)]
        bool MoveToBack();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(5)]
        bool MoveToFront();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(6)]
        bool MoveForward();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(7)]
        bool MoveBackward();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(8)]
        void UnSelect();
        /// <summary>
        /// Colours are OLE_COLOR values; a plain RGB colour is packed as 0x00BBGGRR, so red is
        /// 0x000000FF and blue is 0x00FF0000.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(9)]
        void SetFillColor([In, ComAliasName("stdole.OLE_COLOR")] uint rgbColor);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(10)]
        void SetLineColor([In, ComAliasName("stdole.OLE_COLOR")] uint rgbColor);
        /// <summary>
        /// The step size is a short, so it is limited to the short range like the other counts
        /// here.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(11)]
        bool RenameObjects([In, MarshalAs(UnmanagedType.BStr)] string StartingName, [In] short StepSize);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(12)]
        void SetTextColor([In, ComAliasName("stdole.OLE_COLOR")] uint rgbColor);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(13)]
        void AlignLeft();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(14)]
        void AlignRight();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(15)]
        void AlignTop();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x10)]
        void AlignBottom();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x11)]
        void AlignLeftToRight();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x12)]
        void AlignTopToBottom();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x13)]
        void MakeIntoPanPath();
        /// <summary>
        /// The font face is passed as a BSTR along with an OLE_COLOR and four style flags; the
        /// height is a short.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(20)]
        void ChangeFont([In, MarshalAs(UnmanagedType.BStr)] string cstrFaceName, [In, ComAliasName("stdole.OLE_COLOR")] uint newColor, [In] bool bBold, [In] bool bItalic, [In] bool bUnderline, [In] bool bStrikeout, [In] short Height);
        /// <summary>
        /// Unlike the other size arguments in these interfaces, the text size is an int.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x15)]
        void SetTextSize([In] int lngSize);
        [DispId(1)]
        int Count { get; }
        [DispId(0)]
        PrireBex this[object varIndex] { get; }
        [DispId(0)]
        PrireBex _Item(object varIndex);
    }
}
