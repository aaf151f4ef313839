/*
 * Checks the output methods of a hosted AxRenlaLia on a fixed UPC-A barcode, two inches by one.
 * The outputs checked are files, byte streams, the clipboard, data verification, and properties
 * stored in and reloaded from the registry. Each test builds its control with UpcA, which reuses
 * AxRenlaLiaTests.Hosted and then sets symbology, data and size.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Windows.Forms;
using AxCyriTra;
using CyriTra;
using Xunit;

public class OutputTests
{
	static AxRenlaLia UpcA(Form form)
	{
		var ax = AxRenlaLiaTests.Hosted(form);
		ax.Symbology = enumSYMBOLOGY.UPC_A;
		ax.Barcode = "012345678905";
		ax.UnitOfMeasure = enumUNIT_OF_MEASURE.Unit_Inch;
		ax.PictureWidth = 2f;
		ax.PictureHeight = 1f;
		return ax;
	}

	[Fact]
	public void SaveAsWritesTheFormatThatTheExtensionNamesAtTheZoomedSize()
	{
		using (var form = new Form())
		{
			var ax = UpcA(form);
			string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
			Directory.CreateDirectory(dir);
			// The second argument is a zoom percentage. At full size, 2 by 1 inches gives 5080 by
			// 2540 pixels, so a zoom of 50 gives 2540 by 1270.
			Assert.True(ax.SaveAs(Path.Combine(dir, "a.png"), 50));
			using (var png = Image.FromFile(Path.Combine(dir, "a.png")))
			{
				Assert.Equal(ImageFormat.Png, png.RawFormat);
				Assert.Equal(new Size(2540, 1270), png.Size);
			}
			Assert.True(ax.SaveAs(Path.Combine(dir, "a.wmf")));
			using (var wmf = new Metafile(Path.Combine(dir, "a.wmf")))
				Assert.Equal(new SizeF(5080, 2540), wmf.PhysicalDimension);
			// An unknown extension and a missing folder both give false rather than an exception.
			Assert.False(ax.SaveAs(Path.Combine(dir, "a.xyz")));
			Assert.False(ax.SaveAs(Path.Combine(dir, "missing", "a.png")));
			Directory.Delete(dir, true);
		}
	}

	[Fact]
	public void GetStreamGivesTheBytesOfTheZoomedPicture()
	{
		using (var form = new Form())
		{
			var ax = UpcA(form);
			// A zoom of 10 gives a tenth of 5080 by 2540. Without a zoom, the full size comes
			// back.
			using (var image = Image.FromStream(new MemoryStream((byte[])ax.GetStream(10))))
				Assert.Equal(new Size(508, 254), image.Size);
			Assert.Equal(new Size(5080, 2540), Image.FromStream(new MemoryStream((byte[])ax.GetStream())).Size);
		}
	}

	[Fact]
	public void TheClipboardGetsThePictureAndTheMetafile()
	{
		using (var form = new Form())
		{
			var ax = UpcA(form);
			Assert.True(ax.CopyToClipboard());
			// The picture is read back from the clipboard's PNG format as a stream.
			using (var image = Image.FromStream((Stream)Clipboard.GetDataObject().GetData("PNG")))
				Assert.Equal(new Size(5080, 2540), image.Size);
			Assert.True(ax.CopyToClipboardAsWMF());
			// The clipboard's metafile format holds a placeable WMF.
			using (var wmf = new Metafile((Stream)Clipboard.GetDataObject().GetData(DataFormats.MetafilePict)))
				Assert.Equal(MetafileType.WmfPlaceable, wmf.GetMetafileHeader().Type);
		}
	}

	[Fact]
	public void VerifyAcceptsOnlyDataTheSymbologyCanEncode()
	{
		using (var form = new Form())
		{
			var ax = UpcA(form);
			// With no argument, Verify checks the current Barcode.
			Assert.True(ax.Verify());
			Assert.True(ax.Verify("012345678905"));
			// Twelve digits plus a two-digit add-on are accepted. The same twelve digits with the
			// last one changed, or with three extra digits, are rejected.
			Assert.True(ax.Verify("01234567890512"));
			Assert.False(ax.Verify("ABC"));
			Assert.False(ax.Verify("012345678906"));
			Assert.False(ax.Verify("012345678905123"));
			ax.Symbology = enumSYMBOLOGY.Code_11;
			// Under Code_11 the test expects this data to be rejected as well.
			Assert.False(ax.Verify("123"));
		}
	}

	[Fact]
	public void LoadPropertiesBringsBackWhatSavePropertiesStored()
	{
		using (var form = new Form())
		{
			var ax = UpcA(form);
			// A fresh name means no stored key exists yet, so this first load must fail.
			string name = "RenlaLiaTest" + Guid.NewGuid().ToString("N");
			Assert.False(ax.LoadProperties(name));
			ax.TopText = "Saved";
			ax.TopTextFont = new Font(FontFamily.GenericSerif, 14f, FontStyle.Bold);
			ax.ForeColor = Color.Navy;
			Assert.True(ax.SaveProperties(name));

			// Each property changed here is one that LoadProperties must restore.
			ax.Barcode = "12345670";
			ax.Symbology = enumSYMBOLOGY.EAN_8;
			ax.TopText = "";
			ax.TopTextFont = new Font(FontFamily.GenericSansSerif, 8f);
			ax.ForeColor = Color.Red;
			ax.UnitOfMeasure = enumUNIT_OF_MEASURE.Unit_Millimeter;
			ax.PictureWidth = 10f;

			Assert.True(ax.LoadProperties(name));
			Assert.Equal("012345678905", ax.Barcode);
			Assert.Equal(enumSYMBOLOGY.UPC_A, ax.Symbology);
			Assert.Equal("Saved", ax.TopText);
			Assert.Equal(14f, ax.TopTextFont.SizeInPoints);
			Assert.True(ax.TopTextFont.Bold);
			Assert.Equal(Color.Navy.ToArgb(), ax.ForeColor.ToArgb());
			Assert.Equal(enumUNIT_OF_MEASURE.Unit_Inch, ax.UnitOfMeasure);
			Assert.Equal(2f, ax.PictureWidth, 3);
			// Deletes the registry tree under the current user's Software key that the save wrote
			// for this name.
			Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(@"Software\" + name);
		}
	}
}
