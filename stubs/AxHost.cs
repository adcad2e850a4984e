// Stand-in for System.Windows.Forms.AxHost, the host of ActiveX controls. Mono's AxHost hosts
// nothing (it cannot create a handle, hangs a form that shows it and has no working connection
// points), so the three control wrappers derive from this one instead. It creates the stand-in
// control whose [Guid] is the wrapper's CLSID, hands it to the wrapper through AttachInterfaces and
// GetOcx, lets CreateSink join the wrapper's event sink to it, and shows it when it is a Control.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;

public class AxHost : Control, ISupportInitialize
{
    private readonly object ocx;

    public delegate void AboutBoxDelegate();

    public enum ActiveXInvokeKind { MethodInvoke, PropertyGet, PropertySet }

    [AttributeUsage(AttributeTargets.Class)]
    public sealed class ClsidAttribute : Attribute
    {
        public ClsidAttribute(string clsid) { Value = clsid; }
        public string Value { get; }
    }

    public class InvalidActiveXStateException : Exception
    {
        public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
            : base(kind + ":" + name) { }
    }

    /// <summary>Joins an event sink to a control's connection point for the given event interface.</summary>
    public class ConnectionPointCookie
    {
        private readonly IConnectionPoint point;
        private readonly int cookie;

        public ConnectionPointCookie(object source, object sink, Type eventInterface)
        {
            Guid iid = eventInterface.GUID;
            ((IConnectionPointContainer)source).FindConnectionPoint(ref iid, out point);
            point.Advise(sink, out cookie);
        }

        public void Disconnect() { point.Unadvise(cookie); }
    }

    protected AxHost(string clsid)
    {
        Guid guid = new Guid(clsid);
        foreach (Type type in typeof(AxHost).Assembly.GetTypes())
            if (type.IsClass && !type.IsImport && type.IsDefined(typeof(GuidAttribute), false) && type.GUID == guid)
                ocx = Activator.CreateInstance(type);
        if (ocx is Control control)
        {
            control.Dock = DockStyle.Fill;
            Controls.Add(control);
        }
        AttachInterfaces();
        CreateSink();
    }

    protected void SetAboutBoxDelegate(AboutBoxDelegate d) { }

    protected virtual void AttachInterfaces() { }

    protected virtual void CreateSink() { }

    protected virtual void DetachSink() { }

    public object GetOcx() { return ocx; }

    protected bool PropsValid() { return ocx != null; }

    [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public System.Windows.Forms.AxHost.State OcxState { get; set; }

    public void BeginInit() { }

    public void EndInit() { }

    protected static uint GetOleColorFromColor(Color color) { return (uint)ColorTranslator.ToOle(color); }

    protected static Color GetColorFromOleColor(uint color) { return ColorTranslator.FromOle((int)color); }

    protected static object GetIFontFromFont(Font font)
    {
        return new stdole.StdFont
        {
            Name = font.Name, Size = (decimal)font.SizeInPoints, Bold = font.Bold, Italic = font.Italic,
            Underline = font.Underline, Strikethrough = font.Strikeout, Charset = font.GdiCharSet
        };
    }

    protected static Font GetFontFromIFont(object font)
    {
        stdole.StdFont f = (stdole.StdFont)font;
        FontStyle style = (f.Bold ? FontStyle.Bold : 0) | (f.Italic ? FontStyle.Italic : 0) |
            (f.Underline ? FontStyle.Underline : 0) | (f.Strikethrough ? FontStyle.Strikeout : 0);
        return new Font(f.Name, (float)f.Size, style, GraphicsUnit.Point, (byte)f.Charset);
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing)
        {
            DetachSink();
            (ocx as IDisposable)?.Dispose();
        }
        base.Dispose(disposing);
    }
}
