/*
 * Each callback of the _DQuadaTraEvents interface wraps its arguments in a small event object, or a
 * bare EventArgs when it has none, and hands that object to the matching Raise method on the
 * AxQuadaTra given at construction. That parent is the only state the class holds, so one
 * multicaster serves exactly one control. The delegates at the end give each argument class a
 * handler signature.
 */
using Microsoft.Win32;
using System;
using System.ComponentModel.Design;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace AxBellaRo
{
	public class _DQuadaTraEvents_UnitClickedEvent
	{
		/// <summary>
		/// Passed on exactly as the control reports it, null included.
		/// </summary>
		public string strName;
		public _DQuadaTraEvents_UnitClickedEvent(string strName) 
		{
			this.strName = strName;
		}
	}
	public class _DQuadaTraEvents_ClickXYEvent
	{
		/// <summary>
		/// Coordinates arrive as 16-bit shorts and are stored without conversion or range checks.
		/// </summary>
		public short x;
		public short y;
		public _DQuadaTraEvents_ClickXYEvent(short x,short y) 
		{
			this.x = x;
			this.y = y;
		}
	}
	public class _DQuadaTraEvents_RightClickEvent
	{
		public short x;
		public short y;
		public _DQuadaTraEvents_RightClickEvent(short x,short y) 
		{
			this.x = x;
			this.y = y;
		}
	}
	public class _DQuadaTraEvents_HoverOverEvent
	{
		public string unit;
		public _DQuadaTraEvents_HoverOverEvent(string unit) 
		{
			this.unit = unit;
		}
	}
	/// <summary>
	/// With ClassInterfaceType.None, COM sees this class only through the interfaces it implements.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxQuadaTraEventMulticaster : BellaRo._DQuadaTraEvents
	{
		/// <summary>
		/// Every callback passes this control as the sender, never the multicaster itself.
		/// </summary>
		private AxQuadaTra parent;
		
		public AxQuadaTraEventMulticaster(AxQuadaTra parent)
		{
			this.parent = parent;
		}
		
		public virtual void UnitClicked(string strName)
		{
			parent.RaiseOnUnitClicked(parent, new _DQuadaTraEvents_UnitClickedEvent(strName));
		}
		public virtual void Click()
		{
			// A new EventArgs is created on each call instead of sharing one instance.
			parent.RaiseOnClickEvent(parent, new System.EventArgs());
		}
		public virtual void ClickXY(short x,short y)
		{
			parent.RaiseOnClickXY(parent, new _DQuadaTraEvents_ClickXYEvent(x,y));
		}
		public virtual void ZoomChanged()
		{
			parent.RaiseOnZoomChanged(parent, new System.EventArgs());
		}
		public virtual void OnPan()
		{
			parent.RaiseOnOnPan(parent, new System.EventArgs());
		}
		public virtual void RightClick(short x,short y)
		{
			parent.RaiseOnRightClick(parent, new _DQuadaTraEvents_RightClickEvent(x,y));
		}
		public virtual void HoverOver(string unit)
		{
			parent.RaiseOnHoverOver(parent, new _DQuadaTraEvents_HoverOverEvent(unit));
		}
	}
	/// <summary>
	/// Each handler gets the AxQuadaTra as sender and the matching argument object.
	/// </summary>
	public delegate void _DQuadaTraEvents_UnitClickedEventHandler(object sender, _DQuadaTraEvents_UnitClickedEvent e);
	public delegate void _DQuadaTraEvents_ClickXYEventHandler(object sender, _DQuadaTraEvents_ClickXYEvent e);
	public delegate void _DQuadaTraEvents_RightClickEventHandler(object sender, _DQuadaTraEvents_RightClickEvent e);
	public delegate void _DQuadaTraEvents_HoverOverEventHandler(object sender, _DQuadaTraEvents_HoverOverEvent e);
}
