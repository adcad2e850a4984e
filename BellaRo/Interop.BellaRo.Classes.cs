/*
 * Declares the COM interop surface of a drawing control and the objects it hands out.
 * QuadaTraClass is the control, with drawing, file, view and print calls and an event source,
 * while PrireBexsClass, PrireBexClass, SelPrireBexsClass, PanningClass and PointsClass wrap unit
 * collections, a single unit, pan-path playback and a point list. Every member is extern and has
 * no body, so the runtime forwards each call to the native object under its DispId. A single unit
 * or point is reached through the get__Item of its collection. Events flow the other way, from the
 * control into _DQuadaTraEvents and on to handlers of the matching delegates.
 */
namespace BellaRo
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComSourceInterfaces names _DQuadaTraEvents as the outgoing interface, and the doubled null
    /// character ends the list as that attribute's string form requires. The DispIds here must stay
    /// equal to those in _DQuadaTra because both bind to the same native members.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl), Guid("3724373A-49BA-11D3-8649-00AA00A19667"), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("BellaRo._DQuadaTraEvents\0\0")]
    public class QuadaTraClass : _DQuadaTra, QuadaTra, _DQuadaTraEvents_Event
    {
        /// <summary>
        /// -552 is the standard OLE dispatch id reserved for an about box, not an id defined by
        /// this control.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(-552)]
        public virtual extern void AboutBox();
        [DispId(0x2b), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern bool Clear();
        [DispId(0x29), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern bool Test([In, MarshalAs(UnmanagedType.BStr)] string testType);
        /// <summary>
        /// Offsets are 16-bit, so a value outside -32768 to 32767 cannot be passed, and an
        /// unchecked cast wraps: 40000 arrives as -25536.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(0x2a)]
        public virtual extern bool Pan(short ClientXOffset, short ClientYOffset);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(0x2c)]
        public virtual extern bool ResizePageToObjects();
        [DispId(0x2f), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void ZoomCentered(double dblZoomLevel);
        /// <summary>
        /// The coordinates share the same 16-bit limit as Pan.
        /// </summary>
        [DispId(0x30), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void CenterOnXY(short x, short y);
        /// <summary>
        /// Page width and height are 16-bit, so no page side larger than 32767 can be requested.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(0x2e)]
        public virtual extern bool NewDrawing(short PageWidth, short PageHeight);
        /// <summary>
        /// Left, Top and Centered all go to the control in one call, and the short result is handed
        /// back unchanged.
        /// </summary>
        [DispId(0x2d), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern short InsertFileFromClient([In, MarshalAs(UnmanagedType.BStr)] string strFileName, short Left, short Top, bool Centered);
        [DispId(0x32), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void ZoomExtents();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(0x31)]
        public virtual extern void PrintDrawing();
        /// <summary>
        /// The file name crosses as a BSTR. The short result is returned as is, so a failing save
        /// raises no exception from it and callers must check it themselves.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(40)]
        public virtual extern short Save([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        /// <summary>
        /// Loading reports through its short result in the same way as Save.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(0x27)]
        public virtual extern short Load([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(29)]
        public virtual extern string Version { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(5)]
        public virtual extern short PageWidth { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(6)]
        public virtual extern short PageHeight { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(7)]
        public virtual extern double ZoomLevel { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(30)]
        public virtual extern PrireBexs PrireBexs { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(31)]
        public virtual extern SelPrireBexs SelPrireBexs { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(32)]
        public virtual extern Panning Panning { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(8)]
        public virtual extern string FileName { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(-501)]
        public virtual extern uint BackColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(-513)]
        public virtual extern uint ForeColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(9)]
        public virtual extern TOOL_STATE DrawShape { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(10)]
        public virtual extern short PageOffsetX { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(11)]
        public virtual extern short PageOffsetY { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(33)]
        public virtual extern bool IsDirty { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(12)]
        public virtual extern string DrawingName { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(13)]
        public virtual extern short SnapSize { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(14)]
        public virtual extern short GridSize { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(15)]
        public virtual extern bool Grid { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(16)]
        public virtual extern bool Border { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(17)]
        public virtual extern int FontAutoScaleMax { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(18)]
        public virtual extern bool Active { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(19)]
        public virtual extern bool EnablePan { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(20)]
        public virtual extern bool Snap { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(21)]
        public virtual extern bool SmoothDraw { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(22)]
        public virtual extern int BlinkInterval { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(-512)]
        public virtual extern stdole.StdFont Font { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(23)]
        public virtual extern uint GridColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1)]
        public virtual extern uint DefaultLineColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(2)]
        public virtual extern uint DefaultFillColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(3)]
        public virtual extern uint DefaultTextColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(34)]
        public virtual extern short ViewLeft { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(35)]
        public virtual extern short ViewTop { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(36)]
        public virtual extern short ViewWidth { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(37)]
        public virtual extern short ViewHeight { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(24)]
        public virtual extern string ExecutablePath { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(38)]
        public virtual extern stdole.StdFont DefaultFont { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(25)]
        public virtual extern bool HandlesEnabled { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(26)]
        public virtual extern bool RubberBandingEnabled { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(27)]
        public virtual extern bool MenuEnabled { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(28)]
        public virtual extern bool HoverEnabled { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(4)]
        public virtual extern bool LeftClickPan { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
    }

    /// <summary>
    /// Units returned by get__Item of PrireBexsClass or SelPrireBexsClass are typed as PrireBex,
    /// which this class implements.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("37243751-49BA-11D3-8649-00AA00A19667"), ClassInterface(ClassInterfaceType.None)]
    public class PrireBexClass : IPrireBex, PrireBex
    {
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(0x1d)]
        public virtual extern void CenterOn();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(30)]
        public virtual extern void ZoomAndCenterOn(double dblZoomLevel);
        /// <summary>
        /// Position and size travel as four 16-bit values, so each one is limited to the range
        /// -32768 to 32767.
        /// </summary>
        [DispId(0x1f), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void MoveSize(short Left, short Top, short Width, short Height);
        [DispId(1)]
        public virtual extern string Name { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(2)]
        public virtual extern uint FillColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(3)]
        public virtual extern uint LineColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(4)]
        public virtual extern short LineWidth { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(5)]
        public virtual extern bool ShowText { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(6)]
        public virtual extern bool ShowFill { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(7)]
        public virtual extern bool Blink { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(8)]
        public virtual extern uint BlinkColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(9)]
        public virtual extern bool LockSize { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(10)]
        public virtual extern double Rotation { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(11)]
        public virtual extern short TextOrientation { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
    }

    [ComImport, ClassInterface(ClassInterfaceType.None), Guid("3724374E-49BA-11D3-8649-00AA00A19667"), TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class PrireBexsClass : IPrireBexs, PrireBexs
    {
        /// <summary>
        /// The bool result is the only sign of whether the unit was added, so ignoring it hides a
        /// failed add.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(2)]
        public virtual extern bool AddUnit([In, MarshalAs(UnmanagedType.BStr)] string Name, short Left, short Top, short Width, short Height, double Rotation);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(10)]
        public virtual extern void OverrideUnselectable(bool bFlag);
        /// <summary>
        /// This call takes the same arguments as AddUnit plus Centered, and it is told apart only
        /// by DispId 3 against 2.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(3)]
        public virtual extern bool AddUnitFromClient([In, MarshalAs(UnmanagedType.BStr)] string Name, short Left, short Top, short Width, short Height, double Rotation, bool Centered);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(4)]
        public virtual extern bool Find([In, MarshalAs(UnmanagedType.BStr)] string Name);
        /// <summary>
        /// NumUnits and StepSize are 16-bit like the geometry, so neither can exceed 32767.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(5)]
        public virtual extern bool AddUnitsFromClient([In, MarshalAs(UnmanagedType.BStr)] string StartingName, short Left, short Top, short Width, short Height, double Rotation, short NumUnits, short StepSize);
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern bool CenterOnObject([In, MarshalAs(UnmanagedType.BStr)] string Name);
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern bool ZoomAndCenterOnObject([In, MarshalAs(UnmanagedType.BStr)] string Name, double ZoomLevel);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(8)]
        public virtual extern void RemoveAllBlinkingUnits();
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void TextVisible(bool bTrue);
        /// <summary>
        /// DispId 0 makes this the collection's default member, and SpecialName marks it as the
        /// getter of the _Item property. The index travels as a VARIANT, so a number or a string
        /// can be passed, and which forms are accepted is the control's own rule.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), SpecialName, DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern PrireBex get__Item([In, MarshalAs(UnmanagedType.Struct)] object varIndex);
        [DispId(1)]
        public virtual extern int Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0)]
        public virtual extern PrireBex this[object varIndex] { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern PrireBex _Item(object varIndex);
    }

    /// <summary>
    /// Start, Stop and Resume keep no state on the managed side, so calls in any order reach the
    /// control as made.
    /// </summary>
    [ComImport, Guid("37243754-49BA-11D3-8649-00AA00A19667"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class PanningClass : IPanning, Panning
    {
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(11)]
        public virtual extern void EditPanPath();
        [DispId(10), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void ClearPanPath();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(9)]
        public virtual extern void Resume();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(7)]
        public virtual extern void Start();
        [DispId(8), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void Stop();
        [DispId(1)]
        public virtual extern bool IsPanning { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(2)]
        public virtual extern bool BouncePath { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(3)]
        public virtual extern int Interval { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(4)]
        public virtual extern short InflateSize { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(5)]
        public virtual extern bool WhiteFillEdge { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
    }

    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("37243757-49BA-11D3-8649-00AA00A19667"), ClassInterface(ClassInterfaceType.None)]
    public class PointsClass : IPoints, Points
    {
        /// <summary>
        /// Unlike the unit collections, this one takes a 32-bit integer index rather than a
        /// VARIANT, so only numeric positions can be passed.
        /// </summary>
        [DispId(0), SpecialName, MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Point get__Item([In] int lngIndex);
    }

    /// <summary>
    /// None of these operations takes a target, so each one acts on whatever this collection holds
    /// at the time of the call.
    /// </summary>
    [ComImport, ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("3724375D-49BA-11D3-8649-00AA00A19667")]
    public class SelPrireBexsClass : ISelPrireBexs, SelPrireBexs
    {
        [DispId(13), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void AlignLeft();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(14)]
        public virtual extern void AlignRight();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), SpecialName, DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern PrireBex get__Item([In, MarshalAs(UnmanagedType.Struct)] object varIndex);
        [DispId(0x10), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void AlignBottom();
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void Rotate(double RotationAngle);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(15)]
        public virtual extern void AlignTop();
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern bool MoveToBack();
        /// <summary>
        /// Colors are 32-bit OLE_COLOR values. In plain RGB form red is the low byte, so pure red
        /// is 0x0000FF and pure blue is 0xFF0000.
        /// </summary>
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void SetFillColor([MarshalAs(UnmanagedType.U4), ComAliasName("stdole.OLE_COLOR")] uint rgbColor);
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern bool MoveForward();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(10)]
        public virtual extern void SetLineColor([In, MarshalAs(UnmanagedType.U4), ComAliasName("stdole.OLE_COLOR")] uint rgbColor);
        [DispId(0x11), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void AlignLeftToRight();
        /// <summary>
        /// StepSize is 16-bit, and the bool result is the only report of whether the renaming
        /// succeeded.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(11)]
        public virtual extern bool RenameObjects([In, MarshalAs(UnmanagedType.BStr)] string StartingName, short StepSize);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(12)]
        public virtual extern void SetTextColor([ComAliasName("stdole.OLE_COLOR"), In, MarshalAs(UnmanagedType.U4)] uint rgbColor);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(2)]
        public virtual extern void Delete();
        [DispId(0x12), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void AlignTopToBottom();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(5)]
        public virtual extern bool MoveToFront();
        [DispId(0x13), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern void MakeIntoPanPath();
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        public virtual extern bool MoveBackward();
        /// <summary>
        /// Every font attribute is set in one call, so changing only the face still requires the
        /// color, the four style flags and Height to be passed with the values wanted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(0x14)]
        public virtual extern void ChangeFont([In, MarshalAs(UnmanagedType.BStr)] string cstrFaceName, [ComAliasName("stdole.OLE_COLOR"), MarshalAs(UnmanagedType.U4), In] uint newColor, bool bBold, bool bItalic, bool bUnderline, bool bStrikeout, short Height);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(8)]
        public virtual extern void UnSelect();
        /// <summary>
        /// The size here is 32-bit, while ChangeFont takes Height as a 16-bit value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(0x15)]
        public virtual extern void SetTextSize([In] int lngSize);
        [DispId(1)]
        public virtual extern int Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0)]
        public virtual extern PrireBex this[object varIndex] { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern PrireBex _Item(object varIndex);
    }

    /// <summary>
    /// Values follow declaration order from zero, so TOOL_SELECT is 0 and TOOL_PRINTWINDOW is 8.
    /// Reordering the members or inserting one shifts every later number.
    /// </summary>
    [Guid("1A446D91-965E-11D3-AF0B-000000000000")]
    public enum TOOL_STATE
    {
        TOOL_SELECT,
        TOOL_LINE,
        TOOL_RECTANGLE,
        TOOL_ROUNDRECTANGLE,
        TOOL_ELLIPSE,
        TOOL_POLYGON,
        TOOL_POLYLINE,
        TOOL_ZOOMWINDOW,
        TOOL_PRINTWINDOW
    }

    /// <summary>
    /// Calls through this interface are bound to the native member by DispId, so each id must match
    /// the one on QuadaTraClass for the same method.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FHidden), Guid("37243738-49BA-11D3-8649-00AA00A19667"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DQuadaTra
    {
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(-552)]
        void AboutBox();
        [DispId(0x2b), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        bool Clear();
        [DispId(0x29), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        bool Test([MarshalAs(UnmanagedType.BStr), In] string testType);
        [DispId(0x2a), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        bool Pan(short ClientXOffset, short ClientYOffset);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(0x2c)]
        bool ResizePageToObjects();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(0x2f)]
        void ZoomCentered(double dblZoomLevel);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(0x30)]
        void CenterOnXY(short x, short y);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(0x2e)]
        bool NewDrawing(short PageWidth, short PageHeight);
        [DispId(0x2d), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        short InsertFileFromClient([MarshalAs(UnmanagedType.BStr), In] string strFileName, short Left, short Top, bool Centered);
        [DispId(0x32), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void ZoomExtents();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(0x31)]
        void PrintDrawing();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(40)]
        short Save([MarshalAs(UnmanagedType.BStr), In] string strFileName);
        [DispId(0x27), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        short Load([MarshalAs(UnmanagedType.BStr), In] string strFileName);
        /// <summary>
        /// The control's properties; colours are OLE_COLOR values and the two fonts are OLE fonts.
        /// </summary>
        [DispId(29)]
        string Version { get; set; }
        [DispId(5)]
        short PageWidth { get; set; }
        [DispId(6)]
        short PageHeight { get; set; }
        [DispId(7)]
        double ZoomLevel { get; set; }
        [DispId(30)]
        PrireBexs PrireBexs { get; set; }
        [DispId(31)]
        SelPrireBexs SelPrireBexs { get; set; }
        [DispId(32)]
        Panning Panning { get; set; }
        [DispId(8)]
        string FileName { get; set; }
        [DispId(-501)]
        uint BackColor { get; set; }
        [DispId(-513)]
        uint ForeColor { get; set; }
        [DispId(9)]
        TOOL_STATE DrawShape { get; set; }
        [DispId(10)]
        short PageOffsetX { get; set; }
        [DispId(11)]
        short PageOffsetY { get; set; }
        [DispId(33)]
        bool IsDirty { get; set; }
        [DispId(12)]
        string DrawingName { get; set; }
        [DispId(13)]
        short SnapSize { get; set; }
        [DispId(14)]
        short GridSize { get; set; }
        [DispId(15)]
        bool Grid { get; set; }
        [DispId(16)]
        bool Border { get; set; }
        [DispId(17)]
        int FontAutoScaleMax { get; set; }
        [DispId(18)]
        bool Active { get; set; }
        [DispId(19)]
        bool EnablePan { get; set; }
        [DispId(20)]
        bool Snap { get; set; }
        [DispId(21)]
        bool SmoothDraw { get; set; }
        [DispId(22)]
        int BlinkInterval { get; set; }
        [DispId(-512)]
        stdole.StdFont Font { get; set; }
        [DispId(23)]
        uint GridColor { get; set; }
        [DispId(1)]
        uint DefaultLineColor { get; set; }
        [DispId(2)]
        uint DefaultFillColor { get; set; }
        [DispId(3)]
        uint DefaultTextColor { get; set; }
        [DispId(34)]
        short ViewLeft { get; set; }
        [DispId(35)]
        short ViewTop { get; set; }
        [DispId(36)]
        short ViewWidth { get; set; }
        [DispId(37)]
        short ViewHeight { get; set; }
        [DispId(24)]
        string ExecutablePath { get; set; }
        [DispId(38)]
        stdole.StdFont DefaultFont { get; set; }
        [DispId(25)]
        bool HandlesEnabled { get; set; }
        [DispId(26)]
        bool RubberBandingEnabled { get; set; }
        [DispId(27)]
        bool MenuEnabled { get; set; }
        [DispId(28)]
        bool HoverEnabled { get; set; }
        [DispId(4)]
        bool LeftClickPan { get; set; }
    }

    /// <summary>
    /// The control calls this outgoing interface, and the runtime matches each incoming call to a
    /// method here by its DispId.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("37243739-49BA-11D3-8649-00AA00A19667"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DQuadaTraEvents
    {
        /// <summary>
        /// -600 is the standard OLE id for a click. This event carries no position, unlike ClickXY,
        /// which delivers the coordinates as two 16-bit values.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(-600)]
        void Click();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(2)]
        void ClickXY(short x, short y);
        /// <summary>
        /// The unit name arrives as a BSTR and reaches the handler as a managed string.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void UnitClicked([MarshalAs(UnmanagedType.BStr), In] string strName);
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void ZoomChanged();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(4)]
        void OnPan();
        /// <summary>
        /// Right-click coordinates are 16-bit, like those of ClickXY.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig), DispId(5)]
        void RightClick(short x, short y);
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void HoverOver([MarshalAs(UnmanagedType.BStr), In] string unit);
    }

    /// <summary>
    /// Each delegate here has the same parameters as one _DQuadaTraEvents method, so a handler
    /// receives exactly what the control passes. ComVisible(false) keeps the delegates out of what
    /// COM sees.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DQuadaTraEvents_ClickEventHandler();

    [ComVisible(false)]
    public delegate void _DQuadaTraEvents_ClickXYEventHandler(short x, short y);

    /// <summary>
    /// The BStr marshalling matches HoverOver, so the hovered unit's name arrives as a managed
    /// string.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DQuadaTraEvents_HoverOverEventHandler([MarshalAs(UnmanagedType.BStr)] string unit);

    [ComVisible(false)]
    public delegate void _DQuadaTraEvents_OnPanEventHandler();

    [ComVisible(false)]
    public delegate void _DQuadaTraEvents_RightClickEventHandler(short x, short y);

    /// <summary>
    /// This signature must stay in step with UnitClicked, or the control's argument will not reach
    /// the handler as a string.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DQuadaTraEvents_UnitClickedEventHandler([MarshalAs(UnmanagedType.BStr)] string strName);

    [ComVisible(false)]
    public delegate void _DQuadaTraEvents_ZoomChangedEventHandler();

    /// <summary>
    /// Coclass interfaces, one for each creatable class: each takes the GUID of the class's default
    /// interface and adds nothing to it. Point has no dispatch interface of its own.
    /// </summary>
    [ComImport, Guid("37243738-49BA-11D3-8649-00AA00A19667"), CoClass(typeof(QuadaTraClass))]
    public interface QuadaTra : _DQuadaTra, _DQuadaTraEvents_Event
    {
    }

    [ComImport, Guid("3724374F-49BA-11D3-8649-00AA00A19667"), CoClass(typeof(PrireBexClass))]
    public interface PrireBex : IPrireBex
    {
    }

    [ComImport, Guid("3724374C-49BA-11D3-8649-00AA00A19667"), CoClass(typeof(PrireBexsClass))]
    public interface PrireBexs : IPrireBexs
    {
    }

    [ComImport, Guid("3724375B-49BA-11D3-8649-00AA00A19667"), CoClass(typeof(SelPrireBexsClass))]
    public interface SelPrireBexs : ISelPrireBexs
    {
    }

    [ComImport, Guid("37243752-49BA-11D3-8649-00AA00A19667"), CoClass(typeof(PanningClass))]
    public interface Panning : IPanning
    {
    }

    [ComImport, Guid("37243755-49BA-11D3-8649-00AA00A19667"), CoClass(typeof(PointsClass))]
    public interface Points : IPoints
    {
    }

    public interface Point
    {
    }

    /// <summary>
    /// .NET view of the control's events; _DQuadaTraEvents_EventProvider connects the handlers.
    /// </summary>
    [ComEventInterface(typeof(_DQuadaTraEvents), typeof(_DQuadaTraEvents_EventProvider)), ComVisible(false)]
    public interface _DQuadaTraEvents_Event
    {
    }
}
