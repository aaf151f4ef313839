/*
 * Hosts a COM barcode control in Windows Forms through AxHost and exposes its properties, methods
 * and events as .NET members. AxHost calls AttachInterfaces, which stores the control's typed
 * interface in ocx, and CreateSink, which builds an event multicaster and links it to the
 * control's event interface through a connection point cookie that DetachSink later disconnects.
 * Until ocx is set, nearly every member throws InvalidActiveXStateException. BackColor, ForeColor
 * and Enabled instead fall back to the inherited Control values and also store each set there.
 * Subscribed handlers live in private delegate fields that the internal Raise methods invoke only
 * when at least one handler is present.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Diagnostics;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
namespace AxCyriTra
{
	/// <summary>
	/// This class contains the ActiveX-wrapping code that acts as a proxy between 
	/// the container control and the Windows Forms ActiveX host control (AxHost). 
	/// </summary>
	[ DesignTimeVisible(true),
		DefaultEvent("ClickEvent"),
		AxHost.ClsidAttribute("{CD3B09F1-26FB-41CD-B3F2-E178DFD3BCC6}")]
		public class AxRenlaLia : AxHost
	{
		#region AxHost Constructor
		/// <summary>
		/// Passes the control's class ID to AxHost, which uses it to create the COM object. The
		/// string is the same value as the ClsidAttribute on the class, written without the braces.
		/// </summary>
		public AxRenlaLia() : base("CD3B09F1-26FB-41CD-B3F2-E178DFD3BCC6") 
		{
			// Registers AboutBox as AxHost's about-box handler. Showing the box still goes through
			// AboutBox below, so it throws InvalidActiveXStateException if ocx has not been
			// attached yet.
			SetAboutBoxDelegate( new AboutBoxDelegate(AboutBox) );
		}
		#endregion

		#region Implementation
		/// <summary>
		/// Typed interface to the live COM object, set only in AttachInterfaces. It stays null
		/// before that runs or if the cast there fails, and every forwarding member tests it before
		/// use.
		/// </summary>
		private CyriTra.IWiz ocx = null;
		/// <summary>
		/// Link between the COM object and the event multicaster, created in CreateSink and
		/// disconnected in DetachSink. It stays null if CreateSink threw before assigning it.
		/// </summary>
		private AxHost.ConnectionPointCookie cookie = null;
		#endregion

		#region Properties
		/// <summary>
		/// Each wrapper property carries the control's dispatch ID in DispId.
		/// DesignerSerializationVisibility.Hidden keeps the designer from writing the value into
		/// generated code, so the value is held only by the COM object.
		/// </summary>
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(35)]
		public virtual CyriTra.enumQRCODE_SIZE QRCodeSize 
		{ 
			get 
			{ 
				// Because ocx is only set once AttachInterfaces has run, reading this before the
				// COM object exists throws instead of returning a default. The exception names the
				// property and marks the access as a get.
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("QRCodeSize", ActiveXInvokeKind.PropertyGet);
				// The enum value comes straight from the COM object; the wrapper does no
				// conversion or caching, so each read is a call into the control.
				return ocx.QRCodeSize;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("QRCodeSize", ActiveXInvokeKind.PropertySet);
				// The value is handed to the control unchecked. Any rejection of an unsupported
				// value comes from the COM call itself as an exception, not from this wrapper.
				ocx.QRCodeSize = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(36)]
		public virtual CyriTra.enumQRCODE_ERROR_CORRECTION_LEVEL QRCodeErrorCorrectionLevel 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("QRCodeErrorCorrectionLevel", ActiveXInvokeKind.PropertyGet);
				return ocx.QRCodeErrorCorrectionLevel;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("QRCodeErrorCorrectionLevel", ActiveXInvokeKind.PropertySet);
				ocx.QRCodeErrorCorrectionLevel = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(34)]
		public virtual CyriTra.enumDATAMATRIX_SIZE DataMatrixSize 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("DataMatrixSize", ActiveXInvokeKind.PropertyGet);
				return ocx.DataMatrixSize;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("DataMatrixSize", ActiveXInvokeKind.PropertySet);
				ocx.DataMatrixSize = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(33)]
		public virtual CyriTra.enumPDF417_ROW_HEIGHT PDF417RowHeight 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("PDF417RowHeight", ActiveXInvokeKind.PropertyGet);
				return ocx.PDF417RowHeight;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("PDF417RowHeight", ActiveXInvokeKind.PropertySet);
				ocx.PDF417RowHeight = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(30)]
		public virtual CyriTra.enumPDF417_ERROR_CORRECTION_LEVEL PDF417ErrorCorrectionLevel 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("PDF417ErrorCorrectionLevel", ActiveXInvokeKind.PropertyGet);
				return ocx.PDF417ErrorCorrectionLevel;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("PDF417ErrorCorrectionLevel", ActiveXInvokeKind.PropertySet);
				ocx.PDF417ErrorCorrectionLevel = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(31)]
		public virtual int PDF417Columns 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("PDF417Columns", ActiveXInvokeKind.PropertyGet);
				// Plain int pass-through. Zero or negative counts are not filtered here and reach
				// the control as given.
				return ocx.PDF417Columns;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("PDF417Columns", ActiveXInvokeKind.PropertySet);
				// Same unchecked forwarding as the getter. If the control refuses a value, the
				// failure surfaces from this assignment.
				ocx.PDF417Columns = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(32)]
		public virtual bool PDF417Truncated 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("PDF417Truncated", ActiveXInvokeKind.PropertyGet);
				return ocx.PDF417Truncated;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("PDF417Truncated", ActiveXInvokeKind.PropertySet);
				ocx.PDF417Truncated = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(19)]
		public virtual bool CtlAutoSize 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("CtlAutoSize", ActiveXInvokeKind.PropertyGet);
				return ocx.AutoSize;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("CtlAutoSize", ActiveXInvokeKind.PropertySet);
				ocx.AutoSize = value;
			}
		}
		
		/// <summary>
		/// ComAliasName marks the COM side as an unsigned 32-bit OLE color, so values cross the
		/// boundary through the OLE color conversions below rather than as Color.
		/// </summary>
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			DispId(-501),
			ComAliasName("System.UInt32"),
			Bindable(true),
			Browsable(true)]
		public override Color BackColor 
		{ 
			get 
			{
				// Reads from the control only when ocx exists and PropsValid() allows property
				// access; otherwise it returns the inherited value. This lets the property be read
				// during design or before the COM object is ready without throwing.
				if ( ocx != null && PropsValid() ) 
					return GetColorFromOleColor(ocx.BackColor);
				else
					return base.BackColor;
			}
			set 
			{
				// The base value is set first so it is kept even when ocx is still null, and the
				// getter's fallback then returns it. The setter does not consult PropsValid; it
				// only needs ocx to be non-null before converting and forwarding.
				base.BackColor = value;
				if (ocx != null)
					ocx.BackColor = GetOleColorFromColor(value);
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(-502)]
		public virtual CyriTra.enumBKSTYLE BackStyle 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("BackStyle", ActiveXInvokeKind.PropertyGet);
				return ocx.BackStyle;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("BackStyle", ActiveXInvokeKind.PropertySet);
				ocx.BackStyle = value;
			}
		}
		
		/// <summary>
		/// Bindable uses BindableSupport.Default here, where the other wrapper properties use
		/// Bindable(true).
		/// </summary>
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(BindableSupport.Default),
			DispId(1)]
		public virtual string Barcode 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("Barcode", ActiveXInvokeKind.PropertyGet);
				return ocx.Barcode;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("Barcode", ActiveXInvokeKind.PropertySet);
				ocx.Barcode = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(11)]
		public virtual float BarcodeHeight 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("BarcodeHeight", ActiveXInvokeKind.PropertyGet);
				return ocx.BarcodeHeight;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("BarcodeHeight", ActiveXInvokeKind.PropertySet);
				ocx.BarcodeHeight = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			ComAliasName("stdole.IFontDisp"),
			DispId(12)]
		public virtual Font BarcodeTextFont 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("BarcodeTextFont", ActiveXInvokeKind.PropertyGet);
				// The control returns a stdole font object, which GetFontFromIFont turns into a
				// System.Drawing.Font. Each read therefore builds a Font from the control's
				// current font.
				return GetFontFromIFont(ocx.BarcodeTextFont);
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("BarcodeTextFont", ActiveXInvokeKind.PropertySet);
				 // Converts the Font back to an IFont and casts it to IFontDisp, the type the COM
				 // property expects. TopTextFont and BottomTextFont follow the same round trip.
				 ocx.BarcodeTextFont = (stdole.IFontDisp)GetIFontFromFont(value);
			}
		}

		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(5)]
		public virtual CyriTra.enumB_T_POSITION BarcodeTextPosition 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("BarcodeTextPosition", ActiveXInvokeKind.PropertyGet);
				return ocx.BarcodeTextPosition;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("BarcodeTextPosition", ActiveXInvokeKind.PropertySet);
				ocx.BarcodeTextPosition = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(6)]
		public virtual bool BarcodeTextVisible 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("BarcodeTextVisible", ActiveXInvokeKind.PropertyGet);
				return ocx.BarcodeTextVisible;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("BarcodeTextVisible", ActiveXInvokeKind.PropertySet);
				ocx.BarcodeTextVisible = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(10)]
		public virtual bool BearerBars 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("BearerBars", ActiveXInvokeKind.PropertyGet);
				return ocx.BearerBars;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("BearerBars", ActiveXInvokeKind.PropertySet);
				ocx.BearerBars = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(15)]
		public virtual CyriTra.enumBORDER Border 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("Border", ActiveXInvokeKind.PropertyGet);
				return ocx.Border;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("Border", ActiveXInvokeKind.PropertySet);
				ocx.Border = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(2)]
		public virtual string BottomText 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("BottomText", ActiveXInvokeKind.PropertyGet);
				return ocx.BottomText;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("BottomText", ActiveXInvokeKind.PropertySet);
				ocx.BottomText = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(7)]
		public virtual CyriTra.enumALIGNMENT BottomTextAlignment 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("BottomTextAlignment", ActiveXInvokeKind.PropertyGet);
				return ocx.BottomTextAlignment;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("BottomTextAlignment", ActiveXInvokeKind.PropertySet);
				ocx.BottomTextAlignment = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			ComAliasName("stdole.IFontDisp"),
			DispId(14)]
		public virtual Font BottomTextFont 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("BottomTextFont", ActiveXInvokeKind.PropertyGet);
				return GetFontFromIFont(ocx.BottomTextFont);
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("BottomTextFont", ActiveXInvokeKind.PropertySet);
				 ocx.BottomTextFont = (stdole.IFontDisp)GetIFontFromFont(value);
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			DispId(-514),
			Bindable(true),
			Browsable(true)]
		public override bool Enabled 
		{ 
			get 
			{
				// Same fallback rule as BackColor: the control's value is used only while ocx
				// exists and PropsValid() is true; otherwise the inherited Control.Enabled
				// answers.
				if ( ocx != null && PropsValid() ) 
					return ocx.Enabled;
				else
					return base.Enabled;
			}
			set 
			{
				// Stored on the base control first, then copied to the COM object when it is
				// attached. Both sides then agree once ocx exists.
				base.Enabled = value;
				if (ocx != null)
					ocx.Enabled = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			DispId(-513),
			ComAliasName("System.UInt32"),
			Bindable(true),
			Browsable(true)]
		public override System.Drawing.Color ForeColor 
		{ 
			get 
			{
				// Color read from the control is converted from OLE color form to Color; before
				// attachment the inherited ForeColor is returned.
				if ( ocx != null && PropsValid() ) 
					return GetColorFromOleColor(ocx.ForeColor);
				else
					return base.ForeColor;
			}
			set 
			{
				// Mirrors BackColor: the base keeps the value for the fallback getter, and the
				// control receives it in OLE color form only if ocx is set.
				base.ForeColor = value;
				if (ocx != null)
					ocx.ForeColor = GetOleColorFromColor(value);
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(16)]
		public virtual float NarrowBarWidth 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("NarrowBarWidth", ActiveXInvokeKind.PropertyGet);
				return ocx.NarrowBarWidth;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("NarrowBarWidth", ActiveXInvokeKind.PropertySet);
				ocx.NarrowBarWidth = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(21)]
		public virtual CyriTra.enumOPTIONAL_CHECK OptionalCheckChar 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("OptionalCheckChar", ActiveXInvokeKind.PropertyGet);
				return ocx.OptionalCheckChar;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("OptionalCheckChar", ActiveXInvokeKind.PropertySet);
				ocx.OptionalCheckChar = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(4)]
		public virtual CyriTra.enumORIENTATION Orientation 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("Orientation", ActiveXInvokeKind.PropertyGet);
				return ocx.Orientation;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("Orientation", ActiveXInvokeKind.PropertySet);
				ocx.Orientation = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			ComAliasName("stdole.IPictureDisp"),
			DispId(-523)]
		public virtual Image Picture 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("Picture", ActiveXInvokeKind.PropertyGet);
				// No setter exists, so the picture can only be read. Its size is driven through
				// PictureWidth and PictureHeight, which are settable.
				return GetPictureFromIPicture(ocx.Picture);
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(17)]
		public virtual CyriTra.enumQUIET_ZONE QuietZone 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("QuietZone", ActiveXInvokeKind.PropertyGet);
				return ocx.QuietZone;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("QuietZone", ActiveXInvokeKind.PropertySet);
				ocx.QuietZone = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(22)]
		public virtual CyriTra.enumUNIT_OF_MEASURE UnitOfMeasure 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("UnitOfMeasure", ActiveXInvokeKind.PropertyGet);
				return ocx.UnitOfMeasure;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("UnitOfMeasure", ActiveXInvokeKind.PropertySet);
				ocx.UnitOfMeasure = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(9)]
		public virtual bool StretchBarcodeText 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("StretchBarcodeText", ActiveXInvokeKind.PropertyGet);
				return ocx.StretchBarcodeText;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("StretchBarcodeText", ActiveXInvokeKind.PropertySet);
				ocx.StretchBarcodeText = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(20)]
		public virtual CyriTra.enumSYMBOLOGY Symbology 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("Symbology", ActiveXInvokeKind.PropertyGet);
				return ocx.Symbology;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("Symbology", ActiveXInvokeKind.PropertySet);
				ocx.Symbology = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(3)]
		public virtual string TopText 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("TopText", ActiveXInvokeKind.PropertyGet);
				return ocx.TopText;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("TopText", ActiveXInvokeKind.PropertySet);
				ocx.TopText = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(8)]
		public virtual CyriTra.enumALIGNMENT TopTextAlignment 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("TopTextAlignment", ActiveXInvokeKind.PropertyGet);
				return ocx.TopTextAlignment;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("TopTextAlignment", ActiveXInvokeKind.PropertySet);
				ocx.TopTextAlignment = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			ComAliasName("stdole.IFontDisp"),
			DispId(13)]
		public virtual Font TopTextFont 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("TopTextFont", ActiveXInvokeKind.PropertyGet);
				return GetFontFromIFont(ocx.TopTextFont);
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("TopTextFont", ActiveXInvokeKind.PropertySet);
				 ocx.TopTextFont = (stdole.IFontDisp)GetIFontFromFont(value);
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(18)]
		public virtual CyriTra.enumBAR_RATIO WideToNarrowRatio 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("WideToNarrowRatio", ActiveXInvokeKind.PropertyGet);
				return ocx.WideToNarrowRatio;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("WideToNarrowRatio", ActiveXInvokeKind.PropertySet);
				ocx.WideToNarrowRatio = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(23)]
		public virtual float PictureWidth 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("PictureWidth", ActiveXInvokeKind.PropertyGet);
				return ocx.PictureWidth;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("PictureWidth", ActiveXInvokeKind.PropertySet);
				ocx.PictureWidth = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(24)]
		public virtual float PictureHeight 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("PictureHeight", ActiveXInvokeKind.PropertyGet);
				return ocx.PictureHeight;
			}
			set 
			{ 
				if (ocx == null)
					throw new InvalidActiveXStateException("PictureHeight", ActiveXInvokeKind.PropertySet);
				ocx.PictureHeight = value;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(25)]
		public virtual float BarcodeWidth 
		{ 
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("BarcodeWidth", ActiveXInvokeKind.PropertyGet);
				return ocx.BarcodeWidth;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(26)]
		public virtual float QuietZoneWidth 
		{ 
			// Read-only like BarcodeWidth; the value is whatever the control computes, returned as
			// a float without conversion.
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("QuietZoneWidth", ActiveXInvokeKind.PropertyGet);
				return ocx.QuietZoneWidth;
			}
		}
		
		[ DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Bindable(true),
			DispId(27)]
		public virtual float QuietZoneHeight 
		{ 
			// Read-only counterpart to QuietZoneWidth, forwarded unchanged.
			get 
			{ 
				if ( ocx == null ) 
					throw new InvalidActiveXStateException("QuietZoneHeight", ActiveXInvokeKind.PropertyGet);
				return ocx.QuietZoneHeight;
			}
		}
		
		#endregion

		#region Methods
		/// <summary>
		/// Also used as the AxHost about-box delegate registered in the constructor. The null check
		/// throws with MethodInvoke as the access kind.
		/// </summary>
		public virtual void AboutBox() 
		{
			if ( ocx == null )
				throw new InvalidActiveXStateException("AboutBox", ActiveXInvokeKind.MethodInvoke);
			ocx.AboutBox();
		}
		
		public virtual bool CopyToClipboard() 
		{
			if ( ocx == null )
				throw new InvalidActiveXStateException("CopyToClipboard", ActiveXInvokeKind.MethodInvoke);
			// Returns the control's own success flag. The wrapper adds no clipboard handling, so a
			// false result comes from the control.
			return ocx.CopyToClipboard();
		}
		
		public virtual bool CopyToClipboardAsWMF() 
		{
			if ( ocx == null )
				throw new InvalidActiveXStateException("CopyToClipboardAsWMF", ActiveXInvokeKind.MethodInvoke);
			// Same pattern as CopyToClipboard, calling the control's WMF variant and returning its
			// flag unchanged.
			return ocx.CopyToClipboardAsWMF();
		}
		
		public virtual bool SaveAs(
						string fileName) 
		{
			if ( ocx == null )
				throw new InvalidActiveXStateException("SaveAs", ActiveXInvokeKind.MethodInvoke);
			// One-argument overload that fixes the zoom at 100. For example, SaveAs(name) makes
			// the same COM call as SaveAs(name, 100).
			return ocx.SaveAs(fileName, 100);
		}
		
		public virtual bool SaveAs(
						string fileName, 
						int zoomPercent) 
		{
			if ( ocx == null )
				throw new InvalidActiveXStateException("SaveAs", ActiveXInvokeKind.MethodInvoke);
			// The zoom percent is passed through unchecked, so a value like 0 or a negative number
			// reaches the control as given.
			return ocx.SaveAs(fileName, zoomPercent);
		}
		
		public virtual void ShowProperties() 
		{
			if ( ocx == null )
				throw new InvalidActiveXStateException("ShowProperties", ActiveXInvokeKind.MethodInvoke);
			// Forwards to the control's own property display; nothing in the wrapper reacts to
			// changes made there.
			ocx.ShowProperties();
		}
		
		public virtual bool Verify() 
		{
			if ( ocx == null )
				throw new InvalidActiveXStateException("Verify", ActiveXInvokeKind.MethodInvoke);
			// Looks up the interface's Verify method by name through reflection and invokes it
			// with an empty string as its only argument. The result is unboxed to bool.
			System.Reflection.MethodInfo method = typeof(CyriTra.IWiz).GetMethod("Verify");
			// Because the call goes through MethodInfo.Invoke, an exception thrown by the COM
			// method arrives wrapped in a TargetInvocationException, unlike the direct call in the
			// overload below.
			return (bool)method.Invoke(ocx, new object[] { "" });
		}
		
		public virtual bool Verify(
						string barcode) 
		{
			if ( ocx == null )
				throw new InvalidActiveXStateException("Verify", ActiveXInvokeKind.MethodInvoke);
			// Direct interface call with the caller's string. The boolean answer comes entirely
			// from the control.
			return ocx.Verify(barcode);
		}
		
		public virtual object GetStream() 
		{
			if ( ocx == null )
				throw new InvalidActiveXStateException("GetStream", ActiveXInvokeKind.MethodInvoke);
			// Parameterless overload that fixes the zoom at 100, like SaveAs. The returned object
			// is whatever the control hands back, with no wrapping or conversion.
			return ocx.GetStream(100);
		}
		
		public virtual object GetStream(int zoomPercent) 
		{
			if ( ocx == null )
				throw new InvalidActiveXStateException("GetStream", ActiveXInvokeKind.MethodInvoke);
			// Passes the caller's zoom unchanged and returns the control's object as is; callers
			// must cast it to the type they expect.
			return ocx.GetStream(zoomPercent);
		}
		
		public virtual bool SaveProperties(
						string progName) 
		{
			if ( ocx == null )
				throw new InvalidActiveXStateException("SaveProperties", ActiveXInvokeKind.MethodInvoke);
			// Forwards the name string and returns the control's success flag. Where the
			// properties are stored is decided by the control, not here.
			return ocx.SaveProperties(progName);
		}
		
		public virtual bool LoadProperties(
						string progName) 
		{
			if ( ocx == null )
				throw new InvalidActiveXStateException("LoadProperties", ActiveXInvokeKind.MethodInvoke);
			// Counterpart to SaveProperties, using the same name string. On success the control's
			// properties change, so wrapper reads afterwards return the loaded values.
			return ocx.LoadProperties(progName);
		}
		
		#endregion

		#region ActiveX Events
		/// <summary>
		/// Backing delegate for ClickEvent. It is null while no handler is subscribed, which is why
		/// the Raise methods test it before invoking.
		/// </summary>
		private System.EventHandler onClickEvent = null;
		private System.EventHandler onDblClick = null;
		private _IWizEvents_MouseMoveEventHandler onMouseMoveEvent = null;
		private _IWizEvents_MouseDownEventHandler onMouseDownEvent = null;
		private _IWizEvents_MouseUpEventHandler onMouseUpEvent = null;
		private System.EventHandler onResizeEvent = null;

		/// <summary>
		/// The custom accessors are marked Synchronized, so add and remove lock on this instance
		/// and concurrent subscriptions cannot lose a handler. Delegate.Combine and Remove build
		/// new delegates; removing the last handler sets the field back to null.
		/// </summary>
		public event System.EventHandler ClickEvent
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onClickEvent = (System.EventHandler)System.Delegate.Combine(onClickEvent, value); }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onClickEvent = (System.EventHandler)System.Delegate.Remove(onClickEvent, value); }
		}

		public event System.EventHandler DblClick
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onDblClick = (System.EventHandler)System.Delegate.Combine(onDblClick, value); }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onDblClick = (System.EventHandler)System.Delegate.Remove(onDblClick, value); }
		}

		/// <summary>
		/// Uses the control-specific handler type, so subscribers receive the mouse event object
		/// with its arguments rather than EventArgs.
		/// </summary>
		public event _IWizEvents_MouseMoveEventHandler MouseMoveEvent
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onMouseMoveEvent = (_IWizEvents_MouseMoveEventHandler)System.Delegate.Combine(onMouseMoveEvent, value); }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onMouseMoveEvent = (_IWizEvents_MouseMoveEventHandler)System.Delegate.Remove(onMouseMoveEvent, value); }
		}

		public event _IWizEvents_MouseDownEventHandler MouseDownEvent
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onMouseDownEvent = (_IWizEvents_MouseDownEventHandler)System.Delegate.Combine(onMouseDownEvent, value); }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onMouseDownEvent = (_IWizEvents_MouseDownEventHandler)System.Delegate.Remove(onMouseDownEvent, value); }
		}

		public event _IWizEvents_MouseUpEventHandler MouseUpEvent
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onMouseUpEvent = (_IWizEvents_MouseUpEventHandler)System.Delegate.Combine(onMouseUpEvent, value); }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onMouseUpEvent = (_IWizEvents_MouseUpEventHandler)System.Delegate.Remove(onMouseUpEvent, value); }
		}

		/// <summary>
		/// Named ResizeEvent and raised through RaiseOnResizeEvent; it is separate from any resize
		/// event inherited from Control.
		/// </summary>
		public event System.EventHandler ResizeEvent
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onResizeEvent = (System.EventHandler)System.Delegate.Combine(onResizeEvent, value); }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onResizeEvent = (System.EventHandler)System.Delegate.Remove(onResizeEvent, value); }
		}
		#endregion

		#region Event Multicasters
		/// <summary>
		/// Sink object registered for the control's event interface. It is built in CreateSink with
		/// a reference to this wrapper and kept in this field.
		/// </summary>
		private AxRenlaLiaEventMulticaster eventMulticaster = null;
		#endregion

		#region AttachInterfaces() / CreateSink() / DetachSink() overrides
		/// <summary>
		/// Needs ocx to be set already, because ConnectionPointCookie takes the COM object as the
		/// event source. If either step throws, the exception is swallowed after Debug.Fail, which
		/// only reports in debug builds, and events from the control are not delivered.
		/// </summary>
		protected override void CreateSink() 
		{
			try 
			{
				// Create the event multicaster object
				eventMulticaster = new AxRenlaLiaEventMulticaster(this);

				// Create the connection point cookie
				cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(CyriTra._IWizEvents));
			}  
			catch(Exception)
			{
				Debug.Fail("Couldn't create sink for RenlaLia control");
			}
		}

		/// <summary>
		/// Disconnects the event link made in CreateSink. If CreateSink failed and cookie is null,
		/// the resulting exception is caught here as well and only reported through Debug.Fail.
		/// </summary>
		protected override void DetachSink()
		{
			try 
			{
				// Disconnect the connection point
				cookie.Disconnect();
			}  
			catch(Exception)
			{
				Debug.Fail("RenlaLia control failed to detach");
			}
		}

		/// <summary>
		/// GetOcx returns the underlying COM object, and the cast to IWiz obtains the typed
		/// interface. If the cast throws, ocx stays null and every forwarding member raises
		/// InvalidActiveXStateException.
		/// </summary>
		protected override void AttachInterfaces()
		{
			try 
			{	
				// Create an instance of the interface
				//
				ocx = (CyriTra.IWiz)this.GetOcx();
			}  
			catch(Exception)
			{
				Debug.Fail("AttachInterfaces() failed in RenlaLia control");
			}
		}

		#endregion

		#region Event Invokers
		/// <summary>
		/// Invokes the subscribed handlers with the sender and arguments it is given. It does
		/// nothing when no handler is attached.
		/// </summary>
		internal void RaiseOnClickEvent(object sender, System.EventArgs e)
		{
			if (onClickEvent != null)
				onClickEvent(sender, e);
		}
		internal void RaiseOnDblClick(object sender, System.EventArgs e)
		{
			if (onDblClick != null)
				onDblClick(sender, e);
		}
		/// <summary>
		/// Same null-guarded invoke, passing the control's mouse-move event object through to
		/// handlers unchanged.
		/// </summary>
		internal void RaiseOnMouseMoveEvent(object sender, _IWizEvents_MouseMoveEvent e)
		{
			if (onMouseMoveEvent != null)
				onMouseMoveEvent(sender, e);
		}
		internal void RaiseOnMouseDownEvent(object sender, _IWizEvents_MouseDownEvent e)
		{
			if (onMouseDownEvent != null)
				onMouseDownEvent(sender, e);
		}
		internal void RaiseOnMouseUpEvent(object sender, _IWizEvents_MouseUpEvent e)
		{
			if (onMouseUpEvent != null)
				onMouseUpEvent(sender, e);
		}
		/// <summary>
		/// Last of the invokers; like the others it reads the backing field without taking the
		/// accessor lock and calls it only if it is non-null.
		/// </summary>
		internal void RaiseOnResizeEvent(object sender, System.EventArgs e)
		{
			if (onResizeEvent != null)
				onResizeEvent(sender, e);
		}
		#endregion
	}//end of root class
}//end of namespace AxCyriTra
