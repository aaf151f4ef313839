// Stand-ins for the OLE font and picture objects that the native control hands out: a
// stdole.IFontDisp that carries a System.Drawing.Font and a stdole.IPictureDisp that carries a
// System.Drawing.Image. Shared by the host stand-in (AxHost) and the control stand-in.
using System;
using System.Drawing;

namespace Stubs
{
	public class FontDisp : stdole.IFontDisp
	{
		public FontDisp(Font font) { Font = font; }

		public Font Font { get; private set; }

		public string Name { get => Font.Name; set => Font = new Font(value, Font.Size, Font.Style); }
		public decimal Size { get => (decimal)Font.SizeInPoints; set => Font = new Font(Font.FontFamily, (float)value, Font.Style); }
		public bool Bold { get => Font.Bold; set => SetStyle(FontStyle.Bold, value); }
		public bool Italic { get => Font.Italic; set => SetStyle(FontStyle.Italic, value); }
		public bool Underline { get => Font.Underline; set => SetStyle(FontStyle.Underline, value); }
		public bool Strikethrough { get => Font.Strikeout; set => SetStyle(FontStyle.Strikeout, value); }
		public short Weight { get => (short)(Font.Bold ? 700 : 400); set => Bold = value >= 600; }
		public short Charset { get => Font.GdiCharSet; set { } }

		private void SetStyle(FontStyle style, bool on)
		{
			Font = new Font(Font.FontFamily, Font.Size, on ? Font.Style | style : Font.Style & ~style);
		}
	}

	public class PictureDisp : stdole.IPictureDisp
	{
		public PictureDisp(Image image) { Image = image; }

		public Image Image { get; }

		public int Handle => 0;
		public int hPal { get => 0; set { } }
		public short Type => 1; // PICTYPE_BITMAP
		/// <summary>HiMetric (0.01 mm), as OLE pictures measure.</summary>
		public int Width => (int)Math.Round(Image.Width * 2540 / Image.HorizontalResolution);
		public int Height => (int)Math.Round(Image.Height * 2540 / Image.VerticalResolution);

		public void Render(int hdc, int x, int y, int cx, int cy, int xSrc, int ySrc, int cxSrc, int cySrc, IntPtr prcWBounds)
		{
			using (var g = Graphics.FromHdc((IntPtr)hdc))
				g.DrawImage(Image, new Rectangle(x, y, cx, cy));
		}
	}
}
