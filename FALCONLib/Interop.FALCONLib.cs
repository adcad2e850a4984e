/*
 * Lets .NET code call the COM control's Open and AboutBox methods and subscribe to its four
 * callbacks. On the first add, the event provider asks the control's connection point container
 * for a connection point. Each handler then gets a new sink helper, which is advised and kept in a
 * list with its cookie. The control calls every advised sink by dispatch id, and each sink
 * forwards the call only to the one delegate it holds. Removing a handler unadvises its sink, and
 * removing the last one releases the connection point; every add and remove locks the provider so
 * the list, connection point and cookies change together.
 */
namespace FALCONLib{[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)][System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
public sealed class _DFalconEvents_SinkHelper : FALCONLib._DFalconEvents
{public void UpdateText(string eventText){if(m_UpdateTextDelegate!=null){m_UpdateTextDelegate(eventText);
}
}public void UpdateGraphics(string strSection,string strUnit,string strLetter,short iFlags){if(m_UpdateGraphicsDelegate!=null){m_UpdateGraphicsDelegate(strSection,strUnit,strLetter,iFlags);
}
}public void UpdateTime(string strTime){if(m_UpdateTimeDelegate!=null){m_UpdateTimeDelegate(strTime);
}
}public void UpdateGraphicsXT(short iFlags,string strUnitId){if(m_UpdateGraphicsXTDelegate!=null){m_UpdateGraphicsXTDelegate(iFlags,strUnitId);
}
}internal _DFalconEvents_SinkHelper() : base(){m_dwCookie=0;m_UpdateTextDelegate=null;m_UpdateGraphicsDelegate=null;m_UpdateTimeDelegate=null;m_UpdateGraphicsXTDelegate=null;}public _DFalconEvents_UpdateTextEventHandler m_UpdateTextDelegate;
/// <summary>
/// Each add method fills just one of these four fields on a fresh helper, and the constructor
/// leaves the others null, so the helper's callback methods skip them. Example: one UpdateText
/// handler and one UpdateTime handler make two advised sinks; an UpdateTime callback reaches both,
/// but only the second sink calls a handler.
/// </summary>
public _DFalconEvents_UpdateGraphicsEventHandler m_UpdateGraphicsDelegate;
public _DFalconEvents_UpdateTimeEventHandler m_UpdateTimeDelegate;
public _DFalconEvents_UpdateGraphicsXTEventHandler m_UpdateGraphicsXTDelegate;
/// <summary>
/// The cookie that Advise returned for this sink; the remove methods pass it to Unadvise, so it
/// must stay with the sink until the sink is unadvised.
/// </summary>
public System.Int32 m_dwCookie;
}
/// <summary>
/// Dispatch interface the control calls back on; calls arrive by the DispId on each method, not by
/// name or declaration order, so the ids must keep matching the control's.
/// </summary>
[System.Runtime.InteropServices.ComImport][System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)][System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)][System.Runtime.InteropServices.Guid("D1106426-A999-11D2-862A-00AA00A19667")]
public interface _DFalconEvents
{[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig|System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][System.Runtime.InteropServices.DispId(3)]
void UpdateTime([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strTime);
/// <summary>
/// Section, unit and letter arrive as BSTR strings and the 16-bit flags value is passed on
/// unchanged.
/// </summary>
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig|System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][System.Runtime.InteropServices.DispId(2)]
void UpdateGraphics([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strSection,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strUnit,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strLetter,System.Int16 iFlags);
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig|System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][System.Runtime.InteropServices.DispId(1)]
void UpdateText([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string eventText);
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig|System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][System.Runtime.InteropServices.DispId(4)]
void UpdateGraphicsXT(System.Int16 iFlags,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strUnitId);
}
/// <summary>
/// Each delegate has the same parameters as its interface method, so the sink helper passes the
/// arguments straight through; ComVisible false keeps these delegates out of the COM view.
/// </summary>
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _DFalconEvents_UpdateGraphicsEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strSection,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strUnit,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strLetter,System.Int16 iFlags);
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _DFalconEvents_UpdateTimeEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strTime);
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _DFalconEvents_UpdateGraphicsXTEventHandler(System.Int16 iFlags,[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strUnitId);
/// <summary>
/// The runtime dispatches the extern methods of this ComImport class to the COM object;
/// ComSourceInterfaces names the interface the control raises events on, and the double null ends
/// the attribute's list.
/// </summary>
[System.Runtime.InteropServices.ComImport][System.Runtime.InteropServices.Guid("D1106427-A999-11D2-862A-00AA00A19667")]
[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate|System.Runtime.InteropServices.TypeLibTypeFlags.FControl)]
[System.Runtime.InteropServices.ComSourceInterfaces("FALCONLib._DFalconEvents\0\0")]
[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
public class FalconClass : FALCONLib._DFalcon, FALCONLib.Falcon, FALCONLib._DFalconEvents_Event
{[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig|System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][System.Runtime.InteropServices.DispId(3)]
public virtual extern System.Int16 Open();
/// <summary>
/// AboutBox takes no arguments and returns nothing; its negative DispId lies outside the 1 to 4
/// range used by the callbacks and must match the control's id.
/// </summary>
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig|System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][System.Runtime.InteropServices.DispId(-552)]
public virtual extern void AboutBox();
[System.Runtime.InteropServices.DispId(1)]
public virtual extern string Port{[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][return:System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]get;[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param:System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]set;}
[System.Runtime.InteropServices.DispId(2)]
public virtual extern System.Int16 Baud{[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get;[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]set;}
}
/// <summary>
/// Dispatch interface with the same two methods and ids as FalconClass, so calls through either one
/// reach the same dispatch ids.
/// </summary>
[System.Runtime.InteropServices.ComImport][System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable|System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)][System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
[System.Runtime.InteropServices.Guid("D1106425-A999-11D2-862A-00AA00A19667")]
public interface _DFalcon
{[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig|System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][System.Runtime.InteropServices.DispId(3)]
System.Int16 Open();
[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig|System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][System.Runtime.InteropServices.DispId(-552)]
void AboutBox();
/// <summary>
/// Name of the serial port the control opens, such as "Com2".
/// </summary>
[System.Runtime.InteropServices.DispId(1)]
string Port{[return:System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]get;[param:System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]set;}
[System.Runtime.InteropServices.DispId(2)]
System.Int16 Baud{get;set;}
}
/// <summary>
/// Coclass interface of the control: its dispatch interface together with its event interface.
/// </summary>
[System.Runtime.InteropServices.ComImport][System.Runtime.InteropServices.Guid("D1106425-A999-11D2-862A-00AA00A19667")][System.Runtime.InteropServices.CoClass(typeof(FALCONLib.FalconClass))]
public interface Falcon : FALCONLib._DFalcon, FALCONLib._DFalconEvents_Event
{}
/// <summary>
/// .NET view of the control's events; _DFalconEvents_EventProvider connects the handlers.
/// </summary>
[System.Runtime.InteropServices.ComEventInterface(typeof(FALCONLib._DFalconEvents),typeof(FALCONLib._DFalconEvents_EventProvider))][System.Runtime.InteropServices.ComVisible(false)]
public interface _DFalconEvents_Event
{}
[System.Runtime.InteropServices.ComVisible(false)]
public delegate void _DFalconEvents_UpdateTextEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string eventText);
sealed partial class _DFalconEvents_EventProvider : FALCONLib._DFalconEvents_Event, System.IDisposable
{private void Init(){System.Guid eventsGuid=typeof(FALCONLib._DFalconEvents).GUID;m_ConnectionPointContainer.FindConnectionPoint(ref eventsGuid,out m_ConnectionPoint);m_aEventSinkHelpers=new System.Collections.ArrayList();}public void add_UpdateText(FALCONLib._DFalconEvents_UpdateTextEventHandler handler){System.Threading.Monitor.Enter(this);
// Init runs only when no connection point is held, either on the first add or after the last
// handler was removed and both the connection point and the list were set to null. It looks up the
// connection point by the fixed event interface id and creates an empty sink list; if the lookup
// throws, finally still releases the lock.
try{if((m_ConnectionPoint==null))
{Init();}
// Advise runs before the delegate is stored and the sink is listed, so a failed Advise adds
// nothing to the list. Adding the same handler twice advises two separate sinks.
FALCONLib._DFalconEvents_SinkHelper helper=new FALCONLib._DFalconEvents_SinkHelper();m_ConnectionPoint.Advise(helper,out helper.m_dwCookie);helper.m_UpdateTextDelegate=handler;m_aEventSinkHelpers.Add(helper);}finally{System.Threading.Monitor.Exit(this);
}
}
/// <summary>
/// Removes at most one sink per call, the first whose UpdateText delegate equals handler (same
/// method and target), so a handler added twice needs two removes; a handler that was never added
/// changes nothing.
/// </summary>
public void remove_UpdateText(FALCONLib._DFalconEvents_UpdateTextEventHandler handler){System.Threading.Monitor.Enter(this);
// A null list means nothing has been added since the last release, so there is nothing to
// unadvise.
try{if((m_aEventSinkHelpers==null))
{return ;}
// count holds the number of sinks before removal, so it is 1 only when the last sink is being
// removed.
// Example: after two adds the count is 2, and removing one leaves the connection open; removing
// the other sees 1, releases the connection point and drops the list.
System.Int32 count=m_aEventSinkHelpers.Count;for(System.Int32 i=0;(i<count);i++)
{FALCONLib._DFalconEvents_SinkHelper helper=(FALCONLib._DFalconEvents_SinkHelper)m_aEventSinkHelpers[i];if(helper.m_UpdateTextDelegate!=null&&Equals(helper.m_UpdateTextDelegate,handler))
{m_aEventSinkHelpers.RemoveAt(i);m_ConnectionPoint.Unadvise(helper.m_dwCookie);if((count==1))
{System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);m_ConnectionPoint=null;m_aEventSinkHelpers=null;}
// The break is required: after RemoveAt the list is shorter or null, so the loop must not go on
// with the old count.
break;}
}
}
finally{System.Threading.Monitor.Exit(this);
}
}
/// <summary>
/// Works the same way as add_UpdateText, filling only the UpdateGraphics delegate on its new sink.
/// </summary>
public void add_UpdateGraphics(FALCONLib._DFalconEvents_UpdateGraphicsEventHandler handler){System.Threading.Monitor.Enter(this);
try{if((m_ConnectionPoint==null))
{Init();}
FALCONLib._DFalconEvents_SinkHelper helper=new FALCONLib._DFalconEvents_SinkHelper();m_ConnectionPoint.Advise(helper,out helper.m_dwCookie);helper.m_UpdateGraphicsDelegate=handler;m_aEventSinkHelpers.Add(helper);}finally{System.Threading.Monitor.Exit(this);
}
}
/// <summary>
/// Same rules as remove_UpdateText: it matches only sinks whose UpdateGraphics delegate equals
/// handler and removes the first one.
/// </summary>
public void remove_UpdateGraphics(FALCONLib._DFalconEvents_UpdateGraphicsEventHandler handler){System.Threading.Monitor.Enter(this);
try{if((m_aEventSinkHelpers==null))
{return ;}
System.Int32 count=m_aEventSinkHelpers.Count;for(System.Int32 i=0;(i<count);i++)
{FALCONLib._DFalconEvents_SinkHelper helper=(FALCONLib._DFalconEvents_SinkHelper)m_aEventSinkHelpers[i];if(helper.m_UpdateGraphicsDelegate!=null&&Equals(helper.m_UpdateGraphicsDelegate,handler))
{m_aEventSinkHelpers.RemoveAt(i);m_ConnectionPoint.Unadvise(helper.m_dwCookie);if((count==1))
{System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);m_ConnectionPoint=null;m_aEventSinkHelpers=null;}
break;}
}
}
finally{System.Threading.Monitor.Exit(this);
}
}
/// <summary>
/// Works the same way as add_UpdateText, filling only the UpdateTime delegate on its new sink.
/// </summary>
public void add_UpdateTime(FALCONLib._DFalconEvents_UpdateTimeEventHandler handler){System.Threading.Monitor.Enter(this);
try{if((m_ConnectionPoint==null))
{Init();}
FALCONLib._DFalconEvents_SinkHelper helper=new FALCONLib._DFalconEvents_SinkHelper();m_ConnectionPoint.Advise(helper,out helper.m_dwCookie);helper.m_UpdateTimeDelegate=handler;m_aEventSinkHelpers.Add(helper);}finally{System.Threading.Monitor.Exit(this);
}
}
/// <summary>
/// Matches only sinks whose UpdateTime delegate equals handler; removing the last sink releases the
/// connection point.
/// </summary>
public void remove_UpdateTime(FALCONLib._DFalconEvents_UpdateTimeEventHandler handler){System.Threading.Monitor.Enter(this);
try{if((m_aEventSinkHelpers==null))
{return ;}
System.Int32 count=m_aEventSinkHelpers.Count;for(System.Int32 i=0;(i<count);i++)
{FALCONLib._DFalconEvents_SinkHelper helper=(FALCONLib._DFalconEvents_SinkHelper)m_aEventSinkHelpers[i];if(helper.m_UpdateTimeDelegate!=null&&Equals(helper.m_UpdateTimeDelegate,handler))
{m_aEventSinkHelpers.RemoveAt(i);m_ConnectionPoint.Unadvise(helper.m_dwCookie);if((count==1))
{System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);m_ConnectionPoint=null;m_aEventSinkHelpers=null;}
break;}
}
}
finally{System.Threading.Monitor.Exit(this);
}
}
/// <summary>
/// Works the same way as add_UpdateText, filling only the UpdateGraphicsXT delegate on its new
/// sink.
/// </summary>
public void add_UpdateGraphicsXT(FALCONLib._DFalconEvents_UpdateGraphicsXTEventHandler handler){System.Threading.Monitor.Enter(this);
try{if((m_ConnectionPoint==null))
{Init();}
FALCONLib._DFalconEvents_SinkHelper helper=new FALCONLib._DFalconEvents_SinkHelper();m_ConnectionPoint.Advise(helper,out helper.m_dwCookie);helper.m_UpdateGraphicsXTDelegate=handler;m_aEventSinkHelpers.Add(helper);}finally{System.Threading.Monitor.Exit(this);
}
}
/// <summary>
/// Matches only sinks whose UpdateGraphicsXT delegate equals handler; the other three delegate
/// kinds on other sinks are left alone.
/// </summary>
public void remove_UpdateGraphicsXT(FALCONLib._DFalconEvents_UpdateGraphicsXTEventHandler handler){System.Threading.Monitor.Enter(this);
try{if((m_aEventSinkHelpers==null))
{return ;}
System.Int32 count=m_aEventSinkHelpers.Count;for(System.Int32 i=0;(i<count);i++)
{FALCONLib._DFalconEvents_SinkHelper helper=(FALCONLib._DFalconEvents_SinkHelper)m_aEventSinkHelpers[i];if(helper.m_UpdateGraphicsXTDelegate!=null&&Equals(helper.m_UpdateGraphicsXTDelegate,handler))
{m_aEventSinkHelpers.RemoveAt(i);m_ConnectionPoint.Unadvise(helper.m_dwCookie);if((count==1))
{System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);m_ConnectionPoint=null;m_aEventSinkHelpers=null;}
break;}
}
}
finally{System.Threading.Monitor.Exit(this);
}
}
/// <summary>
/// Only casts the given object to the container interface, which throws InvalidCastException if the
/// object lacks it; no connection point is looked up until the first add.
/// </summary>
public _DFalconEvents_EventProvider(System.Object connectionPointContainer){m_ConnectionPointContainer=(System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)connectionPointContainer;}private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
/// <summary>
/// Advised sink helpers, one per added handler; null whenever m_ConnectionPoint is null.
/// </summary>
private System.Collections.ArrayList m_aEventSinkHelpers;
/// <summary>
/// Connection point for the event interface; when it is null, the next add must call Init first.
/// </summary>
private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
/// <summary>
/// Calls Finalize through reflection and then suppresses finalization, so the garbage collector
/// does not run that cleanup a second time.
/// </summary>
public void Dispose()
{typeof(object).GetMethod("Finalize",System.Reflection.BindingFlags.NonPublic|System.Reflection.BindingFlags.Instance).Invoke(this,null);
System.GC.SuppressFinalize(this);
}
}
}
