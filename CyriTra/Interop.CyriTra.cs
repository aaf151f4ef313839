/*
 * Declares the managed COM interop layer for a barcode ActiveX control and turns the control's COM
 * events into .NET events. RenlaLiaClass and the IWiz interface send property and method calls to
 * the control by DispId or by vtable slot, and the enums travel as plain ints. When code adds a
 * handler to one of the control's events, the runtime creates _IWizEvents_EventProvider over the
 * control. The provider looks up the connection point on first use, advises one new
 * _IWizEvents_SinkHelper per handler, and keeps the sinks with their cookies in a shared list. The
 * control then calls every advised sink, and each sink forwards to the single delegate it was
 * given; removing the last handler, or disposing the provider, releases the connection point, and
 * the next add starts over.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace CyriTra
{
	/// <summary>
	/// Wrapper class for sink helper _IWizEvents_SinkHelper. 
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public sealed class _IWizEvents_SinkHelper : _IWizEvents
	{
		/// <summary>
		/// Holds the cookie for the connection point.
		/// </summary>
		public int m_dwCookie = 0;

		/// <summary>
		/// Each sink carries exactly one delegate; the other delegate fields stay null, so one sink
		/// only forwards one kind of event.
		/// </summary>
		public _IWizEvents_ClickEventHandler m_ClickDelegate;

		/// <summary>
		/// The provider's DblClick add accessor sets this field. Sinks created for the other five
		/// events leave it null, so their DblClick calls do nothing.
		/// </summary>
		public _IWizEvents_DblClickEventHandler m_DblClickDelegate;

		/// <summary>
		/// Set by the MouseMove add accessor. MouseMove below hands it the four ints exactly as the
		/// control sent them.
		/// </summary>
		public _IWizEvents_MouseMoveEventHandler m_MouseMoveDelegate;

		/// <summary>
		/// Set by the MouseDown add accessor, and left null on sinks made for any other event.
		/// </summary>
		public _IWizEvents_MouseDownEventHandler m_MouseDownDelegate;

		/// <summary>
		/// Set by the MouseUp add accessor, and left null on sinks made for any other event.
		/// </summary>
		public _IWizEvents_MouseUpEventHandler m_MouseUpDelegate;

		/// <summary>
		/// Set by the Resize add accessor. Resize below checks it for null before calling, as each
		/// forwarding method here does for its own delegate.
		/// </summary>
		public _IWizEvents_ResizeEventHandler m_ResizeDelegate;

		// Methods
		#region Implementation of _IWizEvents
		public void Click()
		{
			// The control calls every method on every advised sink, so a sink made for another
			// event sees this call with a null delegate and must ignore it.
			if(m_ClickDelegate != null)
				m_ClickDelegate();
		}

		/// <summary>
		/// Reached through DispId 5 of _IWizEvents. With two DblClick handlers there are two sinks,
		/// each holding one handler, so each handler runs once per double click.
		/// </summary>
		public void DblClick()
		{
			if(m_DblClickDelegate != null)
				m_DblClickDelegate();
		}

		/// <summary>
		/// The null check skips sinks built for other events. When the delegate is set, it receives
		/// Button, Shift, x and y in the same order and without conversion.
		/// </summary>
		public void MouseMove(int Button, int Shift, int x, int y)
		{
			if(m_MouseMoveDelegate != null)
				m_MouseMoveDelegate(Button, Shift, x, y);
		}

		/// <summary>
		/// Same forwarding as MouseMove, reached through DispId 3.
		/// </summary>
		public void MouseDown(int Button, int Shift, int x, int y)
		{
			if(m_MouseDownDelegate != null)
				m_MouseDownDelegate(Button, Shift, x, y);
		}

		/// <summary>
		/// Same forwarding as MouseMove, reached through DispId 4.
		/// </summary>
		public void MouseUp(int Button, int Shift, int x, int y)
		{
			if(m_MouseUpDelegate != null)
				m_MouseUpDelegate(Button, Shift, x, y);
		}

		/// <summary>
		/// Reached through DispId 6. It takes no arguments, like Click and DblClick.
		/// </summary>
		public void Resize()
		{
			if(m_ResizeDelegate != null)
				m_ResizeDelegate();
		}
		#endregion

		#region Constructor
		/// <summary>
		/// Internal so that only the event provider creates sinks, which keeps every sink paired
		/// with a cookie from Advise.
		/// </summary>
		internal _IWizEvents_SinkHelper() 
		{
			// A new sink forwards nothing, because every delegate starts null. The provider
			// assigns exactly one of them after a successful Advise.
			m_ClickDelegate = null;
			m_DblClickDelegate = null;
			m_MouseMoveDelegate = null;
			m_MouseDownDelegate = null;
			m_MouseUpDelegate = null;
			m_ResizeDelegate = null;
		}
		#endregion
	}

	/// <summary>
	/// Wrapper class for event provider _IWizEvents_EventProvider. 
	/// </summary>
	internal sealed class _IWizEvents_EventProvider : _IWizEvents_Event, IDisposable
	{
		/// <summary>
		/// Set in the constructor and not reassigned afterwards. Init asks it for the connection
		/// point again each time a previous one has been released.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// Holds the sinks of all six events in one list, in the order they were added. Init
		/// creates it alongside m_ConnectionPoint, and remove and Dispose set both to null
		/// together. Its Count is the number of sinks advised and not yet removed.
		/// </summary>
		private System.Collections.ArrayList m_aEventSinkHelpers ;
		/// <summary>
		/// One connection point serves every sink of every event kind. A null value here tells the
		/// next add to run Init.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Runs lazily on the first handler added and again after the last handler is removed,
		/// because removing the last one releases the connection point and nulls the sink list.
		/// </summary>
		private void Init()
		{
			// pCP receives the connection point through the out parameter of FindConnectionPoint.
			System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
			// Guid(byte[]) takes exactly 16 bytes and throws ArgumentException for any other
			// length.
			System.Guid g = new System.Guid (new byte[] {0x0F, 0xB3, 0x5E, 0xB1, 0x97, 0x80, 0x9C, 0x46, 0x89, 0x29, 0xC9, 0xEA, 0x91, 0x60, 0xDA, 0xD5});
			// The container is the object passed to the constructor; this is the first COM call
			// made on it.
			m_ConnectionPointContainer.FindConnectionPoint (ref g, out pCP);
			// If FindConnectionPoint throws, these assignments are skipped and both fields keep
			// their previous values. The add that called Init then fails before any sink exists.
			m_ConnectionPoint = pCP;
			// The list exists only while a connection point is held, so a remove before any add,
			// or after the last remove, finds it null and does nothing.
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}

		/// <summary>
		/// N handlers on Click mean N sinks advised on the one connection point. The control calls
		/// all advised sinks, including those of other events, and each sink runs only the delegate
		/// it holds.
		/// </summary>
		public event _IWizEvents_ClickEventHandler Click
		{
			add
			{
				// Add and remove lock the provider so Init, Advise and list changes do not
				// interleave across threads.
				lock(this)
				{
					// This is null before the first add on any of the six events, and again after
					// remove or Dispose has released the connection.
					if(m_ConnectionPoint == null)
						Init();
					// One new sink and one Advise per handler, so adding the same handler twice
					// creates two connections and it runs twice per event.
					_IWizEvents_SinkHelper eventSink = new _IWizEvents_SinkHelper();
					// The cookie returned by Advise identifies this sink's connection for the
					// later Unadvise.
					int dwCookie = 0;
					// Advise runs before the delegate is stored, so an event fired in between
					// reaches a sink whose delegates are all null and is dropped. If Advise
					// throws, the sink is neither stored nor connected and the list is unchanged.
					m_ConnectionPoint.Advise(eventSink, out dwCookie);
					// The cookie must be kept; Unadvise needs it to drop this exact sink.
					eventSink.m_dwCookie = dwCookie;
					// This single assignment decides which event the sink forwards. Click is the
					// only delegate set on it.
					eventSink.m_ClickDelegate = value;
					// The list entry is how remove and Dispose find this sink's cookie again.
					m_aEventSinkHelpers.Add(eventSink);
				}
			}
			remove
			{
				lock(this)
				{
					// A handler that was never added, or a remove with no connections, leaves
					// everything unchanged.
					if(m_aEventSinkHelpers != null)
					{
						// count is the total across all six events, not just Click. For example,
						// with one Click sink and one Resize sink, removing the Click handler
						// reads count 2, so the connection point stays open for the Resize sink.
						int count = m_aEventSinkHelpers.Count;
						// The scan starts at index 0, so when a handler was added twice, the
						// earliest-added matching sink is the one removed.
						for(int index=0; index < count; ++index)
						{
							// The cast holds because only the add accessors insert into this
							// private list, and each of them inserts a _IWizEvents_SinkHelper.
							_IWizEvents_SinkHelper eventSink = (_IWizEvents_SinkHelper)m_aEventSinkHelpers[index];
							// Matches by delegate equality on the first sink of this event kind
							// only; each remove drops one connection, so a handler added twice
							// needs two removes.
							if(eventSink.m_ClickDelegate != null && eventSink.m_ClickDelegate.Equals(value) )
							{
								m_aEventSinkHelpers.RemoveAt(index);
								// The sink leaves the list before Unadvise; if Unadvise throws,
								// the list no longer holds it.
								m_ConnectionPoint.Unadvise(eventSink.m_dwCookie);
								// count was read before RemoveAt. With one sink left, the
								// connection point is released and the list dropped, and the next
								// add calls Init again.
								if ( count <= 1 )
								{
									// ReleaseComObject decrements the runtime callable wrapper's
									// reference count. Once that count reaches zero, any further
									// call through the wrapper throws, so the field is cleared
									// straight after.
									Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									// With both fields null, a later remove does nothing and a
									// later add calls Init for a fresh connection point.
									m_aEventSinkHelpers = null;
								}
								// Stops after one match; the index would be off once an item has
								// been removed.
								break;
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Same pattern as Click: one sink and one Advise per handler, removal by delegate
		/// equality.
		/// </summary>
		public event _IWizEvents_DblClickEventHandler DblClick
		{
			// Whichever event is subscribed first runs Init. A DblClick add that follows a Click
			// add reuses the connection point Click opened.
			add
			{
				lock(this)
				{
					if(m_ConnectionPoint == null)
						Init();
					_IWizEvents_SinkHelper eventSink = new _IWizEvents_SinkHelper();
					int dwCookie = 0;
					m_ConnectionPoint.Advise(eventSink, out dwCookie);
					eventSink.m_dwCookie = dwCookie;
					eventSink.m_DblClickDelegate = value;
					m_aEventSinkHelpers.Add(eventSink);
				}
			}
			remove
			{
				lock(this)
				{
					if(m_aEventSinkHelpers != null)
					{
						int count = m_aEventSinkHelpers.Count;
						for(int index=0; index < count; ++index)
						{
							_IWizEvents_SinkHelper eventSink = (_IWizEvents_SinkHelper)m_aEventSinkHelpers[index];
							// Only m_DblClickDelegate is compared here. A handler stored in a
							// Click sink is not matched, even if the same delegate was also added
							// to DblClick.
							if(eventSink.m_DblClickDelegate != null && eventSink.m_DblClickDelegate.Equals(value) )
							{
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(eventSink.m_dwCookie);
								// The count <= 1 test counts sinks of all events. The connection
								// point therefore stays open as long as any handler of any kind
								// remains.
								if ( count <= 1 )
								{
									Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Every mouse move reaches all advised sinks, whichever event they serve. Each sink checks
		/// its own delegate before calling anything.
		/// </summary>
		public event _IWizEvents_MouseMoveEventHandler MouseMove
		{
			add
			{
				lock(this)
				{
					if(m_ConnectionPoint == null)
						Init();
					_IWizEvents_SinkHelper eventSink = new _IWizEvents_SinkHelper();
					int dwCookie = 0;
					m_ConnectionPoint.Advise(eventSink, out dwCookie);
					eventSink.m_dwCookie = dwCookie;
					// Storing the handler in m_MouseMoveDelegate is what makes this sink answer
					// MouseMove calls from the control.
					eventSink.m_MouseMoveDelegate = value;
					m_aEventSinkHelpers.Add(eventSink);
				}
			}
			remove
			{
				lock(this)
				{
					if(m_aEventSinkHelpers != null)
					{
						int count = m_aEventSinkHelpers.Count;
						for(int index=0; index < count; ++index)
						{
							_IWizEvents_SinkHelper eventSink = (_IWizEvents_SinkHelper)m_aEventSinkHelpers[index];
							if(eventSink.m_MouseMoveDelegate != null && eventSink.m_MouseMoveDelegate.Equals(value) )
							{
								m_aEventSinkHelpers.RemoveAt(index);
								// Unadvise uses the cookie kept at add time; the sink object
								// itself is not passed back.
								m_ConnectionPoint.Unadvise(eventSink.m_dwCookie);
								if ( count <= 1 )
								{
									Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Same connection and sink lifecycle as Click, with the handler stored in
		/// m_MouseDownDelegate.
		/// </summary>
		public event _IWizEvents_MouseDownEventHandler MouseDown
		{
			add
			{
				lock(this)
				{
					if(m_ConnectionPoint == null)
						Init();
					_IWizEvents_SinkHelper eventSink = new _IWizEvents_SinkHelper();
					int dwCookie = 0;
					m_ConnectionPoint.Advise(eventSink, out dwCookie);
					eventSink.m_dwCookie = dwCookie;
					// The handler later receives the four ints that the sink's MouseDown method
					// forwards.
					eventSink.m_MouseDownDelegate = value;
					m_aEventSinkHelpers.Add(eventSink);
				}
			}
			remove
			{
				lock(this)
				{
					if(m_aEventSinkHelpers != null)
					{
						int count = m_aEventSinkHelpers.Count;
						for(int index=0; index < count; ++index)
						{
							_IWizEvents_SinkHelper eventSink = (_IWizEvents_SinkHelper)m_aEventSinkHelpers[index];
							if(eventSink.m_MouseDownDelegate != null && eventSink.m_MouseDownDelegate.Equals(value) )
							{
								// The sink is removed from the list before Unadvise, the same
								// order every remove accessor here uses.
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(eventSink.m_dwCookie);
								if ( count <= 1 )
								{
									Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Same connection and sink lifecycle as Click, with the handler stored in
		/// m_MouseUpDelegate.
		/// </summary>
		public event _IWizEvents_MouseUpEventHandler MouseUp
		{
			add
			{
				lock(this)
				{
					if(m_ConnectionPoint == null)
						Init();
					_IWizEvents_SinkHelper eventSink = new _IWizEvents_SinkHelper();
					int dwCookie = 0;
					m_ConnectionPoint.Advise(eventSink, out dwCookie);
					eventSink.m_dwCookie = dwCookie;
					eventSink.m_MouseUpDelegate = value;
					m_aEventSinkHelpers.Add(eventSink);
				}
			}
			remove
			{
				lock(this)
				{
					if(m_aEventSinkHelpers != null)
					{
						int count = m_aEventSinkHelpers.Count;
						for(int index=0; index < count; ++index)
						{
							_IWizEvents_SinkHelper eventSink = (_IWizEvents_SinkHelper)m_aEventSinkHelpers[index];
							if(eventSink.m_MouseUpDelegate != null && eventSink.m_MouseUpDelegate.Equals(value) )
							{
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(eventSink.m_dwCookie);
								if ( count <= 1 )
								{
									// The connection point is released here only when this remove
									// takes the last sink. A remove that matches nothing leaves
									// the connection point open, even when the list holds a single
									// sink of another kind.
									Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Same connection and sink lifecycle as Click, with the handler stored in
		/// m_ResizeDelegate.
		/// </summary>
		public event _IWizEvents_ResizeEventHandler Resize
		{
			add
			{
				lock(this)
				{
					if(m_ConnectionPoint == null)
						Init();
					_IWizEvents_SinkHelper eventSink = new _IWizEvents_SinkHelper();
					int dwCookie = 0;
					m_ConnectionPoint.Advise(eventSink, out dwCookie);
					eventSink.m_dwCookie = dwCookie;
					eventSink.m_ResizeDelegate = value;
					m_aEventSinkHelpers.Add(eventSink);
				}
			}
			remove
			{
				lock(this)
				{
					if(m_aEventSinkHelpers != null)
					{
						int count = m_aEventSinkHelpers.Count;
						for(int index=0; index < count; ++index)
						{
							_IWizEvents_SinkHelper eventSink = (_IWizEvents_SinkHelper)m_aEventSinkHelpers[index];
							// A null value passed to remove matches nothing. Stored delegates are
							// compared only when they are non-null, and Equals(null) on a delegate
							// returns false.
							if(eventSink.m_ResizeDelegate != null && eventSink.m_ResizeDelegate.Equals(value) )
							{
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(eventSink.m_dwCookie);
								if ( count <= 1 )
								{
									Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// The cast throws InvalidCastException if the object does not implement
		/// IConnectionPointContainer. No connection point is looked up until a handler is added.
		/// </summary>
		public _IWizEvents_EventProvider(Object objectWithConnectionPoints)
		{
			// Only the container is stored here. m_ConnectionPoint and m_aEventSinkHelpers stay
			// null until the first handler is added.
			m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) objectWithConnectionPoints;
		}

		/// <summary>
		/// Unadvises every sink still connected and releases the connection point.
		/// </summary>
		public void Dispose()
		{
			// Takes the same lock as the event accessors, so Dispose cannot run in the middle of
			// an add or remove.
			lock(this)
			{
				if(m_ConnectionPoint != null)
				{
					// Unadvises the sinks of all six events, using the cookies stored at add time.
					// The list is then dropped rather than cleared.
					foreach(_IWizEvents_SinkHelper eventSink in m_aEventSinkHelpers)
						m_ConnectionPoint.Unadvise(eventSink.m_dwCookie);
					// Runs after the loop has unadvised each sink in the list.
					Marshal.ReleaseComObject(m_ConnectionPoint);
					m_ConnectionPoint = null;
					// A handler added after Dispose runs Init again and opens a new connection,
					// since nothing marks the provider as disposed.
					m_aEventSinkHelpers = null;
				}
			}
			// Runs outside the lock, and runs whether or not a connection point was held.
			GC.SuppressFinalize(this);
		}
	}


}

namespace CyriTra
{
	/// <summary>
	/// Wrapper class for sink helper _IRenlaLiaPropEvents_SinkHelper. 
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _IRenlaLiaPropEvents_SinkHelper : _IRenlaLiaPropEvents
	{
		/// <summary>
		/// Holds the cookie for the connection point.
		/// </summary>
		public int m_dwCookie = 0;

		#region Constructor
		/// <summary>
		/// The interface this sink implements declares no members, so the sink has nothing to
		/// forward and carries only its cookie.
		/// </summary>
		internal _IRenlaLiaPropEvents_SinkHelper() 
		{
		}
		#endregion
	}

	/// <summary>
	/// Wrapper class for event provider _IRenlaLiaPropEvents_EventProvider. 
	/// </summary>
	internal sealed class _IRenlaLiaPropEvents_EventProvider : _IRenlaLiaPropEvents_Event, IDisposable
	{
		/// <summary>
		/// Set once by the constructor from the control object.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
		private System.Collections.ArrayList m_aEventSinkHelpers ;
		private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Works the same way as the _IWizEvents provider's Init: it looks up the connection point
		/// for the 16-byte id below and starts an empty sink list.
		/// </summary>
		private void Init()
		{
			System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
			System.Guid g = new System.Guid (new byte[] {0xF5, 0x91, 0xCA, 0xC5, 0x5A, 0xCB, 0x95, 0x45, 0x99, 0x60, 0x71, 0xA0, 0x8B, 0xC8, 0x15, 0xE4});
			m_ConnectionPointContainer.FindConnectionPoint (ref g, out pCP);
			m_ConnectionPoint = pCP;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}

		/// <summary>
		/// Same cast as in the _IWizEvents provider. An object that does not implement
		/// IConnectionPointContainer throws InvalidCastException here.
		/// </summary>
		public _IRenlaLiaPropEvents_EventProvider(Object objectWithConnectionPoints)
		{
			m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) objectWithConnectionPoints;
		}

		/// <summary>
		/// Dispose only suppresses finalization. Unlike the _IWizEvents provider's Dispose, it
		/// unadvises and releases nothing.
		/// </summary>
		public void Dispose()
		{
			GC.SuppressFinalize(this);
		}
	}


}

namespace CyriTra
{
	/// <summary>
	/// ComImport class. Its extern members have no managed body, and the runtime routes each call
	/// to the COM object through its DispId, which must match the control's type library.
	/// </summary>
	[Guid("CD3B09F1-26FB-41CD-B3F2-E178DFD3BCC6")]
	[ComImport]
	[TypeLibType((short)2)]
	[ClassInterface((short)0)]
	[ComSourceInterfaces("CyriTra._IWizEvents\0\0")]
	public class RenlaLiaClass : IWiz, RenlaLia, _IWizEvents_Event
	{
		/// <summary>
		/// The three let_ setters pass a font as stdole.IFontDisp by value; DispIds 12 to 14 tie
		/// each one to a specific text area.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[DispId(13)]
		[TypeLibFunc((short)12)]
		public virtual extern void let_TopTextFont([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp pVal);

		/// <summary>
		/// Shares DispId 14 with the BottomTextFont property below. It is a separate put method for
		/// the same font, taking an IFontDisp reference.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[DispId(14)]
		[TypeLibFunc((short)12)]
		public virtual extern void let_BottomTextFont([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp pVal);

		/// <summary>
		/// Shares DispId 12 with the BarcodeTextFont property. Calling this method and setting that
		/// property both target DispId 12.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[TypeLibFunc((short)12)]
		[DispId(12)]
		public virtual extern void let_BarcodeTextFont([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp pVal);

		/// <summary>
		/// -552 is the standard OLE control DispId for the about box.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(-552)]
		public virtual extern void AboutBox();

		/// <summary>
		/// Returns the control's own bool result; a false return is not raised as an exception.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(101)]
		public virtual extern bool CopyToClipboard();

		/// <summary>
		/// Follows the same bool-result convention as CopyToClipboard, under DispId 104.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(104)]
		public virtual extern bool CopyToClipboardAsWMF();

		/// <summary>
		/// zoomPercent defaults to 100 when omitted. The returned bool is the control's own success
		/// flag and is not turned into an exception.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(102)]
		public virtual extern bool SaveAs([In, MarshalAs(UnmanagedType.BStr)] string fileName, [In] int zoomPercent = 100);

		/// <summary>
		/// Takes no arguments and returns nothing, so no outcome of the call is reported back to
		/// managed code.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(103)]
		public virtual extern void ShowProperties();

		/// <summary>
		/// The default for Barcode is compiled into each calling site, so a change to it reaches
		/// callers only after they are rebuilt. The same holds for every optional argument in this
		/// file.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(105)]
		public virtual extern bool Verify([In, MarshalAs(UnmanagedType.BStr)] string Barcode = "");

		/// <summary>
		/// The result comes back as a VARIANT marshalled to object; callers must cast it to
		/// whatever the control puts in it.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(106)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object GetStream([In] int zoomPercent = 100);

		/// <summary>
		/// SaveProperties and LoadProperties both take a progName string, and each reports success
		/// as a bool.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(107)]
		public virtual extern bool SaveProperties([In, MarshalAs(UnmanagedType.BStr)] string progName);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(108)]
		public virtual extern bool LoadProperties([In, MarshalAs(UnmanagedType.BStr)] string progName);

		/// <summary>
		/// Both get and set marshal the value as a BSTR under DispId 1. Verify's optional argument
		/// is also named Barcode but is a separate value.
		/// </summary>
		[DispId(1)]
		public virtual extern string Barcode
		{
			[MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
		}

		[DispId(2)]
		public virtual extern string BottomText
		{
			[MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
		}

		[DispId(3)]
		public virtual extern string TopText
		{
			[MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
		}

		/// <summary>
		/// Enum properties cross to the control as their underlying int. A cast from any int to the
		/// enum type is accepted by C#, and no check happens on this side.
		/// </summary>
		[DispId(4)]
		public virtual extern enumORIENTATION Orientation
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(5)]
		public virtual extern enumB_T_POSITION BarcodeTextPosition
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(6)]
		public virtual extern bool BarcodeTextVisible
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(7)]
		public virtual extern enumALIGNMENT BottomTextAlignment
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(8)]
		public virtual extern enumALIGNMENT TopTextAlignment
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(9)]
		public virtual extern bool StretchBarcodeText
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(10)]
		public virtual extern bool BearerBars
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(11)]
		public virtual extern float BarcodeHeight
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(12), ComAliasName("stdole.IFontDisp")]
		public virtual extern stdole.IFontDisp BarcodeTextFont
		{
			[MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.Interface)] set;
		}

		[DispId(13), ComAliasName("stdole.IFontDisp")]
		public virtual extern stdole.IFontDisp TopTextFont
		{
			[MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.Interface)] set;
		}

		[DispId(14), ComAliasName("stdole.IFontDisp")]
		public virtual extern stdole.IFontDisp BottomTextFont
		{
			[MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.Interface)] set;
		}

		[DispId(15)]
		public virtual extern enumBORDER Border
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(16)]
		public virtual extern float NarrowBarWidth
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(17)]
		public virtual extern enumQUIET_ZONE QuietZone
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(18)]
		public virtual extern enumBAR_RATIO WideToNarrowRatio
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(19)]
		public virtual extern bool AutoSize
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(20)]
		public virtual extern enumSYMBOLOGY Symbology
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(21)]
		public virtual extern enumOPTIONAL_CHECK OptionalCheckChar
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(22)]
		public virtual extern enumUNIT_OF_MEASURE UnitOfMeasure
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(23)]
		public virtual extern float PictureWidth
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(24)]
		public virtual extern float PictureHeight
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		/// <summary>
		/// Only a getter is declared, so BarcodeWidth cannot be assigned through this class.
		/// </summary>
		[DispId(25)]
		public virtual extern float BarcodeWidth
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
		}

		/// <summary>
		/// Getter only, like BarcodeWidth and QuietZoneHeight.
		/// </summary>
		[DispId(26)]
		public virtual extern float QuietZoneWidth
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
		}

		[DispId(27)]
		public virtual extern float QuietZoneHeight
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
		}

		[DispId(30)]
		public virtual extern enumPDF417_ERROR_CORRECTION_LEVEL PDF417ErrorCorrectionLevel
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		/// <summary>
		/// A plain int with no range check on this side; the value goes to the control as given.
		/// </summary>
		[DispId(31)]
		public virtual extern int PDF417Columns
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(32)]
		public virtual extern bool PDF417Truncated
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(33)]
		public virtual extern enumPDF417_ROW_HEIGHT PDF417RowHeight
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(34)]
		public virtual extern enumDATAMATRIX_SIZE DataMatrixSize
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(35)]
		public virtual extern enumQRCODE_SIZE QRCodeSize
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(36)]
		public virtual extern enumQRCODE_ERROR_CORRECTION_LEVEL QRCodeErrorCorrectionLevel
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		/// <summary>
		/// OLE_COLOR is carried here as a uint, with an RGB colour laid out as 0x00BBGGRR. Pure red
		/// is therefore 0x000000FF and pure blue 0x00FF0000. The negative DispIds from -501 on are
		/// OLE stock properties.
		/// </summary>
		[DispId(-501), ComAliasName("stdole.OLE_COLOR")]
		public virtual extern uint BackColor
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(-502)]
		public virtual extern enumBKSTYLE BackStyle
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		/// <summary>
		/// Uses the same OLE_COLOR layout as BackColor; for example, 0x00000000 is black.
		/// </summary>
		[DispId(-513), ComAliasName("stdole.OLE_COLOR")]
		public virtual extern uint ForeColor
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(-514)]
		public virtual extern bool Enabled
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		/// <summary>
		/// Only a getter is declared, so the picture can be read but not replaced through this
		/// class.
		/// </summary>
		[DispId(-523), ComAliasName("stdole.IPictureDisp")]
		public virtual extern stdole.IPictureDisp Picture
		{
			[MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get;
		}
		/// <summary>
		/// These extern events have no managed body. The runtime sends each add and remove to the
		/// matching accessor of _IWizEvents_EventProvider.
		/// </summary>
		public virtual extern event _IWizEvents_ClickEventHandler Click;

		public virtual extern event _IWizEvents_DblClickEventHandler DblClick;

		public virtual extern event _IWizEvents_MouseMoveEventHandler MouseMove;

		public virtual extern event _IWizEvents_MouseDownEventHandler MouseDown;

		public virtual extern event _IWizEvents_MouseUpEventHandler MouseUp;

		public virtual extern event _IWizEvents_ResizeEventHandler Resize;
	}

	/// <summary>
	/// Dual interface (TypeLibType 4160). Early-bound calls use vtable slots taken from declaration
	/// order, so members must keep the number and order of the control's type library.
	/// </summary>
	[Guid("DB89BAA9-02FC-46BE-9E63-FA0E248B07B1")]
	[ComImport]
	[TypeLibType((short)4160)]
	public interface IWiz
	{
		/// <summary>
		/// In this interface the three let_ methods are declared in the order BarcodeText,
		/// BottomText, TopText, and that order fixes their vtable slots. RenlaLiaClass lists them
		/// in a different order.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[TypeLibFunc((short)12)]
		[DispId(12)]
		void let_BarcodeTextFont([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp pVal);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[TypeLibFunc((short)12)]
		[DispId(14)]
		void let_BottomTextFont([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp pVal);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[TypeLibFunc((short)12)]
		[DispId(13)]
		void let_TopTextFont([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp pVal);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(-552)]
		void AboutBox();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(101)]
		bool CopyToClipboard();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(104)]
		bool CopyToClipboardAsWMF();

		/// <summary>
		/// This zoomPercent default is separate from the one on RenlaLiaClass.SaveAs. Which default
		/// applies depends on whether the call is compiled against the class or against this
		/// interface.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(102)]
		bool SaveAs([In, MarshalAs(UnmanagedType.BStr)] string fileName, [In] int zoomPercent = 100);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(103)]
		void ShowProperties();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(105)]
		bool Verify([In, MarshalAs(UnmanagedType.BStr)] string Barcode = "");

		/// <summary>
		/// The same default rule applies to zoomPercent here. The VARIANT result arrives as object.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Struct)]
		[DispId(106)]
		object GetStream([In] int zoomPercent = 100);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(107)]
		bool SaveProperties([In, MarshalAs(UnmanagedType.BStr)] string progName);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(108)]
		bool LoadProperties([In, MarshalAs(UnmanagedType.BStr)] string progName);

		/// <summary>
		/// The properties take their slots after the methods, in declaration order. For example,
		/// one extra method inserted before Barcode would move Barcode's getter, setter and every
		/// later slot down by one.
		/// </summary>
		[DispId(1)]
		string Barcode
		{
			[MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
		}

		[DispId(2)]
		string BottomText
		{
			[MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
		}

		[DispId(3)]
		string TopText
		{
			[MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.BStr)] set;
		}

		[DispId(4)]
		enumORIENTATION Orientation
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(5)]
		enumB_T_POSITION BarcodeTextPosition
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(6)]
		bool BarcodeTextVisible
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(7)]
		enumALIGNMENT BottomTextAlignment
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(8)]
		enumALIGNMENT TopTextAlignment
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(9)]
		bool StretchBarcodeText
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(10)]
		bool BearerBars
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(11)]
		float BarcodeHeight
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(12), ComAliasName("stdole.IFontDisp")]
		stdole.IFontDisp BarcodeTextFont
		{
			[MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.Interface)] set;
		}

		[DispId(13), ComAliasName("stdole.IFontDisp")]
		stdole.IFontDisp TopTextFont
		{
			[MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.Interface)] set;
		}

		[DispId(14), ComAliasName("stdole.IFontDisp")]
		stdole.IFontDisp BottomTextFont
		{
			[MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.Interface)] set;
		}

		[DispId(15)]
		enumBORDER Border
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(16)]
		float NarrowBarWidth
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(17)]
		enumQUIET_ZONE QuietZone
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(18)]
		enumBAR_RATIO WideToNarrowRatio
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(19)]
		bool AutoSize
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(20)]
		enumSYMBOLOGY Symbology
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(21)]
		enumOPTIONAL_CHECK OptionalCheckChar
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(22)]
		enumUNIT_OF_MEASURE UnitOfMeasure
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(23)]
		float PictureWidth
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(24)]
		float PictureHeight
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		/// <summary>
		/// Read-only here too, since no setter slot is declared for this property.
		/// </summary>
		[DispId(25)]
		float BarcodeWidth
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
		}

		[DispId(26)]
		float QuietZoneWidth
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
		}

		[DispId(27)]
		float QuietZoneHeight
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
		}

		[DispId(30)]
		enumPDF417_ERROR_CORRECTION_LEVEL PDF417ErrorCorrectionLevel
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(31)]
		int PDF417Columns
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(32)]
		bool PDF417Truncated
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(33)]
		enumPDF417_ROW_HEIGHT PDF417RowHeight
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(34)]
		enumDATAMATRIX_SIZE DataMatrixSize
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(35)]
		enumQRCODE_SIZE QRCodeSize
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(36)]
		enumQRCODE_ERROR_CORRECTION_LEVEL QRCodeErrorCorrectionLevel
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		/// <summary>
		/// Declared as uint while the type library calls it OLE_COLOR. The bits are passed through
		/// unchanged in both directions.
		/// </summary>
		[DispId(-501), ComAliasName("stdole.OLE_COLOR")]
		uint BackColor
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(-502)]
		enumBKSTYLE BackStyle
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(-513), ComAliasName("stdole.OLE_COLOR")]
		uint ForeColor
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(-514)]
		bool Enabled
		{
			[MethodImpl(MethodImplOptions.InternalCall)] get;
			[MethodImpl(MethodImplOptions.InternalCall)] [param: In] set;
		}

		[DispId(-523), ComAliasName("stdole.IPictureDisp")]
		stdole.IPictureDisp Picture
		{
			[MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get;
		}
	}

	/// <summary>
	/// Dispatch-only event interface (InterfaceType 2). The control fires events through IDispatch
	/// by DispId, so the DispIds, not the member order, must match the control.
	/// </summary>
	[Guid("B15EB30F-8097-469C-8929-C9EA9160DAD5")]
	[ComImport]
	[InterfaceType((short)2)]
	[TypeLibType((short)4096)]
	public interface _IWizEvents
	{
		/// <summary>
		/// The DispIds are not in declaration order: Click 1, MouseMove 2, MouseDown 3, MouseUp 4,
		/// DblClick 5, Resize 6. The control reaches the sink by these numbers, so swapping two
		/// DispIds would send each of those events to the other's handler.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(1)]
		void Click();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(5)]
		void DblClick();

		/// <summary>
		/// Button, Shift, x and y are passed through unchanged as ints to the MouseMove, MouseDown
		/// and MouseUp handlers.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(2)]
		void MouseMove([In] int Button, [In] int Shift, [In] int x, [In] int y);

		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void MouseDown([In] int Button, [In] int Shift, [In] int x, [In] int y);

		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void MouseUp([In] int Button, [In] int Shift, [In] int x, [In] int y);

		[DispId(6)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void Resize();
	}

	/// <summary>
	/// The coclass interface: IWiz for calls and _IWizEvents_Event for .NET events.
	/// </summary>
	[Guid("DB89BAA9-02FC-46BE-9E63-FA0E248B07B1")]
	[CoClass(typeof(RenlaLiaClass))]
	[ComImport]
	public interface RenlaLia : IWiz, _IWizEvents_Event
	{
	}

	/// <summary>
	/// .NET events of _IWizEvents. The runtime creates _IWizEvents_EventProvider from the
	/// ComEventInterface attribute, with the control as its connection point container.
	/// </summary>
	[ComEventInterface(typeof(_IWizEvents), typeof(_IWizEvents_EventProvider))]
	[TypeLibType((short)16)]
	[ComVisible(false)]
	public interface _IWizEvents_Event
	{
		/// <summary>
		/// The provider implements these six events. Each add stores the handler in the sink field
		/// that the same-named _IWizEvents method reads.
		/// </summary>
		event _IWizEvents_ClickEventHandler Click;

		event _IWizEvents_DblClickEventHandler DblClick;

		event _IWizEvents_MouseMoveEventHandler MouseMove;

		event _IWizEvents_MouseDownEventHandler MouseDown;

		event _IWizEvents_MouseUpEventHandler MouseUp;

		event _IWizEvents_ResizeEventHandler Resize;
	}

	/// <summary>
	/// Dispatch-only property-change event interface; it declares no methods.
	/// </summary>
	[Guid("C5CA91F5-CB5A-4595-9960-71A08BC815E4")]
	[ComImport]
	[InterfaceType((short)2)]
	[TypeLibType((short)4096)]
	public interface _IRenlaLiaPropEvents
	{
	}

	/// <summary>
	/// Declares no events, so there is nothing to subscribe to through this interface.
	/// </summary>
	[ComEventInterface(typeof(_IRenlaLiaPropEvents), typeof(_IRenlaLiaPropEvents_EventProvider))]
	[TypeLibType((short)16)]
	[ComVisible(false)]
	public interface _IRenlaLiaPropEvents_Event
	{
	}

	/// <summary>
	/// The enum values are exchanged with the control as plain ints, so members must keep their
	/// numbers.
	/// </summary>
	[Guid("87E72196-07D6-4DAA-BC82-E0B66E4A2D4D")]
	public enum enumALIGNMENT
	{
		/// <summary>
		/// Left_Align is also default(enumALIGNMENT), so a field of this type that was never set
		/// holds Left_Align.
		/// </summary>
		Left_Align = 0,

		Right_Align = 1,

		Center_Align = 2
	}

	[Guid("061A5EB8-ED4B-4DA9-A5EA-739B8EFCF724")]
	public enum enumBAR_RATIO
	{
		/// <summary>
		/// Optimal_Ratio is 0 and therefore the default value. Smallest_Ratio to Largest_Ratio
		/// follow as 1 to 5.
		/// </summary>
		Optimal_Ratio = 0,

		Smallest_Ratio = 1,

		Small_Ratio = 2,

		Medium_Ratio = 3,

		Large_Ratio = 4,

		Largest_Ratio = 5
	}

	[Guid("C9810A41-0BD2-4799-9483-D98F70274F52")]
	public enum enumBKSTYLE
	{
		/// <summary>
		/// Transparent is 0, so default(enumBKSTYLE) is Transparent.
		/// </summary>
		Transparent = 0,

		Opaque = 1
	}

	[Guid("518B97E9-C219-468B-8A52-8DCA88CCB4F1")]
	public enum enumBORDER
	{
		/// <summary>
		/// No_Border is 0 and the default. The Thin_ styles take 1 to 3 and the Thick_ styles 4 to
		/// 6 in the same solid, dash, dot order, so Thick_Dot is Thin_Dot plus 3, that is 6.
		/// </summary>
		No_Border = 0,

		Thin_Solid = 1,

		Thin_Dash = 2,

		Thin_Dot = 3,

		Thick_Solid = 4,

		Thick_Dash = 5,

		Thick_Dot = 6,

		/// <summary>
		/// Thin_Rd_Solid comes after the two groups of three, at 7.
		/// </summary>
		Thin_Rd_Solid = 7
	}

	/// <summary>
	/// Numbering starts at 1, so 0 is not a member of this enum.
	/// </summary>
	[Guid("F2CEDFB9-87C6-4E73-A183-8541CF16AE20")]
	public enum enumB_T_POSITION
	{
		/// <summary>
		/// Values 1 to 3 are the Top_ positions and 4 to 6 the Bottom_ positions, each group in
		/// left, right, center order. Bottom_Center is therefore 3 plus 3, that is 6.
		/// </summary>
		Top_Left = 1,

		Top_Right = 2,

		Top_Center = 3,

		Bottom_Left = 4,

		Bottom_Right = 5,

		Bottom_Center = 6
	}

	/// <param name="Button">[in] </param><param name="Shift">[in] </param><param name="x">[in] </param><param name="y">[in] </param>
	[ComVisible(false)]
	public delegate void _IWizEvents_MouseDownEventHandler([In] int Button, [In] int Shift, [In] int x, [In] int y);

	/// <param name="Button">[in] </param><param name="Shift">[in] </param><param name="x">[in] </param><param name="y">[in] </param>
	[ComVisible(false)]
	public delegate void _IWizEvents_MouseMoveEventHandler([In] int Button, [In] int Shift, [In] int x, [In] int y);

	/// <param name="Button">[in] </param><param name="Shift">[in] </param><param name="x">[in] </param><param name="y">[in] </param>
	[ComVisible(false)]
	public delegate void _IWizEvents_MouseUpEventHandler([In] int Button, [In] int Shift, [In] int x, [In] int y);

	/// <summary>
	/// Not visible to COM; these delegates exist only for .NET handlers reached through the sink
	/// helper.
	/// </summary>
	[ComVisible(false)]
	public delegate void _IWizEvents_ResizeEventHandler();

	/// <summary>
	/// The remove accessors find a sink by delegate equality, meaning the same target and method. A
	/// handler added as a lambda must therefore be removed with that same delegate instance,
	/// because a second identical lambda is a different method and will not match.
	/// </summary>
	[ComVisible(false)]
	public delegate void _IWizEvents_ClickEventHandler();

	/// <summary>
	/// The sink's DblClick method invokes this with no arguments, like the Click and Resize
	/// delegates.
	/// </summary>
	[ComVisible(false)]
	public delegate void _IWizEvents_DblClickEventHandler();
}
