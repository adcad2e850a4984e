/*
 * Hosts an ActiveX drawing control inside a Windows Forms control and passes property reads,
 * property writes and method calls through to the control's COM interface, converting colours and
 * fonts between .NET and OLE forms along the way. AxHost drives the lifecycle. AttachInterfaces
 * fetches the control's interface into the ocx field, CreateSink then connects a listener to the
 * control's event connection point, and DetachSink breaks that link on teardown. Until ocx is set,
 * nearly every member throws InvalidActiveXStateException; only BackColor, ForeColor and Font fall
 * back to the base Control values. Control events come back through the internal Raise methods,
 * which hand them to this class's public events.
 */
using System;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Security.Permissions;
using Microsoft.Win32;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Design;
namespace AxBellaRo {
	/// <summary>
	/// DefaultEvent makes UnitClicked the handler a designer creates on double-click.
	/// ClsidAttribute names the COM class that AxHost instantiates, so it must stay identical to
	/// the string passed to the base constructor below.
	/// </summary>
	[
		 DefaultEvent("UnitClicked"),
		 DesignTimeVisible(true),
		 System.Windows.Forms.AxHost.ClsidAttribute("{3724373a-49ba-11d3-8649-00aa00a19667}")
	]
	public class AxQuadaTra : AxHost {
		/// <summary>
		/// Typed COM interface of the hosted control. It is null until AttachInterfaces succeeds,
		/// and every forwarding member checks it before use, because calling through a null
		/// reference would fail with a less useful error.
		/// </summary>
		private BellaRo._DQuadaTra ocx;
		/// <summary>
		/// Listener object given to the connection point. It is built with a reference back to this
		/// host so it can reach the internal Raise methods.
		/// </summary>
		private AxQuadaTraEventMulticaster eventMulticaster;
		/// <summary>
		/// Holds the live event connection so DetachSink can later disconnect it. It stays null
		/// when CreateSink fails before the connection is made.
		/// </summary>
		private AxHost.ConnectionPointCookie cookie;
		/// <summary>
		/// The CLSID string given to AxHost must match the ClsidAttribute on the class; if they
		/// differed, the two would name different COM classes.
		/// </summary>
		public AxQuadaTra() : base("3724373a-49ba-11d3-8649-00aa00a19667") {
			// Registers AboutBox as the handler for AxHost's About verb. AboutBox throws if it is
			// invoked before the control has been created.
			SetAboutBoxDelegate(new AxHost.AboutBoxDelegate(AboutBox));
		}
		/// <summary>
		/// AxHost calls this after AttachInterfaces, so ocx is already set here whenever the
		/// interface cast succeeded.
		/// </summary>
		protected override void CreateSink() {
			// Create an instance of the event multicaster and hook it up.
			try {
				// The listener is created before the cookie, because the connection point needs a
				// live sink object to call into.
				this.eventMulticaster = new AxQuadaTraEventMulticaster(this);
				// Connects the listener to the control's outgoing _DQuadaTraEvents interface. If
				// ocx is null or the control offers no such connection point, the exception is
				// dropped by the catch below, and none of the public events will ever be raised.
				this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(BellaRo._DQuadaTraEvents));
			}
			catch (Exception){}
		}
		/// <summary>
		/// Called by AxHost when the control is being torn down, so the control no longer holds a
		/// reference to the listener.
		/// </summary>
		protected override void DetachSink() {
			try {
				// If CreateSink never set cookie, this call throws, the catch discards the
				// exception, and teardown carries on either way.
				this.cookie.Disconnect();
			}
			catch (Exception){}
		}
		/// <summary>
		/// Runs once the underlying COM object exists; everything else in the class depends on the
		/// field it fills.
		/// </summary>
		protected override void AttachInterfaces() {
			try {
				// GetOcx returns the raw COM object, and this cast throws if that object lacks the
				// _DQuadaTra interface. The catch then leaves ocx null, so later member calls
				// report InvalidActiveXStateException instead of failing inside COM.
				this.ocx = (BellaRo._DQuadaTra)this.GetOcx();
			}
			catch (Exception){}
		}
		/// <summary>
		/// Every plain property follows one pattern. DispId identifies the member in the control's
		/// dispatch interface, Hidden keeps the designer from writing the value into form
		/// initialization code, and both accessors throw InvalidActiveXStateException while ocx is
		/// null instead of caching the value for later.
		/// </summary>
		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(29)]
		public virtual string Version {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("Version", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.Version;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("Version", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.Version = value;
			}
		}

		/// <summary>
		/// Page dimensions are Int16, so only values from -32768 to 32767 fit. Callers that hold an
		/// int must narrow it first, and an unchecked cast wraps: for example, 40000 becomes 40000
		/// - 65536 = -25536.
		/// </summary>
		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(5)]
		public virtual System.Int16 PageWidth {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("PageWidth", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.PageWidth;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("PageWidth", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.PageWidth = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(6)]
		public virtual System.Int16 PageHeight {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("PageHeight", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.PageHeight;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("PageHeight", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.PageHeight = value;
			}
		}

		/// <summary>
		/// ZoomLevel is a double passed straight to the control. Setting it forwards to a different
		/// dispatch member than the ZoomCentered method further down.
		/// </summary>
		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(7)]
		public virtual double ZoomLevel {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ZoomLevel", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.ZoomLevel;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ZoomLevel", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.ZoomLevel = value;
			}
		}
		/// <summary>
		/// Browsable(false) hides this object-valued property from the property grid. The getter
		/// returns whatever object the control hands back, with no wrapper around it.
		/// </summary>
		[System.ComponentModel.Browsable(false), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(30)]
		public virtual BellaRo.PrireBexs PrireBexs {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("PrireBexs", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.PrireBexs;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("PrireBexs", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.PrireBexs = value;
			}
		}

		[System.ComponentModel.Browsable(false), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(31)]
		public virtual BellaRo.SelPrireBexs SelPrireBexs {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("SelPrireBexs", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.SelPrireBexs;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("SelPrireBexs", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.SelPrireBexs = value;
			}
		}

		[System.ComponentModel.Browsable(false), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(32)]
		public virtual BellaRo.Panning Panning {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("Panning", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.Panning;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("Panning", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.Panning = value;
			}
		}

		/// <summary>
		/// FileName is only forwarded here. Load and Save take their own file name argument rather
		/// than reading this property in this class.
		/// </summary>
		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(8)]
		public virtual string FileName {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("FileName", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.FileName;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("FileName", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.FileName = value;
			}
		}
		/// <summary>
		/// Unlike the plain properties, this never throws. It reads from the control only when ocx
		/// exists and AxHost's PropsValid reports the properties are readable; otherwise it returns
		/// the value held by the base Control.
		/// </summary>
		[DispId(-501), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(true), ComAliasName("System.UInt32")]
		 public override Color BackColor {
			get {
				// GetColorFromOleColor reverses the conversion used by the setter, so a colour
				// written and then read back while the control is live comes back with the same
				// RGB values.
				if (this.ocx != null && this.PropsValid())
					return AxHost.GetColorFromOleColor(this.ocx.BackColor);
				return base.BackColor;
			}
			set {
				// The base value is stored first, so a colour set before the control exists is not
				// lost: the base Control keeps it, and the getter returns it until the control's
				// properties become valid.
				base.BackColor = value;
				// OLE colours keep red in the low byte. Color.Red (255, 0, 0) is therefore sent as
				// 0x000000FF, and Color.Blue (0, 0, 255) is sent as 0x00FF0000.
				if (this.ocx != null)
					this.ocx.BackColor = AxHost.GetOleColorFromColor(value);
			}
		}

		/// <summary>
		/// ForeColor uses the same fallback and conversion as BackColor: the getter never throws,
		/// and the setter always updates the base Control before the hosted control.
		/// </summary>
		[DispId(-513), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(true), ComAliasName("System.UInt32")]
		 public override Color ForeColor {
			get {
				if (this.ocx != null && this.PropsValid())
					return AxHost.GetColorFromOleColor(this.ocx.ForeColor);
				return base.ForeColor;
			}
			set {
				base.ForeColor = value;
				if (this.ocx != null)
					this.ocx.ForeColor = AxHost.GetOleColorFromColor(value);
			}
		}

		/// <summary>
		/// The value is a TOOL_STATE from the control's type library and is forwarded unchanged,
		/// with no range check here.
		/// </summary>
		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(9)]
		public virtual BellaRo.TOOL_STATE DrawShape {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DrawShape", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.DrawShape;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DrawShape", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DrawShape = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(10)]
		public virtual System.Int16 PageOffsetX {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("PageOffsetX", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.PageOffsetX;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("PageOffsetX", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.PageOffsetX = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(11)]
		public virtual System.Int16 PageOffsetY {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("PageOffsetY", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.PageOffsetY;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("PageOffsetY", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.PageOffsetY = value;
			}
		}

		/// <summary>
		/// IsDirty is read and written directly on the control, so any change the control makes to
		/// it shows up on the next read; no copy is kept in this class.
		/// </summary>
		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(33)]
		public virtual bool IsDirty {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("IsDirty", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.IsDirty;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("IsDirty", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.IsDirty = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(12)]
		public virtual string DrawingName {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DrawingName", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.DrawingName;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DrawingName", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DrawingName = value;
			}
		}

		/// <summary>
		/// SnapSize and GridSize are separate Int16 values, and Snap and Grid are separate
		/// switches. Setting one does nothing to the other in this class.
		/// </summary>
		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(13)]
		public virtual System.Int16 SnapSize {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("SnapSize", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.SnapSize;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("SnapSize", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.SnapSize = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(14)]
		public virtual System.Int16 GridSize {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("GridSize", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.GridSize;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("GridSize", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.GridSize = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(15)]
		public virtual bool Grid {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("Grid", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.Grid;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("Grid", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.Grid = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(16)]
		public virtual bool Border {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("Border", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.Border;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("Border", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.Border = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(17)]
		public virtual int FontAutoScaleMax {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("FontAutoScaleMax", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.FontAutoScaleMax;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("FontAutoScaleMax", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.FontAutoScaleMax = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(18)]
		public virtual bool Active {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("Active", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.Active;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("Active", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.Active = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(19)]
		public virtual bool EnablePan {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnablePan", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EnablePan;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EnablePan", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EnablePan = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(20)]
		public virtual bool Snap {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("Snap", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.Snap;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("Snap", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.Snap = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(21)]
		public virtual bool SmoothDraw {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("SmoothDraw", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.SmoothDraw;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("SmoothDraw", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.SmoothDraw = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(22)]
		public virtual int BlinkInterval {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("BlinkInterval", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.BlinkInterval;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("BlinkInterval", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.BlinkInterval = value;
			}
		}
		/// <summary>
		/// Font keeps the fallback of BackColor: it converts the control's OLE font only while
		/// properties are valid, and otherwise returns base.Font.
		/// </summary>
		[DispId(-512), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(true), ComAliasName("stdole.StdFont")]
		 public override Font Font {
			get {
				if (this.ocx != null && this.PropsValid())
					return AxHost.GetFontFromIFont(this.ocx.Font);
				return base.Font;
			}
			set {
				// The base Control keeps the font first, so a value set before the control exists
				// is still returned by the getter.
				base.Font = value;
				// GetIFontFromFont builds an OLE font from the .NET Font, and the cast to
				// stdole.StdFont matches the type the control's Font property is declared with.
				if (this.ocx != null)
					this.ocx.Font = (stdole.StdFont)AxHost.GetIFontFromFont(value);
			}
		}

		/// <summary>
		/// GridColor and the three default colours below convert colours the same way as BackColor,
		/// but they throw while ocx is null and keep no base copy, so they can only be set after
		/// the control is created.
		/// </summary>
		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(23), ComAliasName("System.UInt32")]
		public virtual Color GridColor {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("GridColor", AxHost.ActiveXInvokeKind.PropertyGet);
				return AxHost.GetColorFromOleColor(ocx.GridColor);
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("GridColor", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.GridColor = AxHost.GetOleColorFromColor(value);
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(1), ComAliasName("System.UInt32")]
		public virtual Color DefaultLineColor {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DefaultLineColor", AxHost.ActiveXInvokeKind.PropertyGet);
				return AxHost.GetColorFromOleColor(ocx.DefaultLineColor);
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DefaultLineColor", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DefaultLineColor = AxHost.GetOleColorFromColor(value);
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(2), ComAliasName("System.UInt32")]
		public virtual Color DefaultFillColor {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DefaultFillColor", AxHost.ActiveXInvokeKind.PropertyGet);
				return AxHost.GetColorFromOleColor(ocx.DefaultFillColor);
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DefaultFillColor", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DefaultFillColor = AxHost.GetOleColorFromColor(value);
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(3), ComAliasName("System.UInt32")]
		public virtual Color DefaultTextColor {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DefaultTextColor", AxHost.ActiveXInvokeKind.PropertyGet);
				return AxHost.GetColorFromOleColor(ocx.DefaultTextColor);
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DefaultTextColor", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DefaultTextColor = AxHost.GetOleColorFromColor(value);
			}
		}

		/// <summary>
		/// ViewLeft, ViewTop, ViewWidth and ViewHeight are four independent Int16 values. Each
		/// write is a separate COM call, so a handler that reads all four during a sequence of
		/// writes may see a mix of old and new values.
		/// </summary>
		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(34)]
		public virtual System.Int16 ViewLeft {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ViewLeft", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.ViewLeft;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ViewLeft", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.ViewLeft = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(35)]
		public virtual System.Int16 ViewTop {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ViewTop", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.ViewTop;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ViewTop", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.ViewTop = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(36)]
		public virtual System.Int16 ViewWidth {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ViewWidth", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.ViewWidth;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ViewWidth", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.ViewWidth = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(37)]
		public virtual System.Int16 ViewHeight {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ViewHeight", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.ViewHeight;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ViewHeight", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.ViewHeight = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(24)]
		public virtual string ExecutablePath {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ExecutablePath", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.ExecutablePath;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ExecutablePath", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.ExecutablePath = value;
			}
		}

		/// <summary>
		/// DefaultFont converts through IFont in both directions like Font, but it throws while ocx
		/// is null instead of falling back to a base value.
		/// </summary>
		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(38), ComAliasName("stdole.StdFont")]
		public virtual Font DefaultFont {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DefaultFont", AxHost.ActiveXInvokeKind.PropertyGet);
				return AxHost.GetFontFromIFont(ocx.DefaultFont);
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("DefaultFont", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.DefaultFont = (stdole.StdFont)AxHost.GetIFontFromFont(value);
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(25)]
		public virtual bool HandlesEnabled {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("HandlesEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.HandlesEnabled;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("HandlesEnabled", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.HandlesEnabled = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(26)]
		public virtual bool RubberBandingEnabled {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("RubberBandingEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.RubberBandingEnabled;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("RubberBandingEnabled", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.RubberBandingEnabled = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(27)]
		public virtual bool MenuEnabled {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("MenuEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.MenuEnabled;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("MenuEnabled", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.MenuEnabled = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(28)]
		public virtual bool HoverEnabled {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("HoverEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.HoverEnabled;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("HoverEnabled", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.HoverEnabled = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), DispId(4)]
		public virtual bool LeftClickPan {
			get {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("LeftClickPan", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.LeftClickPan;
			}
			set {
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("LeftClickPan", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.LeftClickPan = value;
			}
		}

		/// <summary>
		/// Public events that receive the control's notifications. Each stays silent until a
		/// handler subscribes, and is raised only when the event connection made in CreateSink
		/// succeeded.
		/// </summary>
		public event _DQuadaTraEvents_UnitClickedEventHandler UnitClicked;
		/// <summary>
		/// ClickEvent is separate from the Control.Click event inherited through AxHost. Handlers
		/// for the drawing control's click notification must subscribe to this event.
		/// </summary>
		public event System.EventHandler ClickEvent;
		public event _DQuadaTraEvents_ClickXYEventHandler ClickXY;
		public event System.EventHandler ZoomChanged;
		/// <summary>
		/// Because this event is itself named OnPan, its raiser is called RaiseOnOnPan.
		/// </summary>
		public event System.EventHandler OnPan;
		public event _DQuadaTraEvents_RightClickEventHandler RightClick;
		public event _DQuadaTraEvents_HoverOverEventHandler HoverOver;

		/// <summary>
		/// Every method below checks ocx, throws InvalidActiveXStateException with MethodInvoke
		/// when it is null, and otherwise passes its arguments through and returns the control's
		/// result unchanged. The short values returned by Load and Save come straight from the
		/// control and are not interpreted here.
		/// </summary>
		public virtual short Load(string strFileName) {
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("Load", AxHost.ActiveXInvokeKind.MethodInvoke);
			return ocx.Load(strFileName);
		}
		public virtual short Save(string strFileName) {
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("Save", AxHost.ActiveXInvokeKind.MethodInvoke);
			return ocx.Save(strFileName);
		}
		/// <summary>
		/// The testType string goes to the control as given; no validation happens on this side.
		/// </summary>
		public virtual bool Test(string testType) {
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("Test", AxHost.ActiveXInvokeKind.MethodInvoke);
			return ocx.Test(testType);
		}
		/// <summary>
		/// Both offsets are Int16, so each must lie between -32768 and 32767 before the call; the
		/// bool result is whatever the control returns.
		/// </summary>
		public virtual bool Pan(short clientXOffset, short clientYOffset) {
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("Pan", AxHost.ActiveXInvokeKind.MethodInvoke);
			return ocx.Pan(clientXOffset, clientYOffset);
		}
		public virtual bool Clear() {
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("Clear", AxHost.ActiveXInvokeKind.MethodInvoke);
			return ocx.Clear();
		}
		public virtual bool ResizePageToObjects() {
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("ResizePageToObjects", AxHost.ActiveXInvokeKind.MethodInvoke);
			return ocx.ResizePageToObjects();
		}
		/// <summary>
		/// Left and top are Int16 like the other coordinates, and the centered flag is forwarded as
		/// given. The short result comes from the control unchanged.
		/// </summary>
		public virtual System.Int16 InsertFileFromClient(string strFileName, short left, short top, bool centered) {
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("InsertFileFromClient", AxHost.ActiveXInvokeKind.MethodInvoke);
			return ocx.InsertFileFromClient(strFileName, left, top, centered);
		}
		/// <summary>
		/// NewDrawing takes page sizes as Int16, matching PageWidth and PageHeight, so the same
		/// range limit applies.
		/// </summary>
		public virtual bool NewDrawing(System.Int16 pageWidth, System.Int16 pageHeight) {
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("NewDrawing", AxHost.ActiveXInvokeKind.MethodInvoke);
			return ocx.NewDrawing(pageWidth, pageHeight);
		}
		/// <summary>
		/// This forwards to the control's ZoomCentered member, which is a separate dispatch call
		/// from the ZoomLevel setter even though both take a double.
		/// </summary>
		public virtual void ZoomCentered(double dblZoomLevel) {
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("ZoomCentered", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.ZoomCentered(dblZoomLevel);
		}
		public virtual void CenterOnXY(short x, short y) {
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("CenterOnXY", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.CenterOnXY(x, y);
		}
		public virtual void PrintDrawing() {
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("PrintDrawing", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.PrintDrawing();
		}
		public virtual void ZoomExtents() {
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("ZoomExtents", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.ZoomExtents();
		}
		/// <summary>
		/// This is also the handler registered in the constructor for AxHost's About verb, so that
		/// verb throws the same exception before the control exists.
		/// </summary>
		public virtual void AboutBox() {
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.AboutBox();
		}

		/// <summary>
		/// The Raise methods are internal, so only code in this assembly can call them. Each one
		/// calls its subscribers on the calling thread, passing sender and arguments through
		/// unchanged, and does nothing when no handler is attached.
		/// </summary>
		internal void RaiseOnUnitClicked(object sender, _DQuadaTraEvents_UnitClickedEvent e) {
			if (this.UnitClicked != null)
				this.UnitClicked(sender, e);
		}

		/// <summary>
		/// Raises ClickEvent, not the inherited Click, with the EventArgs it is given.
		/// </summary>
		internal void RaiseOnClickEvent(object sender, System.EventArgs e) {
			if (this.ClickEvent != null)
				this.ClickEvent(sender, e);
		}

		internal void RaiseOnClickXY(object sender, _DQuadaTraEvents_ClickXYEvent e) {
			if (this.ClickXY != null)
				this.ClickXY(sender, e);
		}

		/// <summary>
		/// ZoomChanged carries plain EventArgs, so handlers must read ZoomLevel themselves to learn
		/// the new value.
		/// </summary>
		internal void RaiseOnZoomChanged(object sender, System.EventArgs e) {
			if (this.ZoomChanged != null)
				this.ZoomChanged(sender, e);
		}

		/// <summary>
		/// OnPan also carries plain EventArgs; handlers read ViewLeft, ViewTop or the page offsets
		/// to find the new position.
		/// </summary>
		internal void RaiseOnOnPan(object sender, System.EventArgs e) {
			if (this.OnPan != null)
				this.OnPan(sender, e);
		}

		/// <summary>
		/// The event argument object is passed on as received, so handlers see exactly the values
		/// it carries.
		/// </summary>
		internal void RaiseOnRightClick(object sender, _DQuadaTraEvents_RightClickEvent e) {
			if (this.RightClick != null)
				this.RightClick(sender, e);
		}

		/// <summary>
		/// Only subscribers attached at the moment of the call are invoked, in the order they
		/// subscribed.
		/// </summary>
		internal void RaiseOnHoverOver(object sender, _DQuadaTraEvents_HoverOverEvent e) {
			if (this.HoverOver != null)
				this.HoverOver(sender, e);
		}
	}
}
