/*
 * Drives a licensed button control through real window messages sent straight into its WndProc,
 * and through PreProcessMessage for form-level keys, then checks click counts, events and drawn
 * pixels. Each test builds a new 300×200 form with a text box that can take focus away from the
 * button; Add places one 100×30 button at the origin. Face renders the button to a bitmap so the
 * pixel helpers can find the border, image and text. The licence context is static state shared by
 * all tests, so test parallelism is turned off.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Pelvatra.PowerTouch;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Pelvatra.PowerTouch.Tests
{
	/// <summary>A licence context that holds a saved run-time key, as a licensed build carries.</summary>
	class KeyHoldingContext : LicenseContext
	{
		public override string GetSavedLicenseKey(Type type, Assembly resourceAssembly) { return "test-key"; }
	}

	public class PowerButtonTests : IDisposable
	{
		const int WM_KEYDOWN = 0x100, WM_KEYUP = 0x101, WM_SYSCHAR = 0x106, WM_MOUSEMOVE = 0x200,
			WM_LBUTTONDOWN = 0x201, WM_LBUTTONUP = 0x202;
		readonly Form form;
		readonly TextBox other;

		public PowerButtonTests()
		{
			// The context has to be in place before any button is built, since construction checks
			// the licence.
			LicenseManager.CurrentContext = new KeyHoldingContext();
			form = new Form { ClientSize = new Size(300, 200) };
			other = new TextBox { Location = new Point(150, 150) };
			form.Controls.Add(other);
		}

		public void Dispose() { form.Dispose(); }

		/// <summary>
		/// Sounds are turned off, and the border colour set here is the one the face test reads
		/// back at the left edge.
		/// </summary>
		PowerButton Add(string text)
		{
			// Set as ZalleVo's designer files set their buttons.
			PowerButton btn = new PowerButton();
			btn.Location = new Point(0, 0);
			btn.Size = new Size(100, 30);
			btn.Text = text;
			btn.BorderColor = Color.FromArgb(0, 60, 116);
			btn.ClickSound = PowerButtonEnum.asdClickSound.None;
			btn.MouseInSound = PowerButtonEnum.asdClickSound.None;
			btn.XPColorScheme = PowerButtonEnum.asdXPColorScheme.Blue;
			form.Controls.Add(btn);
			return btn;
		}

		/// <summary>
		/// One DoEvents pass handles pending messages so the form is shown and painted.
		/// </summary>
		void Show() { form.Show(); Application.DoEvents(); }

		static void Send(Control c, int msg, int wParam, int x = 0, int y = 0)
		{
			// Packs y into the high word and x into the low 16 bits of lParam, so x 10, y 10 gives
			// 0x000A000A. Calling WndProc by reflection handles the message at once, so the counts
			// can be checked on the next line.
			Message m = Message.Create(c.Handle, msg, new IntPtr(wParam), new IntPtr((y << 16) | (x & 0xFFFF)));
			typeof(Control).GetMethod("WndProc", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(c, new object[] { m });
		}

		static void Click(Control c) { Send(c, WM_LBUTTONDOWN, 1, 10, 10); Send(c, WM_LBUTTONUP, 0, 10, 10); }

		static void Key(Control c, Keys k) { Send(c, WM_KEYDOWN, (int)k); Send(c, WM_KEYUP, (int)k); }

		/// <summary>
		/// Returns true when the message was consumed on the way to the control, which is the path
		/// where AcceptButton, CancelButton and Alt mnemonics act.
		/// </summary>
		static bool PreProcess(Control c, int msg, int wParam)
		{
			Message m = Message.Create(c.Handle, msg, new IntPtr(wParam), IntPtr.Zero);
			return c.PreProcessMessage(ref m);
		}

		static Bitmap Face(Control c)
		{
			Bitmap b = new Bitmap(c.Width, c.Height);
			c.DrawToBitmap(b, new Rectangle(0, 0, c.Width, c.Height));
			return b;
		}

		static bool Same(Bitmap a, Bitmap b)
		{
			for (int x = 0; x < a.Width; x++)
				for (int y = 0; y < a.Height; y++)
					if (a.GetPixel(x, y) != b.GetPixel(x, y)) return false;
			return true;
		}

		/// <summary>Leftmost column holding a pixel that matches the test, -1 if none.</summary>
		static int Leftmost(Bitmap b, Func<Color, bool> test)
		{
			for (int x = 0; x < b.Width; x++)
				for (int y = 0; y < b.Height; y++)
					if (test(b.GetPixel(x, y))) return x;
			return -1;
		}

		/// <summary>
		/// The thresholds match the solid red test image and dark text pixels, with room for
		/// smoothing at the edges.
		/// </summary>
		static bool IsRed(Color c) { return c.R > 200 && c.G < 60 && c.B < 60; }
		static bool IsDark(Color c) { return c.R < 90 && c.G < 90 && c.B < 90; }

		[Fact]
		public void WithoutLicenceNewIsRefused()
		{
			// A plain context holds no saved keys, so construction has to fail.
			LicenseManager.CurrentContext = new LicenseContext();
			Assert.Throws<LicenseException>(() => new PowerButton());
		}

		[Fact]
		public void MouseSpaceEnterMnemonicAndPerformClickEachClickOnce()
		{
			PowerButton btn = Add("&Go");
			form.AcceptButton = btn;
			int clicks = 0;
			btn.Click += delegate { clicks++; };
			Show();

			Click(btn);
			Assert.Equal(1, clicks);
			Key(btn, Keys.Space);
			Assert.Equal(2, clicks);
			other.Focus();
			// Enter is pre-processed on the text box, so the press comes from the form's
			// AcceptButton, not the button's own key handling.
			Assert.True(PreProcess(other, WM_KEYDOWN, (int)Keys.Enter));
			Assert.Equal(3, clicks);
			// WM_SYSCHAR with 'g' is the Alt mnemonic for the ampersand in "&Go".
			Assert.True(PreProcess(other, WM_SYSCHAR, 'g'));
			Assert.Equal(4, clicks);
			btn.PerformClick();
			Assert.Equal(5, clicks);
			form.AcceptButton = null;
			btn.Focus();
			// With AcceptButton cleared, Enter must reach the focused button itself.
			Assert.True(PreProcess(btn, WM_KEYDOWN, (int)Keys.Enter));
			Assert.Equal(6, clicks);
		}

		[Fact]
		public void DisabledOrInactiveButtonRaisesNoClick()
		{
			PowerButton btn = Add("&Go");
			form.AcceptButton = btn;
			int clicks = 0;
			btn.Click += delegate { clicks++; };
			Show();
			foreach (bool disable in new[] { true, false })
			{
				// First pass disabled, second enabled but inactive; the count must stay zero
				// through both.
				if (disable) btn.Enabled = false; else { btn.Enabled = true; btn.Active = false; }
				Click(btn);
				Key(btn, Keys.Space);
				PreProcess(other, WM_KEYDOWN, (int)Keys.Enter);
				PreProcess(other, WM_SYSCHAR, 'g');
				btn.PerformClick();
				Assert.Equal(0, clicks);
			}
		}

		[Fact]
		public void DialogResultClosesModalForm()
		{
			// As ftpTransfer: the form's CancelButton carries DialogResult.Cancel, Escape presses it.
			PowerButton btn = Add("Cancel");
			btn.DialogResult = DialogResult.Cancel;
			form.CancelButton = btn;
			// If Escape never closes the dialog, the timer ends it after five seconds with Abort,
			// so the test fails instead of hanging.
			var safety = new System.Windows.Forms.Timer { Interval = 5000 };
			safety.Tick += delegate { safety.Stop(); form.DialogResult = DialogResult.Abort; };
			// Escape is sent once the form is shown, so the modal loop is already running.
			form.Shown += delegate { safety.Start(); PreProcess(other, WM_KEYDOWN, (int)Keys.Escape); };
			Assert.Equal(DialogResult.Cancel, form.ShowDialog());
			safety.Dispose();
		}

		[Fact]
		public void FacePaintsTextImageBorderAndGradientPerState()
		{
			PowerButton btn = Add("MMMM");
			Bitmap img = new Bitmap(8, 8);
			using (Graphics g = Graphics.FromImage(img)) g.Clear(Color.Red);
			btn.Image = img;
			btn.ImageAlign = ContentAlignment.MiddleLeft;
			Show();

			Bitmap normal = Face(btn);
			// Pixel (0,15) is the middle of the left edge, which must be the border colour.
			Assert.Equal(Color.FromArgb(0, 60, 116).ToArgb(), normal.GetPixel(0, 15).ToArgb());
			Assert.True(Leftmost(normal, IsRed) >= 0, "image");
			// Text must start between 20 and 80, to the right of the image at the left edge.
			Assert.InRange(Leftmost(normal, IsDark), 20, 80);
			// A pixel near the top and one near the bottom differ, showing a vertical gradient.
			Assert.NotEqual(normal.GetPixel(50, 3), normal.GetPixel(50, 26));

			Send(btn, WM_MOUSEMOVE, 0, 50, 15);
			Bitmap hover = Face(btn);
			Send(btn, WM_LBUTTONDOWN, 1, 50, 15);
			Bitmap pressed = Face(btn);
			Send(btn, WM_LBUTTONUP, 0, 50, 15);
			btn.Enabled = false;
			Bitmap disabled = Face(btn);
			// Every pair of states must give a different face.
			Assert.False(Same(normal, hover), "hover");
			Assert.False(Same(normal, pressed), "pressed");
			Assert.False(Same(hover, pressed), "pressed vs hover");
			Assert.False(Same(normal, disabled), "disabled");
		}

		[Fact]
		public void ToggleButtonFlipsOnEachClickAndRaisesButtonToggled()
		{
			PowerButton btn = Add("Toggle");
			btn.ToggleButton = true;
			string seen = "";
			btn.ButtonToggled += (s, state) => seen += state ? "1" : "0";
			Show();
			Click(btn);
			Assert.True(btn.GetToggleState());
			Click(btn);
			Key(btn, Keys.Space);
			// Two clicks and Space flip the state three times: on, off, on.
			Assert.Equal("101", seen);
			Assert.True(btn.GetToggleState());
		}

		[Fact]
		public void HeldButtonRaisesWhileMouseDownAfterGracePeriodUntilReleased()
		{
			PowerButton btn = Add("Hold");
			int ticks = 0;
			btn.WhileMouseDown += s => ticks++;
			Show();
			Send(btn, WM_LBUTTONDOWN, 1, 10, 10);
			DateTime start = DateTime.Now;
			while (DateTime.Now - start < TimeSpan.FromMilliseconds(300)) Application.DoEvents();
			// No event in the first 300 ms; at least two by one second; none after release.
			Assert.Equal(0, ticks);
			while (DateTime.Now - start < TimeSpan.FromMilliseconds(1000)) Application.DoEvents();
			Assert.True(ticks >= 2, ticks.ToString());
			Send(btn, WM_LBUTTONUP, 0, 10, 10);
			int held = ticks;
			start = DateTime.Now;
			while (DateTime.Now - start < TimeSpan.FromMilliseconds(300)) Application.DoEvents();
			Assert.Equal(held, ticks);
		}

		[Fact]
		public void MenuPartDropsMenuOfItemsAndChoosingRaisesItsClick()
		{
			PowerButton btn = Add("Menu");
			btn.Menu = true;
			PowerButtonMenuItem one = new PowerButtonMenuItem("One"), two = new PowerButtonMenuItem("Two");
			btn.MenuItems.Add(one);
			btn.MenuItems.Add(two);
			int chosen = 0, clicks = 0;
			two.Click += delegate { chosen++; };
			btn.Click += delegate { clicks++; };
			ContextMenu dropped = null;
			// The menu runs a modal loop: the choice is made from another thread through BeginInvoke.
			MethodInvoker pick = delegate
			{
				// Index 1 is the "Two" item, read from the private drop menu field.
				dropped = (ContextMenu)typeof(PowerButton).GetField("m_cmDropMenu", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(btn);
				dropped.MenuItems[1].PerformClick();
				// Hiding the menu ends its modal loop, so the mouse-up Send below can return.
				typeof(ContextMenu).GetMethod("Hide", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(dropped, null);
			};
			bool droppedEvent = false;
			btn.MenuDropped += (s, state) =>
			{
				if (!state) return;
				droppedEvent = true;
				// The thread waits so the menu is up, then BeginInvoke queues the choice on the UI
				// thread, which the menu's modal loop runs.
				new Thread(() => { Thread.Sleep(300); btn.BeginInvoke(pick); }).Start();
			};
			Show();

			// x 95 of the 100-wide button is at its right edge; clicks stays 0, so the button's
			// own Click is not raised.
			Send(btn, WM_LBUTTONDOWN, 1, 95, 15);
			Send(btn, WM_LBUTTONUP, 0, 95, 15);
			Assert.True(droppedEvent);
			Assert.Equal(new[] { "One", "Two" }, new[] { dropped.MenuItems[0].Text, dropped.MenuItems[1].Text });
			Assert.Equal(1, chosen);
			Assert.Equal(0, clicks);
		}

		[Fact]
		public void HyperlinkModeOpensHyperlinkAddress()
		{
			string dir = Path.Combine(Path.GetTempPath(), "pbtest" + Guid.NewGuid().ToString("N"));
			Directory.CreateDirectory(dir);
			string script = Path.Combine(dir, "open.sh"), mark = Path.Combine(dir, "opened");
			// The script only creates a marker file, so the test can see that the address was run;
			// it needs sh and chmod.
			File.WriteAllText(script, "#!/bin/sh\ntouch '" + mark + "'\n");
			System.Diagnostics.Process.Start("chmod", "+x " + script).WaitForExit();

			PowerButton btn = Add("Link");
			btn.Hyperlink = true;
			btn.HyperlinkAddress = script;
			Show();
			btn.PerformClick();
			// Polls up to 50 times 100 ms, five seconds in all.
			for (int i = 0; i < 50 && !File.Exists(mark); i++) Thread.Sleep(100);
			Assert.True(File.Exists(mark));
			Directory.Delete(dir, true);
		}

		[Fact]
		public void TooltipTextIsTheControlsTooltip()
		{
			PowerButton btn = Add("Tip");
			btn.TooltipText = "Delete the currently selected color";
			ToolTip tip = (ToolTip)typeof(PowerButton).GetField("m_tooltip", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(btn);
			Assert.Equal("Delete the currently selected color", tip.GetToolTip(btn));
			Assert.Equal("Delete the currently selected color", btn.TooltipText);
			bool entered = false;
			btn.MouseEnter += delegate { entered = true; };
			// Xvfb has no window manager to make the form active, which Mono's tips wait for otherwise.
			tip.ShowAlways = true;
			Show();
			Cursor.Position = btn.PointToScreen(new Point(10, 10));
			// Visible is not public on ToolTip, so it is read by reflection.
			PropertyInfo shown = typeof(ToolTip).GetProperty("Visible", BindingFlags.Instance | BindingFlags.NonPublic);
			for (int i = 0; i < 50 && !(bool)shown.GetValue(tip); i++) { Application.DoEvents(); Thread.Sleep(100); }
			Assert.True(entered);
			Assert.True((bool)shown.GetValue(tip));
		}

		[Fact]
		public void MarginsAndAlignmentsPlaceTextAndImage()
		{
			PowerButton btn = Add("");
			Bitmap img = new Bitmap(8, 8);
			using (Graphics g = Graphics.FromImage(img)) g.Clear(Color.Red);
			btn.Image = img;
			Show();

			// An 8-pixel image centred in 100 pixels starts at 46; the range allows for rounding.
			Assert.InRange(Leftmost(Face(btn), IsRed), 40, 52);
			btn.ImageAlign = ContentAlignment.MiddleLeft;
			// Left-aligned, the image starts at 6, the default left margin.
			Assert.Equal(6, Leftmost(Face(btn), IsRed));
			btn.ImageMargins = "20;6;6;6";
			// The first margin field is the left margin.
			Assert.Equal(20, Leftmost(Face(btn), IsRed));
			btn.ImageAlign = ContentAlignment.MiddleRight;
			// Right-aligned, the image ends at the third margin field, 6: 100 - 6 - 8 = 86.
			Assert.Equal(100 - 6 - 8, Leftmost(Face(btn), IsRed));

			btn.Image = null;
			btn.Text = "MMMM";
			int centred = Leftmost(Face(btn), IsDark);
			// A right text margin of 46 instead of 6 narrows the text area by 40, shifting centred
			// text about 20 pixels left.
			btn.TextMargins = "6;6;46;6";
			Assert.True(Leftmost(Face(btn), IsDark) < centred - 10);
		}
	}
}
