/*
 * Tests the AxRenlaLia wrapper by hosting it on a real form, pumping the message loop and sending
 * real mouse clicks. Hosted creates the control the way designer code does, and OutputTests reuses
 * it. The tests cover the control before it is created, how the picture and quiet zone scale with
 * the barcode and the units, and events arriving through both the wrapper and the COM event
 * provider. The last test covers the property dialog.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using AxCyriTra;
using CyriTra;
using Xunit;

public class AxRenlaLiaTests
{
	/// <summary>An AxRenlaLia on a shown form, initialised as the designer's code does it.</summary>
	internal static AxRenlaLia Hosted(Form form)
	{
		// Size and form membership are set between BeginInit and EndInit, so when EndInit runs the
		// control is created once, already at its final size.
		var ax = new AxRenlaLia();
		((ISupportInitialize)ax).BeginInit();
		ax.Size = new Size(300, 150);
		form.Controls.Add(ax);
		((ISupportInitialize)ax).EndInit();
		form.Show();
		// The condition is never true, so this always pumps for the full 300 ms, which gives the
		// form time to show and paint.
		Pump(() => false, 300);
		return ax;
	}

	/// <summary>Runs the message loop until the condition holds or the time is up.</summary>
	internal static void Pump(Func<bool> done, int milliseconds = 3000)
	{
		// The condition is checked before each DoEvents, with a 10 ms sleep between passes. The
		// method returns when done holds or the deadline passes, and does not say which one
		// happened.
		for (var end = DateTime.Now.AddMilliseconds(milliseconds); !done() && DateTime.Now < end; System.Threading.Thread.Sleep(10))
			Application.DoEvents();
	}

	/// <summary>A real click of the left mouse button on the X display, as a user gives it.</summary>
	internal static void Click(Control control, int x, int y)
	{
		// Converts the client point to screen coordinates. WaitForExit ensures the external
		// command has sent the click before the caller starts pumping.
		var p = control.PointToScreen(new Point(x, y));
		System.Diagnostics.Process.Start("xdotool", $"mousemove {p.X} {p.Y} click 1").WaitForExit();
	}

	[Fact]
	public void BeforeTheControlIsCreatedOnlyColoursAndEnabledAnswer()
	{
		using (var ax = new AxRenlaLia())
		{
			// Before the control is hosted it has no underlying object, so the property throws and
			// its message names the property.
			var e = Assert.Throws<AxCyriTra.AxHost.InvalidActiveXStateException>(() => ax.Barcode);
			Assert.Contains("Barcode", e.Message);
			Assert.Throws<AxCyriTra.AxHost.InvalidActiveXStateException>(() => ax.ShowProperties());
			ax.BackColor = Color.Red;
			Assert.Equal(Color.Red, ax.BackColor);
			Assert.Equal(Control.DefaultForeColor, ax.ForeColor);
			Assert.True(ax.Enabled);
		}
	}

	[Fact]
	public void ThePictureFollowsTheBarcodeAndKeepsItsPhysicalSizeAcrossUnits()
	{
		using (var form = new Form())
		{
			var ax = Hosted(form);
			ax.Symbology = enumSYMBOLOGY.UPC_A;
			ax.Barcode = "012345678905";
			ax.UnitOfMeasure = enumUNIT_OF_MEASURE.Unit_Inch;
			ax.PictureWidth = 2.5f;
			ax.PictureHeight = 1f;
			var upc = (Bitmap)ax.Picture;
			Assert.Equal(new SizeF(6350, 2540), upc.PhysicalDimension);
			Assert.InRange(ax.BarcodeWidth, 1.5f, 2.5f);
			// At this setting the quiet zone is six modules wide.
			float module = ax.QuietZoneWidth / 6; // Medium_Zone

			ax.Barcode = "12345678901212345";
			// 95 modules, a gap of 9 and the add-on's 47 share the width.
			Assert.Equal(module * (95 + 12) / (95 + 9 + 47 + 12), ax.QuietZoneWidth / 6, 3);
			ax.Symbology = enumSYMBOLOGY.QR_Code;
			ax.Barcode = "http://qrcode-demo.example/";
			var qr = (Bitmap)ax.Picture;
			// The two symbologies should give different dark-pixel counts.
			Assert.NotEqual(Dark(upc), Dark(qr));
			Assert.Equal(ax.QuietZoneWidth, ax.QuietZoneHeight);

			ax.UnitOfMeasure = enumUNIT_OF_MEASURE.Unit_Millimeter;
			// 2.5 inches is 63.5 mm, so the picture keeps its physical width when the unit
			// changes.
			Assert.Equal(63.5f, ax.PictureWidth, 3);
			ax.Symbology = enumSYMBOLOGY.Code_11;
			// After switching to Code_11 with this data, the test expects no barcode width.
			Assert.Equal(0f, ax.BarcodeWidth);
		}
	}

	/// <summary>
	/// Samples every seventh pixel in each direction and counts those with brightness below 0.5,
	/// which gives a cheap fingerprint of a picture.
	/// </summary>
	static int Dark(Bitmap b)
	{
		int dark = 0;
		for (int x = 0; x < b.Width; x += 7)
			for (int y = 0; y < b.Height; y += 7)
				if (b.GetPixel(x, y).GetBrightness() < 0.5f)
					dark++;
		return dark;
	}

	[Fact]
	public void AClickAndAMouseDownOnTheBarcodeComeBackAsEvents()
	{
		using (var form = new Form())
		{
			var ax = Hosted(form);
			int clicks = 0, providerClicks = 0;
			_IWizEvents_MouseDownEvent down = null;
			ax.ClickEvent += (sender, e) => { Assert.Same(ax, sender); clicks++; };
			ax.MouseDownEvent += (sender, e) => down = e;
			// As the runtime does for a COM object: the provider that _IWizEvents_Event names, over the control.
			var provider = typeof(_IWizEvents_Event).GetCustomAttributes(typeof(System.Runtime.InteropServices.ComEventInterfaceAttribute), false)
				.Cast<System.Runtime.InteropServices.ComEventInterfaceAttribute>().Single().EventProvider;
			// Builds the provider through its nonpublic constructor over the OCX object, so the
			// Click counted here arrives by the COM event path and not through the wrapper.
			var events = (_IWizEvents_Event)Activator.CreateInstance(provider, System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic, null, new[] { ax.GetOcx() }, null);
			events.Click += () => providerClicks++;

			Click(ax, 30, 40);
			// Waits until both handlers have run, for at most the default 3 seconds.
			Pump(() => clicks > 0 && providerClicks > 0);

			Assert.Equal(1, clicks);
			Assert.Equal(1, providerClicks);
			Assert.Equal(1, down.button);
			// The event carries client coordinates, the same ones that were passed to Click.
			Assert.Equal(new Point(30, 40), new Point(down.x, down.y));
		}
	}

	[Fact]
	public void ShowPropertiesOpensAGridOverTheControlsBarcodeProperties()
	{
		using (var form = new Form())
		{
			var ax = Hosted(form);
			PropertyGrid grid = null;
			EventHandler idle = null;
			// ShowProperties only returns once its dialog closes, so the dialog is found and
			// closed from an idle handler.
			idle = (sender, e) =>
			{
				var dialog = Application.OpenForms.Cast<Form>().LastOrDefault(f => f != form);
				if (dialog == null)
					return;
				// The handler unsubscribes first so that it acts on only one dialog.
				Application.Idle -= idle;
				grid = dialog.Controls.OfType<PropertyGrid>().Single();
				dialog.Close();
			};
			Application.Idle += idle;
			ax.ShowProperties();
			Assert.Same(ax.GetOcx(), grid.SelectedObject);
			var shown = TypeDescriptor.GetProperties(grid.SelectedObject);
			// The grid is over the OCX object and not the control, so Control's Text property is
			// absent.
			Assert.Null(shown["Text"]); // the barcode properties alone
			shown["Barcode"].SetValue(grid.SelectedObject, "987654");
			Assert.Equal("987654", ax.Barcode);
		}
	}
}
