// Stand-in for the Visual Basic 6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6),
// which Mono does not ship: the control arrays and the Support functions that the two programs
// call, doing the same work over Windows Forms.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    /// <summary>
    /// Recreates the VB6 compatibility helpers over Windows Forms: Support converts pixels to twips
    /// from the screen DPI and rebuilds a font with one attribute changed, and ControlArray maps
    /// short indices to controls and re-raises each control's Click as its own event.
    /// </summary>
    [StandardModule]
    public static class Support
    {
        /// <summary>The program's folder, without a trailing separator (VB6's App.Path).</summary>
        public static string GetPath() { return AppDomain.CurrentDomain.BaseDirectory.TrimEnd('/', '\\'); }

        /// <summary>The program's file name without its extension (VB6's App.EXEName).</summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static string GetEXEName() { return Path.GetFileNameWithoutExtension((Assembly.GetEntryAssembly() ?? Assembly.GetCallingAssembly()).Location); }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static IntPtr GetHInstance() { return System.Runtime.InteropServices.Marshal.GetHINSTANCE((Assembly.GetEntryAssembly() ?? Assembly.GetCallingAssembly()).ManifestModule); }

        private static float Dpi(bool x)
        {
            using (Graphics g = Graphics.FromHwnd(IntPtr.Zero)) return x ? g.DpiX : g.DpiY;
        }

        public static float TwipsPerPixelX() { return 1440 / Dpi(true); }

        public static float TwipsPerPixelY() { return 1440 / Dpi(false); }

        public static double PixelsToTwipsX(double x) { return x * TwipsPerPixelX(); }

        public static double PixelsToTwipsY(double y) { return y * TwipsPerPixelY(); }

        private static Font Change(Font font, string name = null, float? size = null, FontStyle? style = null, bool? on = null, byte? charSet = null)
        {
            FontStyle s = font.Style;
            if (style != null) s = on == true ? s | style.Value : s & ~style.Value;
            return new Font(name ?? font.Name, size ?? font.SizeInPoints, s, GraphicsUnit.Point, charSet ?? font.GdiCharSet);
        }

        public static Font FontChangeName(Font CurrentFont, string Name) { return Change(CurrentFont, name: Name); }

        public static Font FontChangeSize(Font CurrentFont, float Size) { return Change(CurrentFont, size: Size); }

        public static Font FontChangeBold(Font CurrentFont, bool Bold) { return Change(CurrentFont, style: FontStyle.Bold, on: Bold); }

        public static Font FontChangeItalic(Font CurrentFont, bool Italic) { return Change(CurrentFont, style: FontStyle.Italic, on: Italic); }

        public static Font FontChangeUnderline(Font CurrentFont, bool Underline) { return Change(CurrentFont, style: FontStyle.Underline, on: Underline); }

        public static Font FontChangeStrikeout(Font CurrentFont, bool Strikeout) { return Change(CurrentFont, style: FontStyle.Strikeout, on: Strikeout); }

        public static Font FontChangeGdiCharSet(Font CurrentFont, byte GdiCharSet) { return Change(CurrentFont, charSet: GdiCharSet); }

        /// <summary>Shows the form modal (1) or modeless (0), owned by the given form.</summary>
        public static void ShowForm(Form Form, int Modal = 0, Form OwnerForm = null)
        {
            if (Modal == 1) Form.ShowDialog(OwnerForm);
            else Form.Show(OwnerForm);
        }

        /// <summary>The program carries no Win32 string table, so no string is found.</summary>
        public static string LoadResString(int ID) { throw new System.Resources.MissingManifestResourceException("No string resource " + ID); }
    }

    public class FixedLengthString
    {
        /// <summary>
        /// A bare field in this stub, so a string assigned to it keeps its own length, unlike the
        /// library class, whose Value setter pads or truncates to the fixed length.
        /// </summary>
        public string Value;

        public FixedLengthString(int MaxChars) { Value = new string('\0', MaxChars); }
    }

    /// <summary>A VB6 control array: the controls by index, and one Click event with the clicked control as sender.</summary>
    public class ControlArray<T> : Component, ISupportInitialize where T : Control
    {
        private readonly Dictionary<short, T> items = new Dictionary<short, T>();

        public event EventHandler Click;

        public ControlArray(IContainer Container) { Container?.Add(this); }

        public T this[short Index] { get { return items[Index]; } }

        public void SetIndex(T o, short Index)
        {
            items[Index] = o;
            o.Click += (sender, e) => Click?.Invoke(sender, e);
        }

        public short GetIndex(T o)
        {
            foreach (KeyValuePair<short, T> item in items)
                if (item.Value == o) return item.Key;
            return -1;
        }

        public void BeginInit() { }

        public void EndInit() { }
    }

    public class LabelArray : ControlArray<Label> { public LabelArray(IContainer Container) : base(Container) { } }

    public class ButtonArray : ControlArray<Button> { public ButtonArray(IContainer Container) : base(Container) { } }

    public class PanelArray : ControlArray<Panel> { public PanelArray(IContainer Container) : base(Container) { } }
}
