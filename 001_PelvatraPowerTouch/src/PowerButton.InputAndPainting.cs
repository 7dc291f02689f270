/*
 * Provides a custom-drawn push button that can also act as a toggle, a hyperlink, an auto-repeat
 * button and a drop-down menu button. Mouse handlers set the shared flags m_bMouseButtonDown,
 * m_bMousePressed, m_bMouseIn and m_bTogglePressed, and then ask for a repaint. OnPaint wraps the
 * paint Graphics in a CDC and hands it to the painting methods, which read those flags through
 * IsDownState to draw the face, image, text, border, menu part and focus frame. OnMouseDown starts
 * timer 1, OnTimer raises WhileMouseDown from it, and OnMouseUp or Dispose stop it. The property
 * strings are native CString objects, created in the constructor and freed in Dispose.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Windows.Forms;
using support;

namespace Pelvatra.PowerTouch
{
	/// <summary>
	/// The rest of PowerButton: construction and disposal, the face drawing, mouse handling and the
	/// drop-down menu.
	/// </summary>
	unsafe public partial class PowerButton
	{
		/// <summary>
		/// The context menu last built by DropMenu; it is kept until the next drop replaces it or
		/// Dispose releases it.
		/// </summary>
		private ContextMenu m_cmDropMenu;

		#region Construction and disposal
		/// <summary>
		/// Validates the licence first, so a failed validation stops construction before any native
		/// string is allocated. It then sets the paint styles and gives every property field its
		/// default.
		/// </summary>
		public PowerButton()
		{
			m_license = LicenseManager.Validate(typeof(PowerButton), this);

			// UserPaint with AllPaintingInWmPaint and OptimizedDoubleBuffer makes OnPaint the only
			// drawing path, through a back buffer; ResizeRedraw repaints on every size change.
			SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer |
				ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor | ControlStyles.Selectable, true);
			// Standard click handling is off: OnMouseUp decides itself when a click happened and
			// then calls OnClick and OnMouseClick.
			SetStyle(ControlStyles.StandardClick | ControlStyles.StandardDoubleClick, false);

			// Each property string lives in native memory as a CString. These eight are freed in
			// Dispose, so any new one must also be added to the list there.
			m_strTooltipText = CString.New("");
			m_strClickSoundFile = CString.New("");
			m_strMouseInSoundFile = CString.New("");
			m_strHyperlinkAddress = CString.New("");
			// Margins are left;top;right;bottom, read by ParseIndexData through Deflate: 6;6;6;6
			// shrinks each side by six pixels.
			m_strTextMargins = CString.New("6;6;6;6");
			m_strImageMargins = CString.New("6;6;6;6");
			// Corner strings hold one value per corner, in the order top-left, top-right,
			// bottom-right, bottom-left, as SetControlRgn reads them; a style of 0 leaves all
			// corners square.
			m_strCornerStyle = CString.New("0;0;0;0");
			m_strCornerRoundingLevel = CString.New("1;1;1;1");

			m_bActive = true;
			m_bShowFocusBorder = true;
			m_bShowDefaultBorder = true;
			m_bEnableMouseInProperties = true;
			m_bEnableDownProperties = true;
			m_bEnableDisabledProperties = true;
			m_bShowMenuButtonTriangle = true;
			// Allows the mouse-in sound on the first entry. OnMouseMove clears it and OnMouseLeave
			// sets it again, so the sound plays once per visit.
			m_bIsMouseInSoundApplicable = true;
			m_bWin2k = 1;

			m_nBevel = 1;
			m_nTranslucentLevel = 120;
			m_nMenuButtonWidth = 17;
			// Both values are milliseconds used by OnTimer: with 500 and 100, WhileMouseDown first
			// fires on the fifth tick, when the elapsed count reaches 500.
			m_uiGracePeriod = 500;
			m_uiRepeatRate = 100;
			m_nImageIndex = -1;

			m_nFlatStyle = PowerButtonEnum.asdFlatStyle.XPStyle;
			m_nClickSound = PowerButtonEnum.asdClickSound.Beep;
			m_nMouseInSound = PowerButtonEnum.asdClickSound.Click;
			m_nBorderStyle = m_nMouseInBorderStyle = m_nDownBorderStyle = PowerButtonEnum.asdBorderStyle.Ridged;
			m_nTranslucentStyle = PowerButtonEnum.asdTranslucentStyle.None;
			m_nAppearanceStyle = PowerButtonEnum.asdAppearanceStyle.Custom;
			m_nMenuAlignment = PowerButtonEnum.asdMenuAlignment.Left;
			m_nMenuButtonAlignment = PowerButtonEnum.asdMenuAlignment.Right;
			m_nMenuButtonStyle = PowerButtonEnum.asdMenuButtonStyle.BushMenu;
			m_nTextAlign = m_nImageAlign = m_nMouseInImageAlign = m_nDownImageAlign = m_nDisabledImageAlign = ContentAlignment.MiddleCenter;

			// The m_cr fields are packed uints with red in the low byte, decoded by Cr.
			m_crBorderColor = m_crMouseInBorderColor = m_crDownBorderColor = 0x00743C00;
			m_crBevelLowerShade = 0x00808080;
			m_crBevelUpperShade = 0x00FFFFFF;
			m_crGradientColor1 = m_crDisabledGradientColor1 = m_crMouseInGradientColor1 = m_crDownGradientColor1 = 0x00FFFFFF;
			m_crGradientColor2 = m_crDisabledGradientColor2 = m_crMouseInGradientColor2 = m_crDownGradientColor2 = 0x00F9DED6;
			m_crImageTransparentColor = m_crMouseInImageTransparentColor = m_crDownImageTransparentColor = m_crDisabledImageTransparentColor = 0x00FFFFFF;
			m_crDisabledBackColor = 0x00EAF4F5;
			m_crDisabledBorderColor = 0x00C8D0D4;
			m_crDisabledForeColor = 0x0099A8AC;
			m_crDownBackColor = 0x00E5E5E5;
			m_crDownForeColor = 0x00FFFFFF;
			m_crMouseInBackColor = 0x00C2D1D4;
			m_crMouseInForeColor = 0;
			m_crMenuButtonTriangleColor = 0;

			// Unlike the packed face colours, the menu colours are stored as Color values.
			m_crMenuBackColor = Color.FromArgb(246, 246, 246);
			m_crMenuForeColor = Color.FromArgb(0, 0, 0);
			m_crMenuSelectionBackColor = Color.FromArgb(255, 238, 194);
			m_crMenuSelectionForeColor = Color.FromArgb(255, 255, 255);
			m_crMenuSeparatorColor = Color.FromArgb(106, 140, 203);
			m_crMenuSidebarColor = Color.FromArgb(153, 187, 234);

			// These are the fonts for the menu and for the mouse-in, down and disabled states.
			// DrawTheButton switches to a state font only when that state's Enable...Properties
			// flag is set.
			m_fntMenuFont = new Font("Microsoft Sans Serif", 8.25f);
			m_fntMouseInFont = new Font("Microsoft Sans Serif", 8.25f);
			m_fntDownFont = new Font("Microsoft Sans Serif", 8.25f);
			m_fntDisabledFont = new Font("Microsoft Sans Serif", 8.25f);

			m_miMenuItems = new PowerButtonMenuItemCollection();
			m_tooltip = new ToolTip();
		}

		/// <summary>
		/// m_bDisposed guards the managed releases, so a second call skips them; the input and
		/// painting methods also test it to stop work once the control is gone.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (!m_bDisposed)
			{
				m_bDisposed = true;
				if (disposing)
				{
					if (m_license != null)
					{
						m_license.Dispose();
						m_license = null;
					}
					if (m_tooltip != null)
					{
						m_tooltip.Dispose();
					}
					if (m_cmDropMenu != null)
					{
						m_cmDropMenu.Dispose();
					}
				}
			}
			// Timer 1 is the repeat timer started in OnMouseDown; it is killed while the handle
			// still exists, before base.Dispose destroys the window.
			if (disposing && IsHandleCreated)
			{
				Module.KillTimer(Handle.ToInt32(), 1);
			}
			base.Dispose(disposing);
			// The native strings are freed after base.Dispose. Their fields are nulled before the
			// delete loop, so nothing later reaches the freed memory through them.
			_String*[] strings = { m_strTooltipText, m_strClickSoundFile, m_strMouseInSoundFile, m_strHyperlinkAddress,
									 m_strTextMargins, m_strImageMargins, m_strCornerStyle, m_strCornerRoundingLevel };
			m_strTooltipText = m_strClickSoundFile = m_strMouseInSoundFile = m_strHyperlinkAddress = null;
			m_strTextMargins = m_strImageMargins = m_strCornerStyle = m_strCornerRoundingLevel = null;
			foreach (_String* s in strings)
			{
				CString.Delete(s);
			}
		}
		#endregion

		#region Setter helpers
		/// <summary>
		/// Copies the text into the native tooltip string, treating null as empty, then hands the
		/// original value to the ToolTip component. The fixed block pins the managed string so its
		/// characters can be passed as a pointer with its length.
		/// </summary>
		private void SetTooltipText(string value)
		{
			fixed (char* p = value ?? "")
			{
				CString.op_Assignment(m_strTooltipText, (ushort*)p, (value ?? "").Length);
			}
			m_tooltip.SetToolTip(this, value);
		}
		#endregion

		#region Click, mouse and menu
		/// <summary>
		/// Runs for mouse clicks sent from OnMouseUp and for any other OnClick call. The order is:
		/// the form's dialog result, the click sound, the hyperlink, then base raises Click.
		/// </summary>
		protected override void OnClick(EventArgs e)
		{
			// An inactive or disabled button raises no click, whatever the input.
			if (!m_bActive || !Enabled || m_bDisposed)
			{
				return;
			}

			// Setting the form's DialogResult closes a modal dialog, as a standard Button does.
			Form frm = FindForm();
			if (frm != null && m_dr != DialogResult.None)
			{
				frm.DialogResult = m_dr;
			}

			PlayClickSound();

			// Marks the link visited, then Process.Start opens the address through the shell.
			if (m_bHyperlink && HyperlinkAddress.Length != 0)
			{
				m_bVisited = true;
				Process.Start(HyperlinkAddress);
			}

			base.OnClick(e);
		}

		/// <summary>
		/// Custom plays the WAV held in the m_hgClickSoundMemory global block and locks it only for
		/// the call. Built-in sounds are resources numbered value plus 100 in g_hInstance, so Beep
		/// plays 101 and Click plays 102.
		/// </summary>
		private void PlayClickSound()
		{
			if (m_nClickSound == PowerButtonEnum.asdClickSound.None)
			{
				return;
			}
			if (m_nClickSound == PowerButtonEnum.asdClickSound.Custom)
			{
				if (m_hgClickSoundMemory != null)
				{
					Module.PlaySoundW((ushort*)((nint)Module.GlobalLock(m_hgClickSoundMemory) + 4), 0, (uint)0x00000005);
					Module.GlobalUnlock(m_hgClickSoundMemory);
				}
			}
			else
			{
				Module.PlaySoundW((ushort)((int)m_nClickSound + 100), Module.g_hInstance, (uint)0x00040005);
			}
		}

		/// <summary>
		/// Only the left button on an active, enabled button acts. Focus is taken first, so the
		/// focus frame is drawn together with the pressed face.
		/// </summary>
		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			if (!m_bActive || !Enabled || e.Button != MouseButtons.Left)
			{
				return;
			}

			m_mbMousePressedButton = e.Button;
			if (CanFocus)
			{
				Focus();
			}

			// When IsMenuStyleDropEnabled holds, any press drops the menu; otherwise only a press
			// inside GetMenuButtonRect does, and the button is then not pressed.
			if (m_bMenu && (IsMenuStyleDropEnabled() || GetMenuButtonRect().Contains(e.Location)))
			{
				DropMenu();
				return;
			}

			// These three flags make IsDownState true, so the forced update draws the pressed face
			// at once. Capture keeps mouse messages coming when the pointer leaves the button.
			m_bMouseButtonDown = true;
			m_bMousePressed = true;
			m_bMouseIn = true;
			Capture = true;
			DrawTheButton(true);
			// The elapsed count restarts for each press, and timer 1 ticks every RepeatRate ms
			// into OnTimer.
			m_uiTimeElapsed = 0;
			Module.SetTimer(Handle.ToInt32(), 1, m_uiRepeatRate);
		}

		/// <summary>
		/// Redraws only when the inside or pressed state changes. bPressed is true only while a
		/// press that began here is held and the pointer is inside, so dragging out shows the up
		/// face and dragging back in shows the pressed face again.
		/// </summary>
		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
			if (!m_bActive || !Enabled)
			{
				return;
			}

			bool bIn = ClientRectangle.Contains(e.Location);
			bool bPressed = m_bMouseButtonDown && bIn;
			if (bIn == m_bMouseIn && bPressed == m_bMousePressed)
			{
				return;
			}

			if (bIn && !m_bMouseIn && m_bIsMouseInSoundApplicable)
			{
				m_bIsMouseInSoundApplicable = false;
				PlayMouseInSound();
			}
			m_bMouseIn = bIn;
			m_bMousePressed = bPressed;
			DrawTheButton();

			// DropMenu returns only once the menu has closed, so the auto-drop is posted with
			// BeginInvoke to run after this handler returns.
			if (bIn && m_bMenu && m_bMenuAutoDrop && !m_bMenuShown && !m_bMouseButtonDown)
			{
				BeginInvoke(new MethodInvoker(DropMenu));
			}
		}

		/// <summary>
		/// A press still held keeps m_bMousePressed as it is, so leaving does not by itself end the
		/// press; the mouse-in sound is re-armed for the next entry.
		/// </summary>
		protected override void OnMouseLeave(EventArgs e)
		{
			m_bMouseIn = false;
			m_bIsMouseInSoundApplicable = true;
			if (!m_bMouseButtonDown)
			{
				m_bMousePressed = false;
			}
			DrawTheButton();
			base.OnMouseLeave(e);
		}

		/// <summary>
		/// The click test is taken before the flags are cleared. It needs a left-button press that
		/// began on this button, a pointer still inside, and a button still active and enabled; a
		/// press dragged out and released outside gives no click.
		/// </summary>
		protected override void OnMouseUp(MouseEventArgs e)
		{
			bool bClick = m_bMouseButtonDown && m_bMousePressed && e.Button == MouseButtons.Left &&
				ClientRectangle.Contains(e.Location) && m_bActive && Enabled;

			m_bMouseButtonDown = false;
			m_bMousePressed = false;
			Capture = false;
			// Ends the repeat timer, so WhileMouseDown stops with the release.
			Module.KillTimer(Handle.ToInt32(), 1);

			// The toggle state flips before the redraw, so the face shows the new state, and
			// before ButtonToggled, so handlers see it.
			if (bClick && m_bToggleButton)
			{
				m_bTogglePressed = !m_bTogglePressed;
			}
			DrawTheButton(true);

			if (bClick)
			{
				if (m_bToggleButton)
				{
					raise_ButtonToggled(this, m_bTogglePressed);
				}
				// An event handler may have disposed the control; the m_bDisposed checks stop
				// further calls on it.
				if (!m_bDisposed)
				{
					m_bMouseClickType = true;
					OnClick(e);
					OnMouseClick(e);
				}
			}

			if (!m_bDisposed)
			{
				base.OnMouseUp(e);
			}
		}

		/// <summary>
		/// The timer set on mouse down ticks every RepeatRate ms: once the grace period has passed,
		/// each tick raises WhileMouseDown while the left button holds the button pressed.
		/// </summary>
		private void OnTimer(ref Message msg)
		{
			// The count adds RepeatRate per tick rather than measuring real time, so late ticks
			// delay WhileMouseDown.
			m_uiTimeElapsed += m_uiRepeatRate;
			if (m_uiTimeElapsed >= m_uiGracePeriod && m_bMouseButtonDown && m_bMousePressed)
			{
				raise_WhileMouseDown(this);
			}
		}

		/// <summary>
		/// While m_bIsRightButtonPressed is set, the menu state is left untouched. Otherwise the
		/// menu flags are cleared, the inside flag is reread from the cursor position, the button
		/// is redrawn, and MenuDropped(false) is raised only if a menu had been shown.
		/// </summary>
		private void OnMenuExit()
		{
			if (m_bIsRightButtonPressed == false)
			{
				bool bWasShown = m_bMenuShown;
				m_bMenuPressed = false;
				m_bMenuShown = false;
				m_bMouseIn = ClientRectangle.Contains(PointToClient(Control.MousePosition));
				DrawTheButton();
				if (bWasShown)
				{
					raise_MenuDropped(this, false);
				}
			}
		}

		/// <summary>
		/// Drops the menu built from MenuItems below the button (above it where the screen has no room),
		/// aligned by MenuAlignment. Returns once the menu has closed.
		/// </summary>
		private void DropMenu()
		{
			// m_bMenuShown stops a second drop while a menu is shown.
			if (m_bMenuShown || m_bDisposed)
			{
				return;
			}
			// MenuButtonPressed fires before the items are read; when no first-level item is
			// visible, nothing drops.
			raise_MenuButtonPressed(this);
			if (!IsFirstLevelMenuVisible())
			{
				return;
			}

			// Each drop builds a fresh menu from MenuItems and disposes the previous one, so
			// changes to the items show on the next drop.
			if (m_cmDropMenu != null)
			{
				m_cmDropMenu.Dispose();
			}
			m_cmDropMenu = CreateContextMenu(MenuItems);
			m_cmDropMenu.RightToLeft = RightToLeft;

			// The menu opens at the button's bottom edge. If that edge plus the tallest menu
			// height passes the working area, y becomes minus the height and the menu sits above
			// the button: with the bottom at 700, a 120-pixel menu and a work area ending at 768,
			// 820 > 768, so y = -120.
			int y = Height;
			Rectangle rcScreen = Screen.FromControl(this).WorkingArea;
			int nMenuHeight = CalculateMaxMenuHeight();
			if (PointToScreen(new Point(0, Height)).Y + nMenuHeight > rcScreen.Bottom)
			{
				y = -nMenuHeight;
			}

			OnMenuEnter();
			raise_MenuDropped(this, true);
			// Right alignment anchors the menu at the button's right edge and opens it towards the
			// left.
			if (m_nMenuAlignment == PowerButtonEnum.asdMenuAlignment.Right)
			{
				m_cmDropMenu.Show(this, new Point(Width, y), LeftRightAlignment.Left);
			}
			else
			{
				m_cmDropMenu.Show(this, new Point(0, y));
			}
			// Show returns only after the menu closes. A handler run from the menu may have
			// disposed the button, and OnMenuExit is skipped then.
			if (!m_bDisposed)
			{
				OnMenuExit();
			}
		}

		/// <summary>
		/// Called by an InternalMenuItem when it is chosen: finds the source item by its id and raises its
		/// click, opening its address first when it is a hyperlink.
		/// </summary>
		internal void OnMenuItemChosen(int nMenuID)
		{
			// An id that FindMenuItemById does not find is ignored.
			PowerButtonMenuItem item = FindMenuItemById(MenuItems, nMenuID);
			if (item == null)
			{
				return;
			}
			if (item.Hyperlink && item.HyperlinkAddress.Length != 0)
			{
				Process.Start(item.HyperlinkAddress);
			}
			item.PerformClick();
		}

		/// <summary>
		/// An item's row height is its text height in the menu font plus 8, never under 22 pixels:
		/// text 13 pixels high gives 21, which is raised to 22.
		/// </summary>
		private int CalculateMenuHeight(PowerButtonMenuItem pItem)
		{
			return Math.Max(TextRenderer.MeasureText(pItem.Text, m_fntMenuFont).Height + 8, 22);
		}

		/// <summary>The menu part of a Menu button: MenuButtonWidth pixels at the MenuButtonAlignment side.</summary>
		private Rectangle GetMenuButtonRect()
		{
			// Only menu buttons have a menu part, and the empty rectangle makes Contains false for
			// the others. The width is clamped to the control, so a 10-pixel button with right
			// alignment gets a 10-pixel menu part at x 0.
			if (!m_bMenu)
			{
				return Rectangle.Empty;
			}
			int w = Math.Min(m_nMenuButtonWidth, Width);
			int x = (m_nMenuButtonAlignment == PowerButtonEnum.asdMenuAlignment.Left) ? 0 : Width - w;
			return new Rectangle(x, 0, w, Height);
		}
		#endregion

		#region Painting
		/// <summary>
		/// Invalidates the control and, with bUpdate, paints at once through Update instead of
		/// waiting for the next paint message. It does nothing before the handle exists or after
		/// disposal.
		/// </summary>
		private void DrawTheButton(bool bUpdate)
		{
			if (m_bDisposed || IsDisposed || !IsHandleCreated)
			{
				return;
			}
			base.Invalidate();
			if (bUpdate)
			{
				Update();
			}
		}

		/// <summary>
		/// Wraps the paint Graphics in a CDC for the native helpers and paints the whole client
		/// area; the DC is deleted before base.OnPaint raises Paint.
		/// </summary>
		protected override void OnPaint(PaintEventArgs e)
		{
			CDC* pcdc = Module.FromGraphics(e.Graphics);
			CRect rc = new CRect(0, 0, Width, Height);
			DrawTheButton(pcdc, &rc, false);
			Module.DeleteDC((HDC__*)pcdc->m_hDC);
			base.OnPaint(e);
		}

		/// <summary>
		/// Nothing to copy: FillTheBackground paints every pixel in OnPaint, the parent's colour included
		/// outside the rounded XP edge, and TranslucentStyle (which would let the parent show) has no setter.
		/// </summary>
		private void DrawParentMemoryDC()
		{
		}

		/// <summary>
		/// Unpacks red from the low byte, green from bits 8-15 and blue from bits 16-23, ignoring
		/// the top byte. Pack is its inverse: Pack(105, 130, 238) is 0x00EE8269, and Cr turns that
		/// back into R 105, G 130, B 238.
		/// </summary>
		private static Color Cr(uint cr)
		{
			return Color.FromArgb((int)(cr & 0xFF), (int)((cr >> 8) & 0xFF), (int)((cr >> 16) & 0xFF));
		}

		private static uint Pack(int r, int g, int b)
		{
			return (uint)((b << 16) | (g << 8) | r);
		}

		/// <summary>
		/// XP appearance means the rounded scheme face and border. It applies for XPStyle, when
		/// IsXPPopupApplicable holds, or for System when SystemIsStandard does not.
		/// </summary>
		private bool IsXPAppearance()
		{
			return m_nFlatStyle == PowerButtonEnum.asdFlatStyle.XPStyle || IsXPPopupApplicable() ||
				(m_nFlatStyle == PowerButtonEnum.asdFlatStyle.System && !SystemIsStandard());
		}

		/// <summary>
		/// The face looks pressed while the mouse holds it, while a toggle button is toggled on, or
		/// while a drop-down style menu is pressed.
		/// </summary>
		private bool IsDownState()
		{
			return m_bMousePressed || (m_bToggleButton && m_bTogglePressed) ||
				(m_bMenuPressed && IsMenuStyleDropEnabled());
		}

		/// <summary>
		/// System maps to XPStyle when the application renders with visual styles, and to Standard
		/// otherwise.
		/// </summary>
		private PowerButtonEnum.asdFlatStyle GetSystemStyleValue()
		{
			return Application.RenderWithVisualStyles ? PowerButtonEnum.asdFlatStyle.XPStyle : PowerButtonEnum.asdFlatStyle.Standard;
		}

		/// <summary>
		/// Half the shorter side, so a 40 by 24 button allows a bevel of 12.
		/// </summary>
		private int GetBevelMaxSize()
		{
			return Math.Max(0, Math.Min(Width, Height) / 2);
		}

		/// <summary>The nIndex-th number of a "a;b;c;d" string, 0 where it is missing or not a number.</summary>
		private int ParseIndexData(_String strData, short nIndex)
		{
			// For 6;8;x the result is 6 for index 0, 8 for index 1, 0 for index 2 (not a number)
			// and 0 for index 3 (missing); Trim allows spaces around the numbers.
			string[] parts = new String(strData.m_pchData).Split(';');
			int nValue;
			if (nIndex < parts.Length && Int32.TryParse(parts[nIndex].Trim(), out nValue))
			{
				return nValue;
			}
			return 0;
		}

		/// <summary>
		/// With 6;6;6;6, a 75 by 23 rectangle at the origin becomes 63 by 11 at (6, 6).
		/// </summary>
		private Rectangle Deflate(Rectangle r, _String* pMargins)
		{
			int l = ParseIndexData(*pMargins, 0), t = ParseIndexData(*pMargins, 1);
			int rr = ParseIndexData(*pMargins, 2), b = ParseIndexData(*pMargins, 3);
			return Rectangle.FromLTRB(r.Left + l, r.Top + t, r.Right - rr, r.Bottom - b);
		}

		/// <summary>Sets the window region from CornerStyle and CornerRoundingLevel (radius 2 + 2 x level).</summary>
		private void SetControlRgn()
		{
			// A null Region restores the plain rectangular window.
			if (!IsRoundedStyleApplied())
			{
				Region = null;
				return;
			}
			int[] radii = new int[4];
			for (short i = 0; i < 4; i++)
			{
				// A corner with style 0 stays square; any other style rounds it with radius 2 + 2
				// × level, so level 1 gives 4 and level 3 gives 8.
				radii[i] = ParseIndexData(*m_strCornerStyle, i) != 0 ? 2 + 2 * ParseIndexData(*m_strCornerRoundingLevel, i) : 0;
			}
			Region = new Region(RoundedPath(new Rectangle(0, 0, Width, Height), radii));
		}

		/// <summary>
		/// Traces the corners clockwise from the top-left. A square corner adds a zero-length line
		/// at its point so the outline still passes through it, and CloseFigure joins the last
		/// corner to the first. Each radius is doubled because AddArc takes the bounding square of
		/// the circle.
		/// </summary>
		private static GraphicsPath RoundedPath(Rectangle r, int[] radii)
		{
			GraphicsPath path = new GraphicsPath();
			int tl = radii[0], tr = radii[1], br = radii[2], bl = radii[3];
			if (tl > 0) path.AddArc(r.Left, r.Top, tl * 2, tl * 2, 180, 90); else path.AddLine(r.Left, r.Top, r.Left, r.Top);
			if (tr > 0) path.AddArc(r.Right - tr * 2, r.Top, tr * 2, tr * 2, 270, 90); else path.AddLine(r.Right, r.Top, r.Right, r.Top);
			if (br > 0) path.AddArc(r.Right - br * 2, r.Bottom - br * 2, br * 2, br * 2, 0, 90); else path.AddLine(r.Right, r.Bottom, r.Right, r.Bottom);
			if (bl > 0) path.AddArc(r.Left, r.Bottom - bl * 2, bl * 2, bl * 2, 90, 90); else path.AddLine(r.Left, r.Bottom, r.Left, r.Bottom);
			path.CloseFigure();
			return path;
		}

		/// <summary>
		/// Applies the translucency window style that CreateParams builds from TranslucentStyle, with
		/// nLevel (0 keeps TranslucentLevel) as the level, and redraws.
		/// </summary>
		private void SetTransparentWindow(int nLevel)
		{
			// A level of 0 keeps the stored level. UpdateStyles makes Windows reapply
			// CreateParams, which needs a handle; before the handle exists, the style is applied
			// when the handle is created.
			if (nLevel != 0)
			{
				m_nTranslucentLevel = nLevel;
			}
			if (IsHandleCreated)
			{
				UpdateStyles();
			}
			DrawTheButton();
		}

		/// <summary>The XP scheme's face colours (top, bottom), border and hover highlight.</summary>
		private void GetXPSchemeColors(out uint crTop, out uint crBottom, out uint crBorder, out uint crHot)
		{
			// The top colour is white in every scheme; any scheme other than OliveGreen and Silver
			// takes the default case.
			crTop = Pack(255, 255, 255);
			switch (GetXPColorScheme())
			{
				case PowerButtonEnum.asdXPColorScheme.OliveGreen:
					crBottom = Pack(226, 223, 206); crBorder = Pack(55, 98, 6); crHot = Pack(177, 204, 128);
					break;
				case PowerButtonEnum.asdXPColorScheme.Silver:
					crBottom = Pack(214, 214, 224); crBorder = Pack(21, 66, 139); crHot = Pack(255, 199, 60);
					break;
				default:
					crBottom = Pack(214, 208, 197); crBorder = Pack(0, 60, 116); crHot = Pack(248, 179, 48);
					break;
			}
		}

		/// <summary>
		/// Paints the face: the parent's colour outside an XP button's rounded edge, then the state's back
		/// colour, then (unless bNoGradient) the state's gradient or the XP scheme face.
		/// </summary>
		private void FillTheBackground(CDC* pcdc, CRect Bounds, bool bNoGradient)
		{
			// Without XP appearance, the face is the state's back colour, with the gradient drawn
			// over it unless bNoGradient is set.
			Graphics g = Module.GraphicsOf(pcdc);
			Rectangle r = Bounds.ToRectangle();
			if (!IsXPAppearance())
			{
				using (SolidBrush br = new SolidBrush(Cr(GetCurrentBackColor())))
				{
					g.FillRectangle(br, r);
				}
				if (!bNoGradient)
				{
					GradientBackground(pcdc, Bounds);
				}
				return;
			}

			// An XP face is inset by one pixel. The parent's back colour fills the whole rectangle
			// first, so the pixels outside the rounded border match the parent.
			using (SolidBrush br = new SolidBrush(Parent != null ? Parent.BackColor : BackColor))
			{
				g.FillRectangle(br, r);
			}
			CRect rcFace = new CRect(r.Left + 1, r.Top + 1, r.Right - 1, r.Bottom - 1);
			// When GradientBackground reports that it drew, the scheme face is skipped.
			if (!bNoGradient && GradientBackground(pcdc, rcFace))
			{
				return;
			}
			// A disabled XP button with disabled properties on gets a flat DisabledBackColor face;
			// with them off, it falls through to the scheme face.
			if (!Enabled && m_bEnableDisabledProperties)
			{
				using (SolidBrush br = new SolidBrush(Cr(m_crDisabledBackColor)))
				{
					g.FillRectangle(br, rcFace.ToRectangle());
				}
				return;
			}
			uint crTop, crBottom, crBorder, crHot;
			GetXPSchemeColors(out crTop, out crBottom, out crBorder, out crHot);
			if (IsDownState())
			{
				// Pressed: the scheme face turned upside down and a shade darker.
				Module.FillGradient(pcdc, rcFace, (short)PowerButtonEnum.asdGradientFillStyle.GradientStyleXPStyle1,
					(short)PowerButtonEnum.asdGradientStyleVariant.GradientStyleVariant2, GetLighterColor(crBottom),
					DarkenColor(crBottom), m_hDll, m_bWin2k, 1, (short)PowerButtonEnum.asdFlatStyle.XPStyle, false);
			}
			else
			{
				// The up face runs from the scheme's top colour to its bottom colour. The state
				// argument is 2 while the mouse is in and 0 otherwise, the same numbering that
				// DrawGradientXPStylesOnXPAppearance uses, with 1 for down.
				Module.FillGradient(pcdc, rcFace, (short)PowerButtonEnum.asdGradientFillStyle.GradientStyleXPStyle1,
					(short)PowerButtonEnum.asdGradientStyleVariant.GradientStyleVariant1, crTop, crBottom,
					m_hDll, m_bWin2k, m_bMouseIn ? 2 : 0, (short)PowerButtonEnum.asdFlatStyle.XPStyle, false);
			}
		}

		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		private bool DrawGradientXPStylesOnXPAppearance(CDC* pcdc, CRect Bounds)
		{
			// Colours are chosen by state, in the order down, mouse in, up, and the state number
			// is passed to FillGradient. The down set is used only when down properties and the
			// down gradient are both enabled; otherwise a pressed button falls to mouse-in or up.
			// It returns true on every path.
			PowerButtonEnum.asdGradientStyleVariant nVariant = m_nGradientStyleVariant;
			uint cr1 = m_crGradientColor1, cr2 = m_crGradientColor2;
			int nState = 0;
			if (IsDownState() && m_bEnableDownProperties && m_bDownGradient)
			{
				nVariant = m_nDownGradientStyleVariant; cr1 = m_crDownGradientColor1; cr2 = m_crDownGradientColor2; nState = 1;
			}
			else if (IsMouseInGradientEnabled())
			{
				nVariant = m_nMouseInGradientStyleVariant; cr1 = m_crMouseInGradientColor1; cr2 = m_crMouseInGradientColor2; nState = 2;
			}
			Module.FillGradient(pcdc, Bounds, (short)m_nGradientStyle, (short)nVariant, cr1, cr2, m_hDll, m_bWin2k,
				nState, (short)PowerButtonEnum.asdFlatStyle.XPStyle, false);
			return true;
		}

		/// <summary>
		/// A bush menu with its menu part pressed: the face keeps its normal gradient and the menu part
		/// takes the down colours.
		/// </summary>
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		private bool DrawMenuButtonGradient(CDC* pcdc, CRect Bounds)
		{
			// The whole face gets the normal gradient first, and the menu part, clipped to the
			// bounds, is painted over it. Without the down gradient, the menu part gets a flat
			// DownBackColor.
			DrawGradient(pcdc, Bounds);
			Rectangle rcMenu = Rectangle.Intersect(GetMenuButtonRect(), Bounds.ToRectangle());
			CRect rc = new CRect(rcMenu.Left, rcMenu.Top, rcMenu.Right, rcMenu.Bottom);
			if (m_bEnableDownProperties && m_bDownGradient)
			{
				Module.FillGradient(pcdc, rc, (short)m_nDownGradientStyle, (short)m_nDownGradientStyleVariant,
					m_crDownGradientColor1, m_crDownGradientColor2, m_hDll, m_bWin2k, 1, (short)m_nFlatStyle, true);
			}
			else
			{
				using (SolidBrush br = new SolidBrush(Cr(m_crDownBackColor)))
				{
					Module.GraphicsOf(pcdc).FillRectangle(br, rcMenu);
				}
			}
			return true;
		}

		/// <summary>Draws (1) the dotted focus border inside the face; 0 leaves it to the next redraw.</summary>
		private void DrawFocusBorder(CDC* pcdc, int bShow)
		{
			Graphics g = Module.GraphicsOf(pcdc);
			// Nothing is drawn unless bShow is nonzero, the focus border is enabled, the button is
			// active and it has focus.
			if (g == null || bShow == 0 || !m_bShowFocusBorder || !m_bActive || !Focused)
			{
				return;
			}
			// The frame sits 3 pixels inside each edge; on a bush menu it stops 2 pixels short of
			// the menu part. A 17-pixel menu part on the right of an 80-wide button makes the
			// frame end at x 61.
			Rectangle r = new Rectangle(3, 3, Width - 6, Height - 6);
			if (m_bMenu && IsMenuStyleBushDropEnabled())
			{
				Rectangle rcMenu = GetMenuButtonRect();
				r = (rcMenu.Left == 0) ? Rectangle.FromLTRB(rcMenu.Right + 2, r.Top, r.Right, r.Bottom)
					: Rectangle.FromLTRB(r.Left, r.Top, rcMenu.Left - 2, r.Bottom);
			}
			// A small button can leave no room for the frame, and nothing is drawn then.
			if (r.Width > 0 && r.Height > 0)
			{
				ControlPaint.DrawFocusRectangle(g, r);
			}
		}

		/// <summary>
		/// Draws an image in the rectangle less ImageMargins, placed by the alignment of nState (0 up,
		/// 1 down, 2 mouse in, 3 disabled); the state's transparent colour is left out.
		/// </summary>
		private void DrawImage(CDC* pcdc, Image imgImage, CRect* crcBounds, int nState)
		{
			Graphics g = Module.GraphicsOf(pcdc);
			if (g == null || imgImage == null)
			{
				return;
			}
			ContentAlignment align = m_nImageAlign;
			uint crTrans = m_crImageTransparentColor;
			switch (nState)
			{
				case 1: align = m_nDownImageAlign; crTrans = m_crDownImageTransparentColor; break;
				case 2: align = m_nMouseInImageAlign; crTrans = m_crMouseInImageTransparentColor; break;
				case 3: align = m_nDisabledImageAlign; crTrans = m_crDisabledImageTransparentColor; break;
			}
			// A 16 by 16 MiddleCenter image in a 75 by 23 button with margins of 6;6;6;6 lands at
			// (6 + 47/2, 6 + (-5)/2) = (29, 4), because integer division truncates toward zero.
			Rectangle r = Deflate(crcBounds->ToRectangle(), m_strImageMargins);
			Size sz = imgImage.Size;
			Point pt = Align(r, sz, align);
			// A pressed image shifts one pixel right and down, like the pressed text.
			if (nState == 1)
			{
				pt.Offset(1, 1);
			}
			Rectangle rcDest = new Rectangle(pt, sz);
			using (ImageAttributes ia = new ImageAttributes())
			{
				Color c = Cr(crTrans);
				// A colour key whose low and high ends are equal makes just that one colour
				// transparent.
				ia.SetColorKey(c, c);
				// Without a disabled image, the chosen image is greyed by this matrix: each colour
				// channel becomes 0.2 × (R + G + B) + 0.4, and alpha is halved.
				if (nState == 3 && m_imgDisabledImage == null)
				{
					ColorMatrix cm = new ColorMatrix(new float[][] {
						new float[] { 0.2f, 0.2f, 0.2f, 0, 0 }, new float[] { 0.2f, 0.2f, 0.2f, 0, 0 },
						new float[] { 0.2f, 0.2f, 0.2f, 0, 0 }, new float[] { 0, 0, 0, 0.5f, 0 },
						new float[] { 0.4f, 0.4f, 0.4f, 0, 1 } });
					ia.SetColorMatrix(cm);
				}
				g.DrawImage(imgImage, rcDest, 0, 0, sz.Width, sz.Height, GraphicsUnit.Pixel, ia);
			}
		}

		/// <summary>
		/// Starts centred and then moves x or y to an edge according to the alignment's flags. A
		/// 16-wide image in a 63-wide box starting at x 6 centres at 29, and with TopRight it goes
		/// to 69 - 16 = 53.
		/// </summary>
		private static Point Align(Rectangle r, Size sz, ContentAlignment align)
		{
			int x = r.Left + (r.Width - sz.Width) / 2, y = r.Top + (r.Height - sz.Height) / 2;
			if ((align & (ContentAlignment.TopLeft | ContentAlignment.MiddleLeft | ContentAlignment.BottomLeft)) != 0) x = r.Left;
			if ((align & (ContentAlignment.TopRight | ContentAlignment.MiddleRight | ContentAlignment.BottomRight)) != 0) x = r.Right - sz.Width;
			if ((align & (ContentAlignment.TopLeft | ContentAlignment.TopCenter | ContentAlignment.TopRight)) != 0) y = r.Top;
			if ((align & (ContentAlignment.BottomLeft | ContentAlignment.BottomCenter | ContentAlignment.BottomRight)) != 0) y = r.Bottom - sz.Height;
			return new Point(x, y);
		}

		/// <summary>
		/// Maps ContentAlignment to StringFormat the same way Align does. HotkeyPrefix.Show
		/// underlines the letter after an &amp; and hides the &amp;, and NoWrap is added only when
		/// wrapping is off.
		/// </summary>
		private static StringFormat Format(ContentAlignment align, bool bWrap)
		{
			StringFormat sf = new StringFormat();
			sf.Alignment = StringAlignment.Center;
			sf.LineAlignment = StringAlignment.Center;
			if ((align & (ContentAlignment.TopLeft | ContentAlignment.MiddleLeft | ContentAlignment.BottomLeft)) != 0) sf.Alignment = StringAlignment.Near;
			if ((align & (ContentAlignment.TopRight | ContentAlignment.MiddleRight | ContentAlignment.BottomRight)) != 0) sf.Alignment = StringAlignment.Far;
			if ((align & (ContentAlignment.TopLeft | ContentAlignment.TopCenter | ContentAlignment.TopRight)) != 0) sf.LineAlignment = StringAlignment.Near;
			if ((align & (ContentAlignment.BottomLeft | ContentAlignment.BottomCenter | ContentAlignment.BottomRight)) != 0) sf.LineAlignment = StringAlignment.Far;
			sf.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.Show;
			sf.FormatFlags = StringFormatFlags.NoClip | (bWrap ? 0 : StringFormatFlags.NoWrap);
			return sf;
		}

		/// <summary>Draws the whole button for its state: face, image, text, border, menu part, focus.</summary>
		private void DrawTheButton(CDC* pcdc, CRect* crcBounds, bool bUpdate)
		{
			Graphics g = Module.GraphicsOf(pcdc);
			if (g == null || m_bDisposed)
			{
				return;
			}
			Rectangle rcAll = crcBounds->ToRectangle();
			bool bXP = IsXPAppearance();
			bool bDown = IsDownState();
			bool bDisabled = !Enabled;

			FillTheBackground(pcdc, *crcBounds, false);

			// The text and the image keep clear of the menu part.
			Rectangle rcContent = rcAll;
			// A bush menu's content area is whatever lies beside GetMenuButtonRect; other menu
			// buttons cut MenuButtonWidth from the side given by MenuButtonAlignment.
			if (m_bMenu && IsMenuStyleBushDropEnabled())
			{
				Rectangle rcMenu = GetMenuButtonRect();
				rcContent = (rcMenu.Left == rcAll.Left) ? Rectangle.FromLTRB(rcMenu.Right, rcAll.Top, rcAll.Right, rcAll.Bottom)
					: Rectangle.FromLTRB(rcAll.Left, rcAll.Top, rcMenu.Left, rcAll.Bottom);
			}
			else if (m_bMenu)
			{
				rcContent.Width -= Math.Min(m_nMenuButtonWidth, rcContent.Width);
				if (m_nMenuButtonAlignment == PowerButtonEnum.asdMenuAlignment.Left) rcContent.X += m_nMenuButtonWidth;
			}
			CRect rcC = new CRect(rcContent.Left, rcContent.Top, rcContent.Right, rcContent.Bottom);

			// Image of the state, falling back to the up image.
			Image img = GetActiveUpImage();
			int nImageState = 0;
			if (bDisabled)
			{
				img = m_imgDisabledImage ?? img; nImageState = 3;
			}
			else if (bDown)
			{
				if (m_imgDownImage != null) img = m_imgDownImage;
				nImageState = 1;
			}
			else if (m_bMouseIn && m_bEnableMouseInProperties)
			{
				if (m_imgMouseInImage != null) img = m_imgMouseInImage;
				nImageState = 2;
			}
			DrawImage(pcdc, img, &rcC, nImageState);

			// Text of the state.
			string strText = (m_bHyperlink && m_bShowHyperlink) ? HyperlinkAddress : Text;
			Font fnt = Font;
			Color crText = ForeColor;
			if (bDisabled)
			{
				// Disabled text uses DisabledForeColor and the disabled font only when disabled
				// properties are on; otherwise it uses the system grey text colour and the normal
				// font.
				crText = m_bEnableDisabledProperties ? Cr(m_crDisabledForeColor) : SystemColors.GrayText;
				if (m_bEnableDisabledProperties) fnt = m_fntDisabledFont;
			}
			else if (bDown && m_bEnableDownProperties)
			{
				// XP faces are light in every state, so their pressed text keeps ForeColor.
				if (!bXP) crText = Cr(m_crDownForeColor);
				fnt = m_fntDownFont;
			}
			else if (m_bMouseIn && m_bEnableMouseInProperties)
			{
				crText = Cr(m_crMouseInForeColor);
				fnt = m_fntMouseInFont;
			}
			if (!string.IsNullOrEmpty(strText))
			{
				// The text box is the content area less TextMargins, widened by the shifts that
				// CheckAlignmentSpecialCases returns, and moved one pixel right and down when
				// pressed.
				Rectangle rcText = Deflate(rcContent, m_strTextMargins);
				int nRightShift = 0, nBottomShift = 0;
				CheckAlignmentSpecialCases(&nRightShift, &nBottomShift);
				rcText.Width += nRightShift;
				rcText.Height += nBottomShift;
				if (bDown)
				{
					rcText.Offset(1, 1);
				}
				// Hyperlink text is drawn with a temporary underlined font, which is disposed
				// after use; the state fonts themselves are not disposed here.
				Font fntDraw = m_bHyperlink ? new Font(fnt, fnt.Style | FontStyle.Underline) : fnt;
				using (SolidBrush br = new SolidBrush(crText))
				using (StringFormat sf = Format(m_nTextAlign, m_bTextWrap))
				{
					g.DrawString(strText, fntDraw, br, rcText, sf);
				}
				if (fntDraw != fnt)
				{
					fntDraw.Dispose();
				}
			}

			// The border is drawn after the face, image and text, so it stays on top of them.
			DrawBorder(g, rcAll, bXP, bDown);

			// Menu part: separator of a bush menu and the direction triangle.
			if (m_bMenu)
			{
				Rectangle rcMenu = GetMenuButtonRect();
				if (IsMenuStyleBushDropEnabled())
				{
					using (Pen pen = new Pen(Cr(GetButtonBorderColor())))
					{
						// The separator sits on the menu part's inner edge, 3 pixels below the top
						// and 4 above the bottom.
						int x = (rcMenu.Left == 0) ? rcMenu.Right - 1 : rcMenu.Left;
						g.DrawLine(pen, x, rcAll.Top + 3, x, rcAll.Bottom - 4);
					}
				}
				if (m_bShowMenuButtonTriangle)
				{
					int cx = rcMenu.Left + rcMenu.Width / 2, cy = rcMenu.Top + rcMenu.Height / 2;
					// The downward triangle is centred in the menu part and drawn in
					// DisabledForeColor while the button is disabled.
					using (SolidBrush br = new SolidBrush(bDisabled ? Cr(m_crDisabledForeColor) : Cr(m_crMenuButtonTriangleColor)))
					{
						g.FillPolygon(br, new Point[] { new Point(cx - 3, cy - 1), new Point(cx + 4, cy - 1), new Point(cx, cy + 3) });
					}
				}
			}

			if (Focused)
			{
				DrawFocusBorder(pcdc, 1);
			}
		}

		/// <summary>
		/// With XP appearance, a one-pixel border of radius 3 is drawn in the scheme colour unless
		/// IsXPBorderColorCustom holds, plus a two-pixel inner highlight for Ridged. Other
		/// appearances draw rectangles, with an optional default frame and a bevel.
		/// </summary>
		private void DrawBorder(Graphics g, Rectangle r, bool bXP, bool bDown)
		{
			PowerButtonEnum.asdBorderStyle nStyle = GetBorderStyle();
			uint crBorder = GetButtonBorderColor();
			// Width and height are reduced by one because DrawRectangle covers one pixel beyond
			// its size on the right and bottom.
			Rectangle rcLine = new Rectangle(r.X, r.Y, r.Width - 1, r.Height - 1);

			if (bXP)
			{
				uint crTop, crBottom, crScheme, crHot;
				GetXPSchemeColors(out crTop, out crBottom, out crScheme, out crHot);
				if (!IsXPBorderColorCustom())
				{
					crBorder = crScheme;
				}
				if (nStyle == PowerButtonEnum.asdBorderStyle.None)
				{
					return;
				}
				using (GraphicsPath path = RoundedPath(rcLine, new int[] { 3, 3, 3, 3 }))
				using (Pen pen = new Pen(Cr(crBorder)))
				{
					g.DrawPath(pen, path);
				}
				// Ridged: the inner edge lights up orange when hot and blue on the default button.
				if (nStyle == PowerButtonEnum.asdBorderStyle.Ridged && Enabled && !bDown)
				{
					// 0xFFFFFFFF marks no highlight; the hover colour takes precedence over the
					// default-button blue.
					uint crInner = 0xFFFFFFFF;
					if (m_bMouseIn) crInner = crHot;
					else if (m_bDefault && m_bShowDefaultBorder) crInner = Pack(105, 130, 238);
					if (crInner != 0xFFFFFFFF)
					{
						using (Pen pen = new Pen(Cr(crInner), 2))
						{
							g.DrawRectangle(pen, Rectangle.FromLTRB(r.Left + 2, r.Top + 2, r.Right - 2, r.Bottom - 2));
						}
					}
				}
				return;
			}

			// Flat styles show a plain line until the mouse moves in or the button is pressed.
			bool bFlat = (m_nFlatStyle == PowerButtonEnum.asdFlatStyle.Popup && !IsPopupApplicable() && !bDown) ||
				(m_nFlatStyle == PowerButtonEnum.asdFlatStyle.XPPopup && !bDown);
			// The default button gets a black outer frame, and the rest of the border moves one
			// pixel in.
			if (m_bDefault && m_bShowDefaultBorder)
			{
				using (Pen pen = new Pen(Color.Black))
				{
					g.DrawRectangle(pen, rcLine);
				}
				rcLine.Inflate(-1, -1);
			}
			if (nStyle == PowerButtonEnum.asdBorderStyle.None)
			{
				return;
			}
			using (Pen pen = new Pen(Cr(crBorder)))
			{
				g.DrawRectangle(pen, rcLine);
			}
			if (nStyle != PowerButtonEnum.asdBorderStyle.Ridged || bFlat)
			{
				return;
			}
			// Pressing swaps the two shades so the bevel looks sunken.
			Color crUpper = Cr(bDown ? m_crBevelLowerShade : m_crBevelUpperShade);
			Color crLower = Cr(bDown ? m_crBevelUpperShade : m_crBevelLowerShade);
			using (Pen penU = new Pen(crUpper))
			using (Pen penL = new Pen(crLower))
			{
				// Each bevel level is one ring further in, and the loop stops when a ring would
				// collapse. Bevel 1 on a line rectangle from 0 to 74 across and 0 to 22 down draws
				// its ring at 1 to 73 across and 1 to 21 down.
				for (int i = 1; i <= m_nBevel; i++)
				{
					int l = rcLine.Left + i, t = rcLine.Top + i, rr = rcLine.Right - i, b = rcLine.Bottom - i;
					if (rr <= l || b <= t) break;
					g.DrawLine(penU, l, t, rr, t);
					g.DrawLine(penU, l, t, l, b);
					g.DrawLine(penL, l, b, rr, b);
					g.DrawLine(penL, rr, t, rr, b);
				}
			}
		}
		#endregion
	}
}
