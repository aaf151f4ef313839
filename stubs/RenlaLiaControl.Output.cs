// Stand-in for the native barcode control: its output and persistence methods. GetStream gives the
// picture as the bytes of a PNG file. The WMF of SaveAs and CopyToClipboardAsWMF is written with the
// served package Oxage.Wmf: a placeable header in the picture's size (2540 units an inch at 100%),
// the bars as filled rectangles and the texts as text records. Properties are saved as strings
// under HKEY_CURRENT_USER\Software\<progName>, which Mono keeps in a file.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Microsoft.Win32;
using Oxage.Wmf;

namespace Stubs
{
	public partial class RenlaLiaControl
	{
		private static readonly Dictionary<string, ImageFormat> FileFormats = new Dictionary<string, ImageFormat>
		{
			[".bmp"] = ImageFormat.Bmp, [".gif"] = ImageFormat.Gif, [".jpg"] = ImageFormat.Jpeg, [".jpeg"] = ImageFormat.Jpeg,
			[".png"] = ImageFormat.Png, [".tif"] = ImageFormat.Tiff, [".tiff"] = ImageFormat.Tiff,
		};

		public bool SaveAs(string fileName, int zoomPercent = 100)
		{
			string extension = Path.GetExtension(fileName).ToLowerInvariant();
			try
			{
				if (extension == ".wmf")
					File.WriteAllBytes(fileName, Wmf(zoomPercent));
				else if (FileFormats.TryGetValue(extension, out var format))
					using (var bitmap = Render(zoomPercent))
						bitmap.Save(fileName, format);
				else
					return false;
				return true;
			}
			catch (Exception) // a folder that is not there, a file that cannot be written
			{
				return false;
			}
		}

		public object GetStream(int zoomPercent = 100)
		{
			return Png(zoomPercent);
		}

		private byte[] Png(int zoomPercent)
		{
			using (var bitmap = Render(zoomPercent))
			using (var stream = new MemoryStream())
			{
				bitmap.Save(stream, ImageFormat.Png);
				return stream.ToArray();
			}
		}

		/// <summary>The picture as a Bitmap, and as PNG file bytes under the format name "PNG".</summary>
		public bool CopyToClipboard()
		{
			var data = new DataObject();
			data.SetData(DataFormats.Bitmap, Render(100));
			data.SetData("PNG", new MemoryStream(Png(100)));
			Clipboard.SetDataObject(data, true);
			return true;
		}

		/// <summary>The picture as the bytes of a placeable WMF file under DataFormats.MetafilePict.</summary>
		public bool CopyToClipboardAsWMF()
		{
			var data = new DataObject();
			data.SetData(DataFormats.MetafilePict, new MemoryStream(Wmf(100)));
			Clipboard.SetDataObject(data, true);
			return true;
		}

		private byte[] Wmf(int zoomPercent)
		{
			var d = Arrange();
			var transform = FrameTransform(d);
			var doc = new WmfDocument
			{
				Width = (int)Math.Round(Get<float>("PictureWidth")),
				Height = (int)Math.Round(Get<float>("PictureHeight")),
			};
			doc.Format.Unit = (ushort)Math.Round(HiMetricPerInch * 100 / zoomPercent);
			// Object table: 0 the null pen, 1 a brush or a font, 2 the border's pen.
			doc.AddCreatePenIndirect(ForeColor, PenStyle.PS_NULL);
			doc.AddSelectObject(0);
			if (BackStyle == CyriTra.enumBKSTYLE.Opaque)
				FillRectangles(doc, BackColor, new[] { new Rectangle(0, 0, doc.Width, doc.Height) });
			FillRectangles(doc, ForeColor, d.Bars.Select(bar => DeviceBounds(transform, bar)));
			doc.AddTextColor(ForeColor);
			foreach (var text in d.Texts)
			{
				var font = doc.AddCreateFontIndirect(text.Font.Name, -(int)Math.Round(text.Font.SizeInPoints * HiMetricPerInch / 72f), text.Font.Bold ? 700 : 400, text.Font.Italic, text.Font.Underline);
				font.Escapement = font.Orientation = (short)((int)Orientation * 10);
				doc.AddSelectObject(1);
				doc.AddTextAlignment(text.Alignment == StringAlignment.Near ? TextAlignmentMode.TA_LEFT : text.Alignment == StringAlignment.Far ? TextAlignmentMode.TA_RIGHT : TextAlignmentMode.TA_CENTER);
				float x = text.Alignment == StringAlignment.Near ? text.Box.Left : text.Alignment == StringAlignment.Far ? text.Box.Right : text.Box.Left + text.Box.Width / 2;
				var anchor = new[] { new PointF(x, text.Box.Top) };
				transform.TransformPoints(anchor);
				doc.AddText(text.Text, (int)Math.Round(anchor[0].X), (int)Math.Round(anchor[0].Y));
				doc.AddDeleteObject(1);
			}
			if (Border != CyriTra.enumBORDER.No_Border)
			{
				var box = new RectangleF(PointF.Empty, d.Frame);
				box.Inflate(-BorderWidth / 2, -BorderWidth / 2);
				doc.AddCreateBrushIndirect(BackColor, BrushStyle.BS_NULL);
				doc.AddSelectObject(1);
				doc.AddCreatePenIndirect(ForeColor, BorderStyle == DashStyle.Dash ? PenStyle.PS_DASH : BorderStyle == DashStyle.Dot ? PenStyle.PS_DOT : PenStyle.PS_SOLID, (int)BorderWidth);
				doc.AddSelectObject(2);
				doc.AddRectangle(DeviceBounds(transform, box), Border == CyriTra.enumBORDER.Thin_Rd_Solid ? (int)CornerRadius(box) : 0);
			}
			using (var stream = new MemoryStream())
			{
				doc.Save(stream);
				return stream.ToArray();
			}
		}

		/// <summary>Filled rectangles with a brush of that colour in slot 1, which is freed again.</summary>
		private static void FillRectangles(WmfDocument doc, Color color, IEnumerable<Rectangle> rectangles)
		{
			doc.AddCreateBrushIndirect(color);
			doc.AddSelectObject(1);
			foreach (var rectangle in rectangles)
				doc.AddRectangle(rectangle);
			doc.AddDeleteObject(1);
		}

		private static Rectangle DeviceBounds(Matrix transform, RectangleF rectangle)
		{
			var corners = new[] { rectangle.Location, new PointF(rectangle.Right, rectangle.Bottom) };
			transform.TransformPoints(corners);
			return Rectangle.Round(RectangleF.FromLTRB(Math.Min(corners[0].X, corners[1].X), Math.Min(corners[0].Y, corners[1].Y), Math.Max(corners[0].X, corners[1].X), Math.Max(corners[0].Y, corners[1].Y)));
		}

		/// <summary>Whether the current Symbology can encode the data, or the current Barcode for "".</summary>
		public bool Verify(string Barcode = "")
		{
			return Encode(string.IsNullOrEmpty(Barcode) ? this.Barcode : Barcode, out _) != null;
		}

		public bool SaveProperties(string progName)
		{
			using (var key = Registry.CurrentUser.CreateSubKey(@"Software\" + progName))
			{
				foreach (var pair in values)
					key.SetValue(pair.Key, TypeDescriptor.GetConverter(pair.Value).ConvertToInvariantString(pair.Value));
				key.SetValue("Enabled", Enabled.ToString());
			}
			return true;
		}

		public bool LoadProperties(string progName)
		{
			using (var key = Registry.CurrentUser.OpenSubKey(@"Software\" + progName))
			{
				if (key == null)
					return false;
				foreach (var name in values.Keys.ToList())
					if (key.GetValue(name) is string text)
						values[name] = TypeDescriptor.GetConverter(values[name]).ConvertFromInvariantString(text);
				if (key.GetValue("Enabled") is string enabled)
					Enabled = bool.Parse(enabled);
			}
			Invalidate();
			return true;
		}
	}
}
