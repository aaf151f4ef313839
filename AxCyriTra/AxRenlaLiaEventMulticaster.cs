using AxHost = System.Windows.Forms.AxHost;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxCyriTra
{
	/// <summary>
	/// With no class interface generated, COM clients see only the _IWizEvents methods below, so
	/// the event sink is reachable only through that interface.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxRenlaLiaEventMulticaster : CyriTra._IWizEvents
	{
		//=--------------------------------------------------------------------=
		// AxRenlaLiaEventMulticaster - Helper class that is responsible for
		//  multi-casting the ActiveX OCX events received by the AxHost class
		//  to registered control clients that attached to events on the control
		//=--------------------------------------------------------------------=
		// Description: Custom helper class that provides the ability to
		// multi-cast events from ActiveX OCX controls to one or more event
		// receivers or clients that attach events to the control.

		private AxRenlaLia parent;

		//=-------------------------------------------------------------=
		// AxRenlaLia EventMulticaster constructor.
		// Accepts an instance of the AxRenlaLia ActiveX control as the only
		// argument. This instance is saved and called when an OnClick/MouseXXX
		// event is received from the underlying OCX control and for re-raising
		// the event to any control clients that may attach to control events.
		//=-------------------------------------------------------------=
		public AxRenlaLiaEventMulticaster(AxRenlaLia parent)
		{
			// Every event is re-raised on this control, so it must not be null; a null value only
			// fails later, when the first event arrives.
			this.parent = parent;
		}

		//=--------------------------------------------------------=
		// Multi-cast the OnClickEvent using the C# EventHandler
		//=--------------------------------------------------------=
		public virtual void Click()
		{
			System.EventArgs e = new System.EventArgs();
			// The wrapper control, not the OCX, is passed as sender, so handlers see the same
			// object they attached to.
			parent.RaiseOnClickEvent(parent, e);
		}


		//=--------------------------------------------------------=
		// Multi-cast the OnDblClickEvent using the C# EventHandler
		//=--------------------------------------------------------=
		public virtual void DblClick()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnDblClick(parent, e);
		}

		//=--------------------------------------------------------=
		// Multi-cast the OnMouseMoveEvent using the C# EventHandler
		//=--------------------------------------------------------=
		public virtual void MouseMove(int button, int shift, int x, int y)
		{
			// The button, shift and coordinate values are forwarded raw in their original order,
			// not converted to MouseButtons, Keys or Point.
			_IWizEvents_MouseMoveEvent e = new _IWizEvents_MouseMoveEvent(button, shift, x, y);
			parent.RaiseOnMouseMoveEvent(parent, e);
		}

		//=--------------------------------------------------------=
		// Multi-cast the OnMouseDownEvent using the C# EventHandler
		//=--------------------------------------------------------=
		public virtual void MouseDown(int button, int shift, int x, int y)
		{
			_IWizEvents_MouseDownEvent e = new _IWizEvents_MouseDownEvent(button, shift, x, y);
			parent.RaiseOnMouseDownEvent(parent, e);
		}

		//=--------------------------------------------------------=
		// Multi-cast the OnMouseUpEvent using the C# EventHandler
		//=--------------------------------------------------------=
		public virtual void MouseUp(int button, int shift, int x, int y)
		{
			_IWizEvents_MouseUpEvent e = new _IWizEvents_MouseUpEvent(button, shift, x, y);
			parent.RaiseOnMouseUpEvent(parent, e);
		}

		//=--------------------------------------------------------=
		// Multi-cast the OnResizeEvent using the C# EventHandler
		//=--------------------------------------------------------=
		public virtual void Resize()
		{
			// Resize carries no size; handlers must read it from the control.
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnResizeEvent(parent, e);
		}
	}
}
