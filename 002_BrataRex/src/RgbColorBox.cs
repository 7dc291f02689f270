/*
 * Provides a small WinForms control that shows a color's red, green and blue bytes in three
 * bordered labels, with a button that copies them as comma-separated text, plus GDI helpers that
 * draw lines and rectangles in NOT-XOR mode. Setting Value stores the color and rewrites the value
 * labels; StringValue and the clipboard copy read those labels back. The constructor creates the
 * children, lays them out in InitComponents, then adds them and wires the button's Click.
 * XorDrawing borrows a device context, selects a temporary pen, draws, then restores and frees
 * everything before releasing the context.
 */
using System;
namespace BrataRex
{
	internal class RgbColorBox : System.Windows.Forms.Control
	{
		private System.ComponentModel.Container components;

		private System.Windows.Forms.Label RedLabel;

		private System.Windows.Forms.Label GreenLabel;

		private System.Windows.Forms.Label BlueLabel;

		private System.Windows.Forms.Label RedValue;

		private System.Windows.Forms.Label GreenValue;

		private System.Windows.Forms.Label BlueValue;

		private CopyButton ButtonCopy;

		/// <summary>
		/// Starts as Black, matching the "0" text the value labels get in InitComponents; only the
		/// Value setter changes it.
		/// </summary>
		private System.Drawing.Color InternalColor;

		private bool showButton;

		public RgbColorBox()
		{
			components = null;
			RedLabel = new System.Windows.Forms.Label();
			GreenLabel = new System.Windows.Forms.Label();
			BlueLabel = new System.Windows.Forms.Label();
			RedValue = new System.Windows.Forms.Label();
			GreenValue = new System.Windows.Forms.Label();
			BlueValue = new System.Windows.Forms.Label();
			ButtonCopy = new CopyButton();
			InternalColor = System.Drawing.Color.Black;
			showButton = true;
			// Layout runs before the children are added, so each one is positioned from its sizes
			// alone.
			InitComponents();
			base.Controls.Add(RedLabel);
			base.Controls.Add(GreenLabel);
			base.Controls.Add(BlueLabel);
			base.Controls.Add(RedValue);
			base.Controls.Add(GreenValue);
			base.Controls.Add(BlueValue);
			base.Controls.Add(ButtonCopy);
			ButtonCopy.Click += new System.EventHandler(OnButtonCopyClick);
		}

		/// <summary>
		/// Each control is placed at the Right edge of the one before it, so resizing one shifts
		/// all later ones. Traced: R label 0–14, R value 14–38, G label 40–54, G value 54–78, B
		/// label 80–94, B value 94–118, button 122–140, so the control's width becomes 140.
		/// </summary>
		private void InitComponents()
		{
			RedLabel.Location = new System.Drawing.Point(0, 1);
			RedLabel.Size = new System.Drawing.Size(14, 16);
			RedLabel.Text = "R:";
			RedLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 7f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)204);
			RedValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			RedValue.Location = new System.Drawing.Point(RedLabel.Right, 0);
			RedValue.Size = new System.Drawing.Size(24, 16);
			RedValue.BackColor = System.Drawing.Color.White;
			RedValue.Text = "0";
			RedValue.ForeColor = System.Drawing.Color.Indigo;
			RedValue.Font = new System.Drawing.Font("Microsoft Sans Serif", 7.5f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)204);
			GreenLabel.Location = new System.Drawing.Point(RedValue.Right + 2, 1);
			GreenLabel.Size = new System.Drawing.Size(14, 16);
			GreenLabel.Text = "G:";
			GreenLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 7f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)204);
			GreenValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			GreenValue.Location = new System.Drawing.Point(GreenLabel.Right, 0);
			GreenValue.Size = new System.Drawing.Size(24, 16);
			GreenValue.BackColor = System.Drawing.Color.White;
			GreenValue.Text = "0";
			GreenValue.ForeColor = System.Drawing.Color.Indigo;
			GreenValue.Font = new System.Drawing.Font("Microsoft Sans Serif", 7.5f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)204);
			BlueLabel.Location = new System.Drawing.Point(GreenValue.Right + 2, 1);
			BlueLabel.Size = new System.Drawing.Size(14, 16);
			BlueLabel.Text = "B:";
			BlueLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 7f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)204);
			BlueValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			BlueValue.Location = new System.Drawing.Point(BlueLabel.Right, 0);
			BlueValue.Size = new System.Drawing.Size(24, 16);
			BlueValue.BackColor = System.Drawing.Color.White;
			BlueValue.Text = "0";
			BlueValue.ForeColor = System.Drawing.Color.Indigo;
			BlueValue.Font = new System.Drawing.Font("Microsoft Sans Serif", 7.5f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)204);
			ButtonCopy.Location = new System.Drawing.Point(BlueValue.Right + 4, 0);
			ButtonCopy.Size = new System.Drawing.Size(18, 16);
			// The bitmap is read as an embedded resource located through this type's assembly and
			// namespace, so the resource name must match.
			System.Drawing.Bitmap image = new System.Drawing.Bitmap(GetType(), "CopyBitmap.bmp");
			ButtonCopy.ButtonImage = image;
			base.Width = ButtonCopy.Right;
			// The control itself takes no focus; keyboard focus goes only to the copy button,
			// whose tab settings the TabStop and TabIndex properties below forward to.
			base.TabStop = false;
		}

		protected void OnButtonCopyClick(object sender, System.EventArgs e)
		{
			ContentToClipBoard();
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Copies the label text, not InternalColor, so the result is whatever the labels currently
		/// show.
		/// </summary>
		public void ContentToClipBoard()
		{
			System.Windows.Forms.Clipboard.SetDataObject(StringValue);
		}

		/// <summary>
		/// Example: after Value is set to a color with R=255, G=128, B=0 this returns "255,128,0".
		/// </summary>
		public string StringValue => RedValue.Text + "," + GreenValue.Text + "," + BlueValue.Text;

		/// <summary>
		/// Setters apply to all three caption labels, while getters read only the red one, so they
		/// hold only while the three are set together.
		/// </summary>
		public System.Drawing.Color StaticForeColor
		{
			get
			{
				return RedLabel.ForeColor;
			}
			set
			{
				RedLabel.ForeColor = value;
				GreenLabel.ForeColor = value;
				BlueLabel.ForeColor = value;
			}
		}

		public System.Drawing.Color StaticBackColor
		{
			get
			{
				return RedLabel.BackColor;
			}
			set
			{
				RedLabel.BackColor = value;
				GreenLabel.BackColor = value;
				BlueLabel.BackColor = value;
			}
		}

		public System.Drawing.Font StaticFont
		{
			get
			{
				return RedLabel.Font;
			}
			set
			{
				RedLabel.Font = value;
				GreenLabel.Font = value;
				BlueLabel.Font = value;
			}
		}

		public System.Drawing.Color EditForeColor
		{
			get
			{
				return RedValue.ForeColor;
			}
			set
			{
				RedValue.ForeColor = value;
				GreenValue.ForeColor = value;
				BlueValue.ForeColor = value;
			}
		}

		public System.Drawing.Color EditBackColor
		{
			get
			{
				return RedValue.BackColor;
			}
			set
			{
				RedValue.BackColor = value;
				GreenValue.BackColor = value;
				BlueValue.BackColor = value;
			}
		}

		public System.Drawing.Font EditFont
		{
			get
			{
				return RedValue.Font;
			}
			set
			{
				RedValue.Font = value;
				GreenValue.Font = value;
				BlueValue.Font = value;
			}
		}

		/// <summary>
		/// Alpha is stored in InternalColor but never shown or copied; only R, G and B reach the
		/// labels.
		/// </summary>
		public System.Drawing.Color Value
		{
			get
			{
				return InternalColor;
			}
			set
			{
				InternalColor = value;
				RedValue.Text = InternalColor.R.ToString();
				GreenValue.Text = InternalColor.G.ToString();
				BlueValue.Text = InternalColor.B.ToString();
			}
		}

		public ColorRGB ValueRGB => new ColorRGB(InternalColor.R, InternalColor.G, InternalColor.B);

		/// <summary>
		/// Width tracks visibility: 140 with the button shown, 118 (BlueValue.Right) without it, so
		/// the control never reserves space for a hidden button.
		/// </summary>
		public bool ShowCopyButton
		{
			get
			{
				return showButton;
			}
			set
			{
				showButton = value;
				ButtonCopy.Visible = value;
				base.Width = ((!showButton) ? BlueValue.Right : ButtonCopy.Right);
				Invalidate();
			}
		}

		public System.Windows.Forms.BorderStyle DesignStyle
		{
			get
			{
				return RedValue.BorderStyle;
			}
			// Only FixedSingle borders give the button a flat look; every other style, including
			// None, draws it as a normal raised button.
			set
			{
				RedValue.BorderStyle = value;
				GreenValue.BorderStyle = value;
				BlueValue.BorderStyle = value;
				switch (value)
				{
				case System.Windows.Forms.BorderStyle.FixedSingle:
					ButtonCopy.DefaultState = System.Windows.Forms.ButtonState.Flat;
					break;
				default:
					ButtonCopy.DefaultState = System.Windows.Forms.ButtonState.Normal;
					break;
				}
				ButtonCopy.Invalidate();
			}
		}

		/// <summary>
		/// Hides Control.TabStop; code holding this object as a Control reaches the base property
		/// instead, which InitComponents sets to false.
		/// </summary>
		public bool TabStop
		{
			get
			{
				return ButtonCopy.TabStop;
			}
			set
			{
				ButtonCopy.TabStop = value;
			}
		}

		public int TabIndex
		{
			get
			{
				return ButtonCopy.TabIndex;
			}
			set
			{
				ButtonCopy.TabIndex = value;
			}
		}
	}
}
namespace BrataRex
{
	internal partial class UserNativeMethods
	{
	}
}
namespace BrataRex
{
	internal partial class GdiNativeMethods
	{
		public const int SRCCOPY = 13369376;

		public enum DrawingMode
		{
			R2_NOTXORPEN = 10
		}

		[System.Runtime.InteropServices.DllImport("gdi32.dll")]
		public static extern int StretchBlt(IntPtr hdcDest, int xDest, int yDest, int wDest, int hDest, IntPtr hdcSrc, int xSrc, int ySrc, int wSrc, int hSrc, int rop);

		[System.Runtime.InteropServices.DllImport("gdi32.dll")]
		public static extern bool Rectangle(IntPtr hDC, int left, int top, int right, int bottom);

		[System.Runtime.InteropServices.DllImport("gdi32.dll")]
		public static extern int SetROP2(IntPtr hDC, int fnDrawMode);

		[System.Runtime.InteropServices.DllImport("gdi32.dll")]
		public static extern bool MoveToEx(IntPtr hDC, int x, int y, ref System.Drawing.Point p);

		[System.Runtime.InteropServices.DllImport("gdi32.dll")]
		public static extern bool LineTo(IntPtr hdc, int x, int y);

		[System.Runtime.InteropServices.DllImport("gdi32.dll")]
		public static extern IntPtr CreatePen(int fnPenStyle, int nWidth, int crColor);
	}
}
namespace BrataRex
{
	internal class XorDrawing
	{
		/// <summary>
		/// Receives the previous current position from MoveToEx; its value is never read, and it is
		/// shared by every call.
		/// </summary>
		private static System.Drawing.Point TempPoint;

		/// <summary>
		/// GDI colors put red in the low byte and blue in the high byte, so red and blue are
		/// swapped, green stays and alpha is dropped. Example: 0xFF112233 gives 0x11 | 0x2200 |
		/// 0x330000 = 0x00332211.
		/// </summary>
		private static int ArgbToColorRef(int argb)
		{
			return ((argb >> 16) & 0xFF) | (0xFF00 & argb) | ((0xFF & argb) << 16);
		}

		/// <summary>
		/// Under NOT-XOR each pixel becomes the inverse of pen XOR screen, so drawing the same
		/// rectangle twice with the same pen restores the original pixels; this lets a rubber-band
		/// frame be erased by redrawing it.
		/// </summary>
		public static void DrawXORRectangle(System.Drawing.Graphics graphics, System.Drawing.Pen pen, System.Drawing.Rectangle rectangle)
		{
			IntPtr hdc = graphics.GetHdc();
			// The dash style's integer value is passed directly as the GDI pen style, and the
			// width is truncated to a whole number.
			IntPtr hObj = GdiNativeMethods.CreatePen((int)pen.DashStyle, (int)pen.Width, ArgbToColorRef(pen.Color.ToArgb()));
			IntPtr oldObj = GdiNativeMethods.SelectObject(hdc, hObj);
			GdiNativeMethods.SetROP2(hdc, (int)GdiNativeMethods.DrawingMode.R2_NOTXORPEN);
			// GDI fills the interior with whatever brush is selected in the device context, since
			// only the pen is replaced here.
			GdiNativeMethods.Rectangle(hdc, rectangle.Left, rectangle.Top, rectangle.Right, rectangle.Bottom);
			// The old object must be selected back before the pen is deleted, because a pen still
			// selected into a context cannot be freed.
			GdiNativeMethods.SelectObject(hdc, oldObj);
			GdiNativeMethods.DeleteObject(hObj);
			// The Graphics cannot be used for drawing until the context is released, so this must
			// run last.
			graphics.ReleaseHdc(hdc);
		}

		public static void DrawXORLine(System.Drawing.Graphics graphics, System.Drawing.Pen pen, int x, int y, int x2, int y2)
		{
			IntPtr hdc = graphics.GetHdc();
			IntPtr hObj = GdiNativeMethods.CreatePen((int)pen.DashStyle, (int)pen.Width, ArgbToColorRef(pen.Color.ToArgb()));
			IntPtr oldObj = GdiNativeMethods.SelectObject(hdc, hObj);
			GdiNativeMethods.SetROP2(hdc, (int)GdiNativeMethods.DrawingMode.R2_NOTXORPEN);
			// The start point is set separately because LineTo draws from the current position to
			// (x2, y2).
			GdiNativeMethods.MoveToEx(hdc, x, y, ref TempPoint);
			GdiNativeMethods.LineTo(hdc, x2, y2);
			GdiNativeMethods.SelectObject(hdc, oldObj);
			GdiNativeMethods.DeleteObject(hObj);
			graphics.ReleaseHdc(hdc);
		}
	}
}
namespace BrataRex
{
	public enum PickModes
	{
		pmManual,
		pmTimer,
		pmDragging
	}
}
