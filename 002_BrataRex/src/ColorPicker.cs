/*
 * Hosts a screen color picker made of a swatch label and six value panels that show the color
 * under the mouse cursor. A sample is taken either while the left button is held after pressing on
 * the swatch (dragging mode) or on each timer tick (timer mode), and every sample goes through
 * SetPickCoordinates. SetPickCoordinates reads one screen pixel with GDI through GetColorAt and
 * pushes the result into the swatch and all panels. The public properties mostly fan one value out
 * to all six panels and read it back from the coordinates panel. AdjustButtons stacks the visible
 * panels beside the swatch and only ever grows the control to fit them.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using BrataRex;
namespace BrataRex
{
	[ToolboxBitmap(typeof(ColorPicker))]
	[LicenseProvider(typeof(Xheo.Licensing.ExtendedLicenseProvider))]
	public class ColorPicker : System.Windows.Forms.Control
	{
		/// <summary>
		/// Only disposed when Dispose is called with disposing true; the timer and child controls
		/// are not added to it.
		/// </summary>
		private System.ComponentModel.Container components = null;
		private Label lblColor;
		private System.Windows.Forms.Timer timer1;
		/// <summary>
		/// Result of LicenseManager.Validate in the constructor, which throws if no license is
		/// granted; it is disposed and cleared in Dispose.
		/// </summary>
		internal System.ComponentModel.License license;
		private PointEditor edCoords;
		private HexColorPicker edHTML;
		private HexColorEditor edHex;
		private RgbColorBox edRGB;
		private HsvColorPicker edHSV;
		private CmykPicker edCMYK;
		/// <summary>
		/// Last color picked or assigned; PickedColor returns it.
		/// </summary>
		private Color m_Color;
		private Border3DStyle m_Border;
		/// <summary>
		/// Chooses whether sampling follows a drag from the swatch or runs on timer ticks.
		/// </summary>
		PickModes m_PickMode;
		/// <summary>
		/// True from a left press on the swatch in dragging mode until the next mouse up; while
		/// set, mouse moves sample the screen.
		/// </summary>
		private bool m_GlobalPick;
		/// <summary>
		/// Every child is created before InitializeComponent, because that method sets properties
		/// on them and wires their events.
		/// </summary>
		public ColorPicker()
		{
			components = null;
			lblColor = new Label();
			timer1 = new Timer();
			edCoords = new PointEditor();
			edHTML = new HexColorPicker();
			edHex = new HexColorEditor();
			edRGB = new RgbColorBox();
			edHSV = new HsvColorPicker();
			edCMYK = new CmykPicker();
			m_Color = Color.Black;
			m_Border = Border3DStyle.Flat;
			m_PickMode = PickModes.pmDragging;
			InitializeComponent();
			this.Controls.Add(lblColor);
			this.Controls.Add(edCoords);
			this.Controls.Add(edHTML);
			this.Controls.Add(edHex);
			this.Controls.Add(edRGB);
			this.Controls.Add(edHSV);
			this.Controls.Add(edCMYK);
			this.SetStyle(ControlStyles.UserMouse, true);
			// Validation runs last, so the children are already built and added if it throws.
			this.license = System.ComponentModel.LicenseManager.Validate(typeof(ColorPicker), (object)this);
		}
		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			// The timer is stopped here so that a tick cannot call SetPickCoordinates on disposed
			// panels.
			this.timer1.Stop();
			base.Dispose(disposing);
			if (this.license != null)
			{
				this.license.Dispose();
				this.license = null;
			}
		}
		/// <summary>
		/// The label keeps mouse capture while its button is held, so moves outside the control
		/// still reach this handler during a drag.
		/// </summary>
		private void OnButtonMouseMove(object sender, MouseEventArgs e)
		{
			if (!m_GlobalPick)
			{
				base.OnMouseMove(e);
			}
			else
			{
				// MousePosition is in screen coordinates, which is what GetColorAt expects for the
				// desktop device context.
				System.Drawing.Point position = MousePosition;
				SetPickCoordinates(new Point(MousePosition.X, position.Y));
			}
		}
		/// <summary>
		/// In timer mode a press does nothing, because the timer already samples continuously.
		/// </summary>
		private void OnButtonMouseDown(object sender, MouseEventArgs e)
		{
			if (e.Button == MouseButtons.Left)
			{
				if (m_PickMode == PickModes.pmDragging)
				{
					this.Cursor = Cursors.Cross;
					System.Drawing.Point position = MousePosition;
					Point pt = new Point(MousePosition.X, position.Y);
					SetPickCoordinates(pt);
					m_GlobalPick = true;
				}
			}
		}
		/// <summary>
		/// The final sample at release becomes the kept color, because nothing else overwrites it
		/// until the next pick.
		/// </summary>
		private void OnButtonMouseUp(object sender, MouseEventArgs e)
		{
			if (m_GlobalPick)
			{
				System.Drawing.Point position = MousePosition;
				Point pt = new Point(MousePosition.X, position.Y);
				SetPickCoordinates(pt);
				this.Cursor = Cursors.Default;
				m_GlobalPick = false;
			}
		}
		private void InitializeComponent()
		{
			components = new System.ComponentModel.Container();
			lblColor.BackColor = Color.Black;
			lblColor.MouseMove += new MouseEventHandler(OnButtonMouseMove);
			lblColor.MouseDown += new MouseEventHandler(OnButtonMouseDown);
			lblColor.MouseUp += new MouseEventHandler(OnButtonMouseUp);
			timer1.Tick += new EventHandler(OnTimer);
			this.timer1.Interval = 50;
			base.TabStop = false;
			lblColor.BorderStyle = BorderStyle.FixedSingle;
		}
		/// <summary>
		/// Layout runs before the base handler, so Resize subscribers see the final positions;
		/// growing the control inside AdjustButtons triggers one more resize, which then finds the
		/// size large enough.
		/// </summary>
		protected override void OnResize(EventArgs e)
		{
			AdjustButtons();
			base.OnResize(e);
		}
		/// <summary>
		/// Overridden OnPaint procedure
		/// </summary>
		protected override void OnPaint(PaintEventArgs e)
		{
			// One pixel is taken off each size so that the right and bottom edges of the border
			// stay inside the client area.
			ControlPaint.DrawBorder3D(e.Graphics, new Rectangle(0, 0, this.Width-1, this.Height-1), this.m_Border);
			base.OnPaint(e);
		}
		/// <summary>
		/// This method adjusts the size and position of subcontrols
		/// </summary>
		void AdjustButtons()
		{
			int minWidth;
			int minHeight;
			/// Picking buttons
			lblColor.Location = new Point(4, 3);
			lblColor.Size = new System.Drawing.Size(45, 34);

			// Panels start 5 pixels right of the swatch, at x = 54.
			int leftPos = lblColor.Right + 5;
			edCoords.Location = new Point(leftPos, lblColor.Top);
			// A hidden panel keeps its place with zero height, and the 2-pixel gap after it is
			// left out, so the next visible panel moves up into its slot.
			edCoords.Height = edCoords.Visible ? COLOR_SIZE : 0;
			edHTML.Location = new Point(leftPos, edCoords.Bottom + (edCoords.Visible ? 2 : 0));
			edHTML.Height = edHTML.Visible ? COLOR_SIZE : 0;
			edHex.Location = new Point(leftPos, edHTML.Bottom + (edHTML.Visible ? 2 : 0));
			edHex.Height = edHex.Visible ? COLOR_SIZE : 0;
			edRGB.Location = new Point(leftPos, edHex.Bottom + (edHex.Visible ? 2 : 0));
			edRGB.Height = edRGB.Visible ? COLOR_SIZE : 0;
			edHSV.Location = new Point(leftPos, edRGB.Bottom + (edRGB.Visible ? 2 : 0));
			edHSV.Height = edHSV.Visible ? COLOR_SIZE : 0;
			/// Adjusting new position
			if (edHSV.Bottom + (edCMYK.Visible ? 2 : 0) > lblColor.Bottom)
			{
				leftPos = lblColor.Right - 35;
			}
			edCMYK.Location = new Point(leftPos, edHSV.Bottom + (edHSV.Visible ? 2 : 0));
			edCMYK.Height = edCMYK.Visible ? COLOR_SIZE : 0;

			// The minimum width comes from CMYK only when it is shown; panel widths are not set
			// here.
			if (edCMYK.Visible) minWidth = edCMYK.Right + 5;
			else minWidth = edHSV.Right + 5;
			// The height must cover whichever is lower, the swatch or CMYK, plus a 5-pixel margin:
			// 42 when CMYK sits beside the swatch, and 114 in the all-visible case where CMYK ends
			// at 109.
			if (edCMYK.Bottom < lblColor.Bottom) minHeight = lblColor.Bottom + 5;
			else minHeight = edCMYK.Bottom + 5;
			// The control is only enlarged here, never shrunk, so hiding panels leaves the earlier
			// size.
			if (minHeight > this.Height)
			{
				this.Height = minHeight;
			}
			if (minWidth > this.Width)
			{
				this.Width = minWidth;
			}
			this.Invalidate();
		}
		/// <summary>
		/// Converts Points to Colors
		/// </summary>
		public Color SetPickCoordinates(Point pt)
		{
			m_Color = GetColorAt(pt);
			lblColor.BackColor = m_Color;
			edCoords.Coords = pt;
			edHTML.Value = m_Color;
			edHex.Value = m_Color;
			edRGB.Value = m_Color;
			edHSV.Value = m_Color;
			edCMYK.Value = m_Color;
			return m_Color;
		}

		/// <summary>
		/// Converts Point to a Color
		/// </summary>
		public Color GetColorAt(Point pt)
		{
			// A null window handle gives the device context of the whole screen.
			IntPtr desk = UserNativeMethods.GetDC(IntPtr.Zero);
			IntPtr dest = GdiNativeMethods.CreateCompatibleDC(desk);
			const int bitmapWidth = 1;
			const int bitmapHeight = 1;
			IntPtr hBitmap = GdiNativeMethods.CreateCompatibleBitmap(desk, bitmapWidth, bitmapHeight);
			IntPtr hOldBitmap = GdiNativeMethods.SelectObject(dest, hBitmap);
			GdiNativeMethods.BitBlt(dest, 0, 0, bitmapWidth, bitmapHeight, desk, pt.X, pt.Y, GdiNativeMethods.SRCCOPY);
			// The original bitmap is selected back into the memory DC so that hBitmap is free to
			// be wrapped and deleted.
			hBitmap = GdiNativeMethods.SelectObject(dest, hOldBitmap);
			// FromHbitmap builds its own GDI+ bitmap, which is why GetPixel can still be called
			// after the GDI handles are released below.
			System.Drawing.Bitmap bmp = Image.FromHbitmap(hBitmap);
			UserNativeMethods.ReleaseDC(0, desk);
			GdiNativeMethods.DeleteDC(dest);
			GdiNativeMethods.DeleteObject(hBitmap);
			Color pixel = bmp.GetPixel(0,0);
			bmp.Dispose();
			return pixel;
		}

		/// <summary>
		/// Shows simple About window
		/// </summary>
		public void ShowAboutBox()
		{
			// The dialog runs modally, so it is disposed only after the user closes it.
			AboutBox frm = new AboutBox(this);
			frm.ShowDialog();
			frm.Dispose();
		}

		#region Properties
		/// <summary>
		/// Property to get or set the picking mode
		/// </summary>
		[DescriptionAttribute("Picking mode")]
		[CategoryAttribute("ColorPicker")]
		public PickModes PickMode
		{
			get {return m_PickMode;}
			// Entering timer mode starts sampling at once; any other mode stops the timer,
			// although a drag already in progress is not ended.
			set
			{
				if(value == PickModes.pmTimer)
				{
					this.timer1.Start();
				}else
				{
					this.timer1.Stop();
				}
				m_PickMode = value;
			}
		}

	


		/// <summary>
		/// Property to get or set timer interval
		/// </summary>
		[DescriptionAttribute("Timer interval")]
		[CategoryAttribute("ColorPicker")]
		public int TimerInterval
		{
			get {return timer1.Interval;}
			set
			{
				// Values below 10 ms are raised to 10 ms.
				if(value < 10)
				{
					value = 10;
				}
				// The timer is stopped and restarted around the change only in timer mode, so
				// setting the interval never starts sampling in other modes.
				if(m_PickMode == PickModes.pmTimer)
				{
					timer1.Stop();
				}
				timer1.Interval = value;
				if(m_PickMode == PickModes.pmTimer)
				{
					timer1.Start();
				}
			}
		}

	
		/// <summary>
		/// Adjusts the visibility of copy buttons
		/// </summary>
		[DescriptionAttribute("Show buttons to copy to clipboard at the right")]
		[CategoryAttribute("ColorPicker")]
		public bool ShowCopyButtons
		{
			get
			{
				// Reads only the coordinates panel, which the setter keeps equal to the others.
				return edCoords.ShowCopyButton;
			}
			set
			{
				edCoords.ShowCopyButton = value;
				edHTML.ShowCopyButton = value;
				edHex.ShowCopyButton = value;
				edRGB.ShowCopyButton = value;
				edHSV.ShowCopyButton = value;
				edCMYK.ShowCopyButton = value;
				// Copy buttons may change the panels' sizes, so the layout is recomputed.
				AdjustButtons();
			}
		}

		/// <summary>
		/// Adjusts the visibility of Coordinates panel
		/// </summary>
		[DescriptionAttribute("Show panel with coordinates")]
		[CategoryAttribute("ColorPicker")]
		public bool ShowInfoCoords
		{
			get
			{
				return edCoords.Visible;
			}
			set
			{
				edCoords.Visible = value;
				AdjustButtons();
			}
		}

		/// <summary>
		/// Adjusts the visibility of HTML color value panel
		/// </summary>
		[DescriptionAttribute("Show panel with HTML info")]
		[CategoryAttribute("ColorPicker")]
		public bool ShowInfoHTML
		{
			get
			{
				return edHTML.Visible;
			}
			set
			{
				edHTML.Visible = value;
				AdjustButtons();
			}
		}

		/// <summary>
		/// Adjusts the visibility of HEX color value panel
		/// </summary>
		[DescriptionAttribute("Show panel with HEX info")]
		[CategoryAttribute("ColorPicker")]
		public bool ShowInfoHEX
		{
			get
			{
				return edHex.Visible;
			}
			set
			{
				edHex.Visible = value;
				AdjustButtons();
			}
		}

		/// <summary>
		/// Adjusts the visibility of RGB color value panel
		/// </summary>
		[DescriptionAttribute("Show panel with RGB info")]
		[CategoryAttribute("ColorPicker")]
		public bool ShowInfoRGB
		{
			get
			{
				return edRGB.Visible;
			}
			set
			{
				edRGB.Visible = value;
				AdjustButtons();
			}
		}

		/// <summary>
		/// Adjusts the visibility of HSV color value panel
		/// </summary>
		[DescriptionAttribute("Show panel with HSV info")]
		[CategoryAttribute("ColorPicker")]
		public bool ShowInfoHSV
		{
			get
			{
				return edHSV.Visible;
			}
			set
			{
				edHSV.Visible = value;
				AdjustButtons();
			}
		}
		
		/// <summary>
		/// Adjusts the visibility of CMYK color value panel
		/// </summary>
		[DescriptionAttribute("Show panel with CMYK info")]
		[CategoryAttribute("ColorPicker")]
		public bool ShowInfoCMYK
		{
			get
			{
				return edCMYK.Visible;
			}
			set
			{
				edCMYK.Visible = value;
				AdjustButtons();
			}
		}
	
		/// <summary>
		/// Property to get or set style of edit
		/// </summary>
		[DescriptionAttribute("Style of edits in panels")]
		[CategoryAttribute("ColorPicker")]
		public System.Windows.Forms.BorderStyle ControlStyle
		{
			// The getter trusts the coordinates panel to match the others, as the setter assigns
			// the same value to all of them and to the swatch border.
			get {return edCoords.DesignStyle;}
			set
			{
				edCoords.DesignStyle = value;
				edHTML.DesignStyle = value;
				edHex.DesignStyle = value;
				edRGB.DesignStyle = value;
				edHSV.DesignStyle = value;
				edCMYK.DesignStyle = value;
				lblColor.BorderStyle = value;
				Invalidate();
			}
		}
		[DescriptionAttribute("Border style")]
		[CategoryAttribute("ColorPicker")]
		public Border3DStyle Border
		{
			get { return m_Border; }
			set
			{
				m_Border = value;
				Invalidate();
			}
		}
		/// <summary>
		/// Property to set the back color of edits
		/// </summary>
		[DescriptionAttribute("Back color of edits")]
		[CategoryAttribute("ColorPicker")]
		public System.Drawing.Color ColorEditBg
		{
			get {return edCoords.EditBackColor;}
			set
			{
				edCoords.EditBackColor = value;
				edHTML.EditBackColor = value;
				edHex.EditBackColor = value;
				edRGB.EditBackColor = value;
				edHSV.EditBackColor = value;
				edCMYK.EditBackColor = value;
				Invalidate();
			}
		}
		/// <summary>
		/// Property to set the fore color of edits
		/// </summary>
		[DescriptionAttribute("Fore color of edits")]
		[CategoryAttribute("ColorPicker")]
		public System.Drawing.Color ColorEditFg
		{
			get {return edCoords.EditForeColor;}
			set
			{
				edCoords.EditForeColor = value;
				edHTML.EditForeColor = value;
				edHex.EditForeColor = value;
				edRGB.EditForeColor = value;
				edHSV.EditForeColor = value;
				edCMYK.EditForeColor = value;
				Invalidate();
			}
		}
		/// <summary>
		/// Property to set the fore color of statics
		/// </summary>
		[DescriptionAttribute("Fore color of statics")]
		[CategoryAttribute("ColorPicker")]
		public System.Drawing.Color ColorStaticFg
		{
			get {return edCoords.StaticForeColor;}
			set
			{
				edCoords.StaticForeColor = value;
				edHTML.StaticForeColor = value;
				edHex.StaticForeColor = value;
				edRGB.StaticForeColor = value;
				edHSV.StaticForeColor = value;
				edCMYK.StaticForeColor = value;
				Invalidate();
			}
		}
		/// <summary>
		/// Property to set the font for edits
		/// </summary>
		[DescriptionAttribute("Fonts to be displayed in edits")]
		[CategoryAttribute("ColorPicker")]
		public System.Drawing.Font FontEdit
		{
			get {return edCoords.EditFont;}
			set
			{
				edCoords.EditFont = value;
				edHTML.EditFont = value;
				edHex.EditFont = value;
				edRGB.EditFont = value;
				edHSV.EditFont = value;
				edCMYK.EditFont = value;
				Invalidate();
			}
		}

		/// <summary>
		/// Property to set the font for statics
		/// </summary>
		[DescriptionAttribute("Fonts to be displayed as statics")]
		[CategoryAttribute("ColorPicker")]
		public System.Drawing.Font FontStatic
		{
			get {return edCoords.StaticFont;}
			set
			{
				edCoords.StaticFont = value;
				edHTML.StaticFont = value;
				edHex.StaticFont = value;
				edRGB.StaticFont = value;
				edHSV.StaticFont = value;
				edCMYK.StaticFont = value;
				Invalidate();
			}
		}
		/// <summary>
		/// Property to get pick coordinates
		/// </summary>
		[Browsable(false)]
		[DescriptionAttribute("Coordinates of color picked")]
		[CategoryAttribute("ColorPicker")]
		public System.Drawing.Point PickCoordinates
		{
			// Holds the point of the last screen sample, because PickedColor does not change it.
			get {return edCoords.Coords;}
		}
		/// <summary>
		/// Property to get picked color as Color
		/// </summary>
		[DescriptionAttribute("Picked color in Color format")]
		[CategoryAttribute("ColorPicker")]
		public System.Drawing.Color PickedColor
		{
			get {return m_Color;}
			// Unlike SetPickCoordinates, this setter does not touch the coordinates panel, so
			// PickCoordinates keeps the last sampled point.
			set
			{
				m_Color = value;
				lblColor.BackColor = value;
				edHTML.Value = value;
				edHex.Value = value;
				edRGB.Value = value;
				edHSV.Value = value;
				edCMYK.Value = value;
			}
		}
		/// <summary>
		/// Property to get picked color as CMYK structure
		/// </summary>
		[Browsable(false)]
		[DescriptionAttribute("Picked color in CMYK format")]
		[CategoryAttribute("ColorPicker")]
		public ColorCMYK PickedColorCMYK
		{
			// Read back from the CMYK panel, so the value reflects that panel's conversion of the
			// last color it received.
			get {return edCMYK.ValueCMYK;}
		}
		/// <summary>
		/// Property to get picked color as HEX string
		/// </summary>
		[Browsable(false)]
		[DescriptionAttribute("Picked color in HEX format")]
		[CategoryAttribute("ColorPicker")]
		public string PickedColorHEX
		{
			get {return edHex.ValueString;}
		}
		/// <summary>
		/// Property to get picked color as ColorHSV structure
		/// </summary>
		[Browsable(false)]
		[DescriptionAttribute("Picked color in HSV format")]
		[CategoryAttribute("ColorPicker")]
		public ColorHSV PickedColorHSV
		{
			get {return edHSV.ValueHSV;}
		}
		/// <summary>
		/// Property to get picked color as HTML string
		/// </summary>
		[Browsable(false)]
		[DescriptionAttribute("Picked color in HTML format")]
		[CategoryAttribute("ColorPicker")]
		public string PickedColorHTML
		{
			get {return edHTML.ValueString;}
		}
		/// <summary>
		/// Property to get picked color as ColorRGB structure
		/// </summary>
		[Browsable(false)]
		[DescriptionAttribute("Picked color in RGB format")]
		[CategoryAttribute("ColorPicker")]
		public ColorRGB PickedColorRGB
		{
			get {return edRGB.ValueRGB;}
		}
		/// <summary>
		/// To set and retrieve TabStop property
		/// </summary>
		public bool TabStop
		{
			set
			{
				edCoords.TabStop = value;
				edHTML.TabStop = value;
				edHex.TabStop = value;
				edRGB.TabStop = value;
				edHSV.TabStop = value;
				edCMYK.TabStop = value;
			}
			get
			{
				return edCoords.TabStop;
			}
		}

		/// <summary>
		/// To get and retrieve TabIndex property
		/// </summary>
		public int TabIndex
		{
			// Every panel and the control itself get the same index, so their relative order is
			// left to the order in the Controls collection.
			set
			{
				edCoords.TabIndex = value;
				edHTML.TabIndex = value;
				edHex.TabIndex = value;
				edRGB.TabIndex = value;
				edHSV.TabIndex = value;
				edCMYK.TabIndex = value;
				base.TabIndex = value;
			}
			get
			{
				return edCoords.TabIndex;
			}
		}
		#endregion

		/// <summary>
		/// Runs only while the timer is started, which happens only in timer mode, and samples
		/// wherever the cursor is on screen.
		/// </summary>
		void OnTimer(object sender, EventArgs e)
		{
			SetPickCoordinates(new Point(MousePosition.X, MousePosition.Y));
		}

		/// <summary>
		/// Object constants
		/// </summary>
		private const int COLOR_SIZE = 16;
	}
}
