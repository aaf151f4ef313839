// Stand-in for the native barcode ActiveX control (CLSID CD3B09F1-26FB-41CD-B3F2-E178DFD3BCC6),
// which is not to be had here. A Windows Forms control that implements CyriTra.IWiz and the
// _IWizEvents connection point; the AxHost stand-in creates it by its Guid.
// The bars and modules come from the served package ZXing.Net; UPC-A, UPC-E, EAN-13 and EAN-8 data
// may carry a 2 or 5 digit add-on, drawn here as an EAN-2 or EAN-5 supplement. ZXing.Net writes no
// Standard 2 of 5, Code 11, Intelligent Mail, PostNet or Royal Mail: those are drawn with their
// texts and no bars, and Verify refuses them.
// Sizes are kept in HiMetric (0.01 mm) and read and written in the current UnitOfMeasure. The
// picture is a Bitmap rendered at 2540 dpi, one pixel a HiMetric unit.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using CyriTra;
using ZXing;
using ComTypes = System.Runtime.InteropServices.ComTypes;

namespace Stubs
{
	[Guid("CD3B09F1-26FB-41CD-B3F2-E178DFD3BCC6")]
	[TypeDescriptionProvider(typeof(BarcodePropertiesProvider))]
	public partial class RenlaLiaControl : Control, IWiz, ComTypes.IConnectionPointContainer
	{
		private const float HiMetricPerInch = 2540f;

		// The grid's category of the barcode properties; Mono's grid shows nothing where a category and a
		// property share a name, so it is not "Barcode".
		private const string BarcodeCategory = "Barcode control";

		// HiMetric units in one unit of each enumUNIT_OF_MEASURE member.
		private static readonly float[] HiMetricPerUnit = { 1f, 2.54f, HiMetricPerInch / 1440f, HiMetricPerInch, 100f, 1000f, HiMetricPerInch / 72f };

		private readonly Dictionary<string, object> values = new Dictionary<string, object>
		{
			["Barcode"] = "1234567890",
			["TopText"] = "",
			["BottomText"] = "",
			["Orientation"] = enumORIENTATION.Degrees_0,
			["BarcodeTextPosition"] = enumB_T_POSITION.Bottom_Center,
			["BarcodeTextVisible"] = true,
			["TopTextAlignment"] = enumALIGNMENT.Center_Align,
			["BottomTextAlignment"] = enumALIGNMENT.Center_Align,
			["StretchBarcodeText"] = false,
			["BearerBars"] = false,
			["BarcodeHeight"] = 1270f,
			["BarcodeTextFont"] = new Font(FontFamily.GenericSansSerif, 10f),
			["TopTextFont"] = new Font(FontFamily.GenericSansSerif, 10f),
			["BottomTextFont"] = new Font(FontFamily.GenericSansSerif, 10f),
			["Border"] = enumBORDER.No_Border,
			["NarrowBarWidth"] = 25.4f,
			["QuietZone"] = enumQUIET_ZONE.Medium_Zone,
			["WideToNarrowRatio"] = enumBAR_RATIO.Optimal_Ratio,
			["AutoSize"] = false,
			["Symbology"] = enumSYMBOLOGY.Code_39,
			["OptionalCheckChar"] = enumOPTIONAL_CHECK.No_Check_Char,
			["UnitOfMeasure"] = enumUNIT_OF_MEASURE.Unit_Inch,
			["PictureWidth"] = 2f * HiMetricPerInch,
			["PictureHeight"] = 1f * HiMetricPerInch,
			["PDF417ErrorCorrectionLevel"] = enumPDF417_ERROR_CORRECTION_LEVEL.ECLevel_Auto,
			["PDF417Columns"] = 0,
			["PDF417Truncated"] = false,
			["PDF417RowHeight"] = enumPDF417_ROW_HEIGHT.RowHeight_3x,
			["DataMatrixSize"] = enumDATAMATRIX_SIZE.DataMatrixSize_Auto,
			["QRCodeSize"] = enumQRCODE_SIZE.QRCodeSize_21x21,
			["QRCodeErrorCorrectionLevel"] = enumQRCODE_ERROR_CORRECTION_LEVEL.ECLevel_M,
			["BackStyle"] = enumBKSTYLE.Opaque,
			["BackColor"] = Color.White,
			["ForeColor"] = Color.Black,
		};

		private readonly ConnectionPoint events;

		public RenlaLiaControl()
		{
			events = new ConnectionPoint(this);
			SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
		}

		private T Get<T>([CallerMemberName] string name = null) { return (T)values[name]; }

		private void Set(object value, [CallerMemberName] string name = null)
		{
			values[name] = value;
			Invalidate();
		}

		private float ToUnit(float hiMetric) { return hiMetric / HiMetricPerUnit[(int)UnitOfMeasure]; }

		private float FromUnit(float value) { return value * HiMetricPerUnit[(int)UnitOfMeasure]; }

		#region Properties
		[Category(BarcodeCategory)] public string Barcode { get => Get<string>(); set => Set(value ?? ""); }
		[Category(BarcodeCategory)] public string TopText { get => Get<string>(); set => Set(value ?? ""); }
		[Category(BarcodeCategory)] public string BottomText { get => Get<string>(); set => Set(value ?? ""); }
		[Category(BarcodeCategory)] public enumORIENTATION Orientation { get => Get<enumORIENTATION>(); set => Set(value); }
		[Category(BarcodeCategory)] public enumB_T_POSITION BarcodeTextPosition { get => Get<enumB_T_POSITION>(); set => Set(value); }
		[Category(BarcodeCategory)] public bool BarcodeTextVisible { get => Get<bool>(); set => Set(value); }
		[Category(BarcodeCategory)] public enumALIGNMENT TopTextAlignment { get => Get<enumALIGNMENT>(); set => Set(value); }
		[Category(BarcodeCategory)] public enumALIGNMENT BottomTextAlignment { get => Get<enumALIGNMENT>(); set => Set(value); }
		[Category(BarcodeCategory)] public bool StretchBarcodeText { get => Get<bool>(); set => Set(value); }
		[Category(BarcodeCategory)] public bool BearerBars { get => Get<bool>(); set => Set(value); }
		[Category(BarcodeCategory)] public float BarcodeHeight { get => ToUnit(Get<float>()); set => Set(FromUnit(value)); }
		[Category(BarcodeCategory)] public Font BarcodeTextFont { get => Get<Font>(); set => Set(value); }
		[Category(BarcodeCategory)] public Font TopTextFont { get => Get<Font>(); set => Set(value); }
		[Category(BarcodeCategory)] public Font BottomTextFont { get => Get<Font>(); set => Set(value); }
		[Category(BarcodeCategory)] public enumBORDER Border { get => Get<enumBORDER>(); set => Set(value); }
		[Category(BarcodeCategory)] public float NarrowBarWidth { get => ToUnit(Get<float>()); set => Set(FromUnit(value)); }
		[Category(BarcodeCategory)] public enumQUIET_ZONE QuietZone { get => Get<enumQUIET_ZONE>(); set => Set(value); }
		[Category(BarcodeCategory)] public enumBAR_RATIO WideToNarrowRatio { get => Get<enumBAR_RATIO>(); set => Set(value); }
		[Category(BarcodeCategory)] public enumSYMBOLOGY Symbology { get => Get<enumSYMBOLOGY>(); set => Set(value); }
		[Category(BarcodeCategory)] public enumOPTIONAL_CHECK OptionalCheckChar { get => Get<enumOPTIONAL_CHECK>(); set => Set(value); }
		[Category(BarcodeCategory)] public enumUNIT_OF_MEASURE UnitOfMeasure { get => Get<enumUNIT_OF_MEASURE>(); set => Set(value); }
		[Category(BarcodeCategory)] public float PictureWidth { get => ToUnit(Get<float>()); set => Set(FromUnit(value)); }
		[Category(BarcodeCategory)] public float PictureHeight { get => ToUnit(Get<float>()); set => Set(FromUnit(value)); }
		[Category(BarcodeCategory)] public float BarcodeWidth => ToUnit(Arrange().SymbolWidth);
		[Category(BarcodeCategory)] public float QuietZoneWidth => ToUnit(Arrange().QuietWidth);
		[Category(BarcodeCategory)] public float QuietZoneHeight => ToUnit(Arrange().QuietHeight);
		[Category(BarcodeCategory)] public enumPDF417_ERROR_CORRECTION_LEVEL PDF417ErrorCorrectionLevel { get => Get<enumPDF417_ERROR_CORRECTION_LEVEL>(); set => Set(value); }
		[Category(BarcodeCategory)] public int PDF417Columns { get => Get<int>(); set => Set(value); }
		[Category(BarcodeCategory)] public bool PDF417Truncated { get => Get<bool>(); set => Set(value); }
		[Category(BarcodeCategory)] public enumPDF417_ROW_HEIGHT PDF417RowHeight { get => Get<enumPDF417_ROW_HEIGHT>(); set => Set(value); }
		[Category(BarcodeCategory)] public enumDATAMATRIX_SIZE DataMatrixSize { get => Get<enumDATAMATRIX_SIZE>(); set => Set(value); }
		[Category(BarcodeCategory)] public enumQRCODE_SIZE QRCodeSize { get => Get<enumQRCODE_SIZE>(); set => Set(value); }
		[Category(BarcodeCategory)] public enumQRCODE_ERROR_CORRECTION_LEVEL QRCodeErrorCorrectionLevel { get => Get<enumQRCODE_ERROR_CORRECTION_LEVEL>(); set => Set(value); }
		[Category(BarcodeCategory)] public enumBKSTYLE BackStyle { get => Get<enumBKSTYLE>(); set => Set(value); }
		[Category(BarcodeCategory)] public override Color BackColor { get => Get<Color>(); set => Set(value); }
		[Category(BarcodeCategory)] public override Color ForeColor { get => Get<Color>(); set => Set(value); }
		[Category(BarcodeCategory)] public new bool AutoSize { get => Get<bool>(); set => Set(value); }

		stdole.IFontDisp IWiz.BarcodeTextFont { get => new FontDisp(BarcodeTextFont); set => BarcodeTextFont = ((FontDisp)value).Font; }
		stdole.IFontDisp IWiz.TopTextFont { get => new FontDisp(TopTextFont); set => TopTextFont = ((FontDisp)value).Font; }
		stdole.IFontDisp IWiz.BottomTextFont { get => new FontDisp(BottomTextFont); set => BottomTextFont = ((FontDisp)value).Font; }
		void IWiz.let_BarcodeTextFont(stdole.IFontDisp font) { ((IWiz)this).BarcodeTextFont = font; }
		void IWiz.let_TopTextFont(stdole.IFontDisp font) { ((IWiz)this).TopTextFont = font; }
		void IWiz.let_BottomTextFont(stdole.IFontDisp font) { ((IWiz)this).BottomTextFont = font; }
		uint IWiz.BackColor { get => (uint)ColorTranslator.ToOle(BackColor); set => BackColor = ColorTranslator.FromOle((int)value); }
		uint IWiz.ForeColor { get => (uint)ColorTranslator.ToOle(ForeColor); set => ForeColor = ColorTranslator.FromOle((int)value); }
		stdole.IPictureDisp IWiz.Picture => new PictureDisp(Render(100));
		#endregion

		#region Encoding
		private static readonly Dictionary<enumSYMBOLOGY, BarcodeFormat> Formats = new Dictionary<enumSYMBOLOGY, BarcodeFormat>
		{
			[enumSYMBOLOGY.Code_39] = BarcodeFormat.CODE_39,
			[enumSYMBOLOGY.Code_39_Extended] = BarcodeFormat.CODE_39,
			[enumSYMBOLOGY.Code_128_A] = BarcodeFormat.CODE_128,
			[enumSYMBOLOGY.Code_128_B] = BarcodeFormat.CODE_128,
			[enumSYMBOLOGY.Code_128_C] = BarcodeFormat.CODE_128,
			[enumSYMBOLOGY.Code_128_Auto] = BarcodeFormat.CODE_128,
			[enumSYMBOLOGY.EAN_128] = BarcodeFormat.CODE_128,
			[enumSYMBOLOGY.Interleaved_2of5] = BarcodeFormat.ITF,
			[enumSYMBOLOGY.Code_93] = BarcodeFormat.CODE_93,
			[enumSYMBOLOGY.Codabar] = BarcodeFormat.CODABAR,
			[enumSYMBOLOGY.MSI_Plessey] = BarcodeFormat.MSI,
			[enumSYMBOLOGY.UPC_A] = BarcodeFormat.UPC_A,
			[enumSYMBOLOGY.UPC_E] = BarcodeFormat.UPC_E,
			[enumSYMBOLOGY.EAN_13] = BarcodeFormat.EAN_13,
			[enumSYMBOLOGY.EAN_8] = BarcodeFormat.EAN_8,
			[enumSYMBOLOGY.PDF417] = BarcodeFormat.PDF_417,
			[enumSYMBOLOGY.DataMatrix] = BarcodeFormat.DATA_MATRIX,
			[enumSYMBOLOGY.QR_Code] = BarcodeFormat.QR_CODE,
		};

		// Digits of the main symbol with its check digit, for the symbologies that take an add-on.
		private static readonly Dictionary<enumSYMBOLOGY, int> AddOnHosts = new Dictionary<enumSYMBOLOGY, int>
		{
			[enumSYMBOLOGY.UPC_A] = 12, [enumSYMBOLOGY.UPC_E] = 8, [enumSYMBOLOGY.EAN_13] = 13, [enumSYMBOLOGY.EAN_8] = 8,
		};

		private static bool Is2D(enumSYMBOLOGY symbology)
		{
			return symbology == enumSYMBOLOGY.PDF417 || symbology == enumSYMBOLOGY.DataMatrix || symbology == enumSYMBOLOGY.QR_Code;
		}

		/// <summary>Splits UPC/EAN data into the main part and a 2 or 5 digit add-on ("" when none).</summary>
		private static string[] SplitAddOn(enumSYMBOLOGY symbology, string data)
		{
			if (AddOnHosts.TryGetValue(symbology, out int digits))
				foreach (int addOn in new[] { 2, 5 })
				{
					int main = data.Length - addOn;
					if (main == digits || main == digits - 1)
						return new[] { data.Substring(0, main), data.Substring(main) };
				}
			return new[] { data, "" };
		}

		private Dictionary<EncodeHintType, object> Hints()
		{
			var hints = new Dictionary<EncodeHintType, object> { [EncodeHintType.MARGIN] = 0 };
			switch (Symbology)
			{
				case enumSYMBOLOGY.Code_128_A: hints[EncodeHintType.FORCE_CODE_SET] = "A"; break;
				case enumSYMBOLOGY.Code_128_B: hints[EncodeHintType.FORCE_CODE_SET] = "B"; break;
				case enumSYMBOLOGY.Code_128_C: hints[EncodeHintType.FORCE_CODE_SET] = "C"; break;
				case enumSYMBOLOGY.EAN_128: hints[EncodeHintType.GS1_FORMAT] = true; break;
				case enumSYMBOLOGY.QR_Code:
					hints[EncodeHintType.ERROR_CORRECTION] = new[] {
						ZXing.QrCode.Internal.ErrorCorrectionLevel.L, ZXing.QrCode.Internal.ErrorCorrectionLevel.M,
						ZXing.QrCode.Internal.ErrorCorrectionLevel.Q, ZXing.QrCode.Internal.ErrorCorrectionLevel.H }[(int)QRCodeErrorCorrectionLevel - 1];
					hints[EncodeHintType.QR_VERSION] = (int)QRCodeSize;
					break;
				case enumSYMBOLOGY.PDF417:
					if (PDF417ErrorCorrectionLevel != enumPDF417_ERROR_CORRECTION_LEVEL.ECLevel_Auto)
						hints[EncodeHintType.ERROR_CORRECTION] = (ZXing.PDF417.Internal.PDF417ErrorCorrectionLevel)(int)PDF417ErrorCorrectionLevel;
					if (PDF417Columns > 0)
						hints[EncodeHintType.PDF417_DIMENSIONS] = new ZXing.PDF417.Internal.Dimensions(PDF417Columns, PDF417Columns, 3, 90);
					hints[EncodeHintType.PDF417_COMPACT] = PDF417Truncated;
					break;
				case enumSYMBOLOGY.DataMatrix:
					var size = Regex.Match(DataMatrixSize.ToString(), @"(\d+)x(\d+)");
					if (size.Success)
					{
						var dimension = new Dimension(int.Parse(size.Groups[2].Value), int.Parse(size.Groups[1].Value));
						hints[EncodeHintType.MIN_SIZE] = hints[EncodeHintType.MAX_SIZE] = dimension;
						hints[EncodeHintType.DATA_MATRIX_SHAPE] = dimension.Width == dimension.Height
							? ZXing.Datamatrix.Encoder.SymbolShapeHint.FORCE_SQUARE : ZXing.Datamatrix.Encoder.SymbolShapeHint.FORCE_RECTANGLE;
					}
					break;
			}
			return hints;
		}

		/// <summary>
		/// The symbol's modules (a single row for linear symbologies), with the add-on after the main
		/// symbol; null where the symbology cannot encode the data or is not written here.
		/// </summary>
		private ZXing.Common.BitMatrix Encode(string data, out int addOnStart)
		{
			addOnStart = -1;
			if (!Formats.TryGetValue(Symbology, out var format))
				return null;
			var parts = SplitAddOn(Symbology, data);
			var hints = Hints();
			var matrix = TryEncode(parts[0], format, hints);
			// A fixed size too small for the data: the smallest symbol that holds it.
			if (matrix == null && (hints.Remove(EncodeHintType.QR_VERSION) | hints.Remove(EncodeHintType.MIN_SIZE) | hints.Remove(EncodeHintType.MAX_SIZE)))
				matrix = TryEncode(parts[0], format, hints);
			if (matrix == null)
				return null;
			if (parts[1] == "")
				return matrix;
			if (!parts[1].All(char.IsDigit))
				return null;
			var supplement = AddOnModules(parts[1]);
			addOnStart = matrix.Width + AddOnGap;
			var row = new ZXing.Common.BitMatrix(addOnStart + supplement.Length, 1);
			for (int x = 0; x < matrix.Width; x++)
				if (matrix[x, 0]) row[x, 0] = true;
			for (int x = 0; x < supplement.Length; x++)
				if (supplement[x] == '1') row[addOnStart + x, 0] = true;
			return row;
		}

		private static ZXing.Common.BitMatrix TryEncode(string data, BarcodeFormat format, Dictionary<EncodeHintType, object> hints)
		{
			try { return new MultiFormatWriter().encode(data, format, 0, 0, hints); }
			catch (Exception) { return null; } // data that the symbology refuses
		}

		private const int AddOnGap = 9;

		private static readonly string[] LCodes = { "0001101", "0011001", "0010011", "0111101", "0100011", "0110001", "0101111", "0111011", "0110111", "0001011" };
		private static readonly string[] Ean5Parities = { "GGLLL", "GLGLL", "GLLGL", "GLLLG", "LGGLL", "LLGGL", "LLLGG", "LGLGL", "LGLLG", "LLGLG" };
		private static readonly string[] Ean2Parities = { "LL", "LG", "GL", "GG" };

		/// <summary>The EAN-2 or EAN-5 supplement as modules: start guard 1011, digits parted by 01.</summary>
		private static string AddOnModules(string digits)
		{
			var d = digits.Select(c => c - '0').ToArray();
			string parity = d.Length == 2
				? Ean2Parities[(d[0] * 10 + d[1]) % 4]
				: Ean5Parities[(3 * (d[0] + d[2] + d[4]) + 9 * (d[1] + d[3])) % 10];
			var modules = "1011";
			for (int i = 0; i < d.Length; i++)
			{
				string code = LCodes[d[i]];
				if (parity[i] == 'G') // even parity: the L code complemented and reversed
					code = new string(code.Select(c => c == '0' ? '1' : '0').Reverse().ToArray());
				modules += (i > 0 ? "01" : "") + code;
			}
			return modules;
		}
		#endregion

		#region Layout and drawing
		private class TextItem
		{
			public string Text;
			public Font Font;
			public RectangleF Box;
			public StringAlignment Alignment;
		}

		/// <summary>What the picture holds, in HiMetric units of the unrotated frame.</summary>
		private class Drawing
		{
			public SizeF Frame;
			public readonly List<RectangleF> Bars = new List<RectangleF>();
			public readonly List<TextItem> Texts = new List<TextItem>();
			public float SymbolWidth, QuietWidth, QuietHeight;
		}

		private static float LineHeight(Font font)
		{
			return font.SizeInPoints * HiMetricPerInch / 72f * font.FontFamily.GetLineSpacing(font.Style) / font.FontFamily.GetEmHeight(font.Style);
		}

		private static StringAlignment Align(enumALIGNMENT alignment)
		{
			return alignment == enumALIGNMENT.Left_Align ? StringAlignment.Near : alignment == enumALIGNMENT.Right_Align ? StringAlignment.Far : StringAlignment.Center;
		}

		private DashStyle BorderStyle => new[] { DashStyle.Solid, DashStyle.Dash, DashStyle.Dot }[((int)Border - 1) % 3];

		private float BorderWidth => Border == enumBORDER.No_Border ? 0f : Border >= enumBORDER.Thick_Solid && Border <= enumBORDER.Thick_Dot ? 106f : 35f;

		private float CornerRadius(RectangleF box) => Math.Min(box.Width, box.Height) / 8;

		private Drawing Arrange()
		{
			var d = new Drawing();
			float width = Get<float>("PictureWidth"), height = Get<float>("PictureHeight");
			bool turned = Orientation == enumORIENTATION.Degrees_90 || Orientation == enumORIENTATION.Degrees_270;
			d.Frame = turned ? new SizeF(height, width) : new SizeF(width, height);
			var inner = new RectangleF(PointF.Empty, d.Frame);
			inner.Inflate(-BorderWidth, -BorderWidth);
			float top = inner.Top, bottom = inner.Bottom;
			if (TopText != "")
			{
				d.Texts.Add(new TextItem { Text = TopText, Font = TopTextFont, Box = new RectangleF(inner.Left, top, inner.Width, LineHeight(TopTextFont)), Alignment = Align(TopTextAlignment) });
				top += LineHeight(TopTextFont);
			}
			if (BottomText != "")
			{
				bottom -= LineHeight(BottomTextFont);
				d.Texts.Add(new TextItem { Text = BottomText, Font = BottomTextFont, Box = new RectangleF(inner.Left, bottom, inner.Width, LineHeight(BottomTextFont)), Alignment = Align(BottomTextAlignment) });
			}
			var matrix = Encode(Barcode, out int addOnStart);
			int quiet = 2 * (int)QuietZone;
			if (Is2D(Symbology))
			{
				if (matrix == null || bottom <= top)
					return d;
				float module = Math.Min(inner.Width / (matrix.Width + 2 * quiet), (bottom - top) / (matrix.Height + 2 * quiet));
				float left = inner.Left + (inner.Width - matrix.Width * module) / 2, y0 = top + (bottom - top - matrix.Height * module) / 2;
				for (int y = 0; y < matrix.Height; y++)
					AddRuns(d, matrix, y, module, left, y0 + y * module, module);
				d.SymbolWidth = matrix.Width * module;
				d.QuietWidth = d.QuietHeight = quiet * module;
				return d;
			}
			var parts = SplitAddOn(Symbology, Barcode);
			bool textOnTop = BarcodeTextPosition <= enumB_T_POSITION.Top_Center;
			float textHeight = BarcodeTextVisible || matrix == null ? LineHeight(BarcodeTextFont) : 0f;
			float barsTop = textOnTop ? top + textHeight : top, barsBottom = textOnTop ? bottom : bottom - textHeight;
			int modules = matrix?.Width ?? 0;
			float moduleWidth = modules == 0 ? 0f : inner.Width / (modules + 2 * quiet);
			float x0 = inner.Left + quiet * moduleWidth;
			float mainWidth = (addOnStart < 0 ? modules : addOnStart - AddOnGap) * moduleWidth;
			if (textHeight > 0)
			{
				var position = (int)BarcodeTextPosition % 3; // 1 left, 2 right, 0 centre
				d.Texts.Add(new TextItem
				{
					Text = parts[0],
					Font = BarcodeTextFont,
					Box = matrix == null ? new RectangleF(inner.Left, barsTop + (barsBottom - barsTop) / 2 - textHeight / 2, inner.Width, textHeight)
						: new RectangleF(x0, textOnTop ? top : barsBottom, mainWidth, textHeight),
					Alignment = matrix == null || position == 0 ? StringAlignment.Center : position == 1 ? StringAlignment.Near : StringAlignment.Far,
				});
			}
			if (matrix == null || barsBottom <= barsTop)
				return d;
			AddRuns(d, matrix, 0, moduleWidth, x0, barsTop, barsBottom - barsTop);
			if (addOnStart >= 0)
			{
				// The add-on's digits stand above its bars, which are shorter by that line.
				float addOnText = LineHeight(BarcodeTextFont);
				d.Texts.Add(new TextItem { Text = parts[1], Font = BarcodeTextFont, Box = new RectangleF(x0 + addOnStart * moduleWidth, barsTop, (modules - addOnStart) * moduleWidth, addOnText), Alignment = StringAlignment.Center });
				foreach (int i in Enumerable.Range(0, d.Bars.Count).Where(i => d.Bars[i].X >= x0 + (addOnStart - 0.5f) * moduleWidth).ToList())
					d.Bars[i] = RectangleF.FromLTRB(d.Bars[i].Left, Math.Min(barsTop + addOnText, barsBottom), d.Bars[i].Right, barsBottom);
			}
			d.SymbolWidth = modules * moduleWidth;
			d.QuietWidth = quiet * moduleWidth;
			return d;
		}

		/// <summary>Adds one rectangle for each run of dark modules in a row.</summary>
		private static void AddRuns(Drawing d, ZXing.Common.BitMatrix matrix, int row, float module, float left, float top, float height)
		{
			for (int x = 0; x < matrix.Width; x++)
			{
				if (!matrix[x, row])
					continue;
				int start = x;
				while (x + 1 < matrix.Width && matrix[x + 1, row])
					x++;
				d.Bars.Add(new RectangleF(left + start * module, top, (x - start + 1) * module, height));
			}
		}

		/// <summary>Draws the picture on a Graphics whose world unit is HiMetric.</summary>
		private void Draw(Graphics g, Drawing d)
		{
			float width = Get<float>("PictureWidth"), height = Get<float>("PictureHeight");
			if (BackStyle == enumBKSTYLE.Opaque)
				using (var back = new SolidBrush(BackColor))
					g.FillRectangle(back, 0, 0, width, height);
			g.MultiplyTransform(FrameTransform(d));
			using (var fore = new SolidBrush(ForeColor))
			{
				foreach (var bar in d.Bars)
					g.FillRectangle(fore, bar);
				foreach (var text in d.Texts)
					using (var font = new Font(text.Font.FontFamily, text.Font.SizeInPoints * HiMetricPerInch / 72f, text.Font.Style, GraphicsUnit.World))
					using (var format = new StringFormat { Alignment = text.Alignment, LineAlignment = StringAlignment.Center, FormatFlags = StringFormatFlags.NoWrap })
						g.DrawString(text.Text, font, fore, text.Box, format);
			}
			if (Border != enumBORDER.No_Border)
				using (var pen = new Pen(ForeColor, BorderWidth))
				{
					pen.DashStyle = BorderStyle;
					var box = new RectangleF(PointF.Empty, d.Frame);
					box.Inflate(-BorderWidth / 2, -BorderWidth / 2);
					if (Border == enumBORDER.Thin_Rd_Solid)
						using (var path = RoundedRectangle(box, CornerRadius(box)))
							g.DrawPath(pen, path);
					else
						g.DrawRectangle(pen, box.X, box.Y, box.Width, box.Height);
				}
		}

		/// <summary>Maps the unrotated frame onto the picture, turned by the Orientation.</summary>
		private Matrix FrameTransform(Drawing d)
		{
			var m = new Matrix();
			m.Translate(Get<float>("PictureWidth") / 2, Get<float>("PictureHeight") / 2);
			m.Rotate(-(int)Orientation);
			m.Translate(-d.Frame.Width / 2, -d.Frame.Height / 2);
			return m;
		}

		private static GraphicsPath RoundedRectangle(RectangleF box, float radius)
		{
			var path = new GraphicsPath();
			path.AddArc(box.Left, box.Top, 2 * radius, 2 * radius, 180, 90);
			path.AddArc(box.Right - 2 * radius, box.Top, 2 * radius, 2 * radius, 270, 90);
			path.AddArc(box.Right - 2 * radius, box.Bottom - 2 * radius, 2 * radius, 2 * radius, 0, 90);
			path.AddArc(box.Left, box.Bottom - 2 * radius, 2 * radius, 2 * radius, 90, 90);
			path.CloseFigure();
			return path;
		}

		/// <summary>The picture at 2540 dpi, scaled by zoomPercent.</summary>
		private Bitmap Render(int zoomPercent)
		{
			float zoom = zoomPercent / 100f;
			var bitmap = new Bitmap(Math.Max(1, (int)Math.Round(Get<float>("PictureWidth") * zoom)), Math.Max(1, (int)Math.Round(Get<float>("PictureHeight") * zoom)));
			bitmap.SetResolution(HiMetricPerInch, HiMetricPerInch);
			using (var g = Graphics.FromImage(bitmap))
			{
				g.ScaleTransform(zoom, zoom);
				Draw(g, Arrange());
			}
			return bitmap;
		}

		/// <summary>
		/// Control.OnPaintBackground fills the client area with BackColor, and with any
		/// BackgroundImage, before OnPaint runs. This stub leaves it empty, and OnPaint clears to
		/// BackColor itself, so the client area is filled with BackColor whatever BackStyle holds.
		/// </summary>
		protected override void OnPaintBackground(PaintEventArgs e)
		{
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			e.Graphics.Clear(BackColor);
			e.Graphics.ScaleTransform(ClientSize.Width / Get<float>("PictureWidth"), ClientSize.Height / Get<float>("PictureHeight"));
			Draw(e.Graphics, Arrange());
		}
		#endregion

		#region Dialogs
		public void ShowProperties()
		{
			using (var dialog = new Form { Text = "Barcode Properties", Size = new Size(420, 520), StartPosition = FormStartPosition.CenterScreen })
			{
				dialog.Controls.Add(new PropertyGrid { Dock = DockStyle.Fill, SelectedObject = this });
				dialog.ShowDialog(FindForm());
			}
		}

		public void AboutBox()
		{
			MessageBox.Show("Barcode control stand-in: draws with ZXing.Net in place of the native ActiveX control.", "About");
		}

		/// <summary>
		/// Describes the control by its barcode properties alone, so that the grid shows only those
		/// (Mono's PropertyGrid ignores BrowsableAttributes).
		/// </summary>
		internal class BarcodePropertiesProvider : TypeDescriptionProvider
		{
			public BarcodePropertiesProvider() : base(TypeDescriptor.GetProvider(typeof(Control))) { }

			public override ICustomTypeDescriptor GetTypeDescriptor(Type objectType, object instance)
			{
				return new BarcodeProperties(base.GetTypeDescriptor(objectType, instance));
			}

			private class BarcodeProperties : CustomTypeDescriptor
			{
				public BarcodeProperties(ICustomTypeDescriptor parent) : base(parent) { }

				public override PropertyDescriptorCollection GetProperties(Attribute[] attributes)
				{
					return new PropertyDescriptorCollection(base.GetProperties(attributes).Cast<PropertyDescriptor>().Where(p => p.Category == BarcodeCategory).ToArray());
				}

				public override PropertyDescriptorCollection GetProperties() { return GetProperties(null); }
			}
		}
		#endregion

		#region Events
		private static int Buttons(MouseButtons buttons)
		{
			return ((buttons & MouseButtons.Left) != 0 ? 1 : 0) | ((buttons & MouseButtons.Right) != 0 ? 2 : 0) | ((buttons & MouseButtons.Middle) != 0 ? 4 : 0);
		}

		private static int Shift()
		{
			var keys = ModifierKeys;
			return ((keys & Keys.Shift) != 0 ? 1 : 0) | ((keys & Keys.Control) != 0 ? 2 : 0) | ((keys & Keys.Alt) != 0 ? 4 : 0);
		}

		protected override void OnClick(EventArgs e) { base.OnClick(e); events.Fire(s => s.Click()); }
		protected override void OnDoubleClick(EventArgs e) { base.OnDoubleClick(e); events.Fire(s => s.DblClick()); }
		protected override void OnMouseMove(MouseEventArgs e) { base.OnMouseMove(e); events.Fire(s => s.MouseMove(Buttons(e.Button), Shift(), e.X, e.Y)); }
		protected override void OnMouseDown(MouseEventArgs e) { base.OnMouseDown(e); events.Fire(s => s.MouseDown(Buttons(e.Button), Shift(), e.X, e.Y)); }
		protected override void OnMouseUp(MouseEventArgs e) { base.OnMouseUp(e); events.Fire(s => s.MouseUp(Buttons(e.Button), Shift(), e.X, e.Y)); }
		protected override void OnResize(EventArgs e) { base.OnResize(e); events.Fire(s => s.Resize()); }

		/// <summary>
		/// In COM, IConnectionPointContainer.EnumConnectionPoints hands back an enumerator over the
		/// container's connection points. This stub throws NotImplementedException instead, so the
		/// _IWizEvents point can be reached only through FindConnectionPoint.
		/// </summary>
		public void EnumConnectionPoints(out ComTypes.IEnumConnectionPoints ppEnum)
		{
			throw new NotImplementedException();
		}

		public void FindConnectionPoint(ref Guid riid, out ComTypes.IConnectionPoint ppCP)
		{
			if (riid != typeof(_IWizEvents).GUID)
				throw new COMException("No connection point for " + riid, unchecked((int)0x80040200)); // CONNECT_E_NOCONNECTION
			ppCP = events;
		}

		/// <summary>The _IWizEvents connection point: every advised sink is called for every event.</summary>
		private class ConnectionPoint : ComTypes.IConnectionPoint
		{
			private readonly RenlaLiaControl owner;
			private readonly Dictionary<int, _IWizEvents> sinks = new Dictionary<int, _IWizEvents>();
			private int lastCookie;

			public ConnectionPoint(RenlaLiaControl owner) { this.owner = owner; }

			public void Fire(Action<_IWizEvents> call)
			{
				foreach (var sink in sinks.Values.ToList())
					call(sink);
			}

			public void Advise(object pUnkSink, out int pdwCookie)
			{
				pdwCookie = ++lastCookie;
				sinks.Add(pdwCookie, (_IWizEvents)pUnkSink);
			}

			public void Unadvise(int dwCookie) { sinks.Remove(dwCookie); }

			public void GetConnectionInterface(out Guid pIID) { pIID = typeof(_IWizEvents).GUID; }

			public void GetConnectionPointContainer(out ComTypes.IConnectionPointContainer ppCPC) { ppCPC = owner; }

			/// <summary>
			/// In COM, IConnectionPoint.EnumConnections hands back an enumerator over the advised
			/// sinks and their cookies. This stub throws NotImplementedException instead; sinks are
			/// reached only through Advise, Unadvise and Fire.
			/// </summary>
			public void EnumConnections(out ComTypes.IEnumConnections ppEnum) { throw new NotImplementedException(); }
		}
		#endregion
	}
}
