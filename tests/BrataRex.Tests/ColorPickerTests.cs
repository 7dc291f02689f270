/*
 * Checks a colour picker control on a real, shown form: construction is refused without a saved
 * licence key, and with one the tests pick a colour by setting it, by dragging from its swatch, or
 * by a timer that samples under the cursor, and read the text each panel shows. Each test of the
 * second class builds a fresh form in its constructor and disposes it afterwards, and moves the
 * real cursor, so the tests must run one at a time.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using BrataRex;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class ColorPickerLicenceTests
{
	[Fact]
	public void WithoutSavedKeyConstructionIsRefused()
	{
		LicenseManager.CurrentContext = null; // the run-time context as shipped: no saved keys
		Assert.Throws<LicenseException>(() => new ColorPicker());
	}
}

public class ColorPickerTests : IDisposable
{
	/// <summary>
	/// Returns a key for the picker type only, so only that control passes its licence check.
	/// </summary>
	class KeyContext : LicenseContext
	{
		public override string GetSavedLicenseKey(Type type, Assembly resourceAssembly)
			=> type == typeof(ColorPicker) ? "test key" : null;
	}

	static readonly Color Orange = Color.FromArgb(255, 102, 51);
	static readonly Color Blue = Color.FromArgb(0, 128, 255);
	readonly Form form = new Form();
	readonly Panel target = new Panel();
	readonly ColorPicker picker;

	public ColorPickerTests()
	{
		LicenseManager.CurrentContext = new KeyContext();
		picker = new ColorPicker();
		picker.Location = new Point(0, 0);
		target.BackColor = Blue;
		// The blue panel sits below the picker; the form is placed by hand at a fixed screen spot,
		// so screen points over the panel are known and repeatable.
		target.SetBounds(0, 120, 100, 60);
		form.StartPosition = FormStartPosition.Manual;
		form.SetBounds(100, 100, 300, 250);
		form.Controls.Add(picker);
		form.Controls.Add(target);
		form.Show();
		// Lets the form paint before any test reads screen pixels.
		Pump(300);
	}

	public void Dispose() => form.Dispose();

	/// <summary>
	/// Runs the message loop until ms have passed or done returns true; with no done it always runs
	/// the full time.
	/// </summary>
	static void Pump(int ms, Func<bool> done = null)
	{
		DateTime end = DateTime.Now.AddMilliseconds(ms);
		while (DateTime.Now < end && !(done?.Invoke() ?? false))
		{
			Application.DoEvents();
			System.Threading.Thread.Sleep(10);
		}
	}

	Point TargetPoint => target.PointToScreen(new Point(20, 20));

	/// <summary>
	/// The event args carry fixed coordinates, so the control learns the screen point only from
	/// Cursor.Position.
	/// </summary>
	static void Mouse(Control c, string handler, Point screen)
	{
		Cursor.Position = screen;
		typeof(Control).GetMethod(handler, BindingFlags.NonPublic | BindingFlags.Instance)
			.Invoke(c, new object[] { new MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0) });
	}

	[Fact]
	public void PickedColorShowsInEveryPanel()
	{
		picker.PickedColor = Orange;
		Assert.Equal("#FF6633", picker.PickedColorHTML);
		// Orange is 255,102,51; HTML keeps R,G,B order, HEX reverses the bytes to 33,66,FF. HSV:
		// max 255 gives V 100, (255-51)/255 gives S 80, (102-51)/204*60 gives H 15. CMYK: K 0, M
		// 1-102/255 = 60, Y 1-51/255 = 80.
		Assert.Equal("0x3366FF", picker.PickedColorHEX);
		Assert.Equal("255,102,51", picker.PickedColorRGB.ToString());
		Assert.Equal("15,80,100", picker.PickedColorHSV.ToString());
		Assert.Equal("0,60,80,0", picker.PickedColorCMYK.ToString());
	}

	[Fact]
	public void DragFromSwatchPicksPixelUnderCursor()
	{
		Control swatch = picker.Controls[0];
		Mouse(swatch, "OnMouseDown", swatch.PointToScreen(new Point(10, 10)));
		Mouse(swatch, "OnMouseMove", TargetPoint);
		Mouse(swatch, "OnMouseUp", TargetPoint);
		Assert.Equal(Blue.ToArgb(), picker.PickedColor.ToArgb());
		Assert.Equal(TargetPoint, picker.PickCoordinates);
		Assert.Equal("#0080FF", picker.PickedColorHTML);
	}

	[Fact]
	public void TimerModeSamplesUnderCursor()
	{
		Cursor.Position = TargetPoint;
		picker.TimerInterval = 20;
		picker.PickMode = PickModes.pmTimer;
		Pump(1000, () => picker.PickedColor.ToArgb() == Blue.ToArgb());
		Assert.Equal(Blue.ToArgb(), picker.PickedColor.ToArgb());
		Assert.Equal(TargetPoint, picker.PickCoordinates);
	}

	[Fact]
	public void CopyButtonPutsPanelValueOnClipboard()
	{
		picker.PickedColor = Orange;
		// Finds the one panel holding a "HEX:" label and presses its only button.
		Control hex = picker.Controls.Cast<Control>().Single(p => p.Controls.Cast<Control>().Any(c => c.Text == "HEX:"));
		hex.Controls.OfType<Button>().Single().PerformClick();
		Assert.Equal("0x3366FF", Clipboard.GetText());
	}
}
