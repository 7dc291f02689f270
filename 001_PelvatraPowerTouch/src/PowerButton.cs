/*
 * Implements a Windows Forms button control that keeps separate looks for its normal, mouse-in,
 * pressed or toggled, and disabled states, and paints them through native device contexts and
 * helper routines. Most appearance setters pack a Color into a blue-green-red uint field and
 * redraw only when the state they affect is the one on screen. Painting picks a background by
 * walking a priority chain: first the disabled gradient, then the XP-style gradients, then
 * pressed, mouse-in and plain gradients in that fallback order. Keyboard input turns a held Space
 * key into a mouse-like press with capture, and its release toggles, raises ButtonToggled and
 * clicks. Menu items held in PowerButtonMenuItem trees are converted into a ContextMenu on demand,
 * and static helpers search a form's control tree for buttons whose menus are open or that own a
 * shortcut.
 */
#undef DEBUG
#pragma warning disable 1591, 0108

using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Text;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using support;

namespace Pelvatra.PowerTouch
{
	/// <summary>
	/// PowerButton control.
	/// </summary>
	[Serializable, LicenseProvider(typeof(Pelvatra.PowerTouch.PowerButtonRegLicenseProvider)),
	DefaultProperty("Text"),ToolboxBitmap(typeof(System.Windows.Forms.Control)),DefaultEvent("Click")]
	unsafe public partial class PowerButton : System.Windows.Forms.Control, System.Windows.Forms.IButtonControl
	{
		#region Private Data Members

		/// <summary>
		/// Height of the raised edge. The Bevel setter clamps it to zero or more and, outside
		/// design mode, also to GetBevelMaxSize().
		/// </summary>
		private int m_nBevel;
		/// <summary>
		/// Colors in these uint fields use the packing (B &lt;&lt; 16) | (G &lt;&lt; 8) | R with no
		/// alpha, so a Color with R=255, G=128, B=0 is stored as 0x000080FF. The ShouldSerialize
		/// methods compare against constants in this same layout.
		/// </summary>
		private uint m_crBorderColor;
		private uint m_crBevelUpperShade;
		private uint m_crBevelLowerShade;
		
		/// <summary>
		/// Unmanaged string. The getters read its character buffer through m_pchData, so it has to
		/// point to a valid native string before any getter runs.
		/// </summary>
		private	unsafe _String * m_strTooltipText;
		private System.Windows.Forms.ToolTip m_tooltip;

        // Private flags
		private DialogResult m_dr;
		/// <summary>
		/// Thick default-border flag. NotifyDefault copies the form's request into it only while
		/// ShowDefaultBorder and Active hold and the button is not fully transparent, and otherwise
		/// forces it to false.
		/// </summary>
		private bool m_bDefault;
		/// <summary>
		/// True while the pointer is over the button. Many setters below redraw only when it is
		/// set, and ShowContextMenu clears it before showing a menu.
		/// </summary>
		private bool m_bMouseIn; 
		private bool m_bShowFocusBorder;
		private bool m_bUpdateFocus;
		private bool m_bShowDefaultBorder;
		private bool m_bCoolButton;
	    /// <summary>
	    /// When false, the control keeps its Enabled value but, at run time, its native window is
	    /// disabled through EnableWindow and TabStop is cleared. In addition WM_CHAR is swallowed,
	    /// the key handlers do nothing and the toggle state is dropped.
	    /// </summary>
	    private bool m_bActive;
		private bool m_bStretchImage;
		
		private PowerButtonEnum.asdBorderStyle m_nBorderStyle;
		private uint m_crDisabledForeColor;
		private uint m_crDisabledBackColor;
		private uint m_crDisabledBorderColor;
		private uint m_crMouseInBackColor;
		private uint m_crMouseInBorderColor;
		private uint m_crImageTransparentColor;
		private uint m_crMouseInForeColor;
		private uint m_crToggleBackColor;
		private uint m_crToggleBorderColor;		
		private PowerButtonEnum.asdBorderStyle m_nMouseInBorderStyle;
		/// <summary>
		/// Read by CreateParams, when the window is created, and by IsButtonTransparent.
		/// </summary>
		private PowerButtonEnum.asdTranslucentStyle m_nTranslucentStyle; 
		/// <summary>
		/// Translucency amount, with no range check on set. A value of 0 together with the
		/// translucent style All makes IsButtonTransparent return true.
		/// </summary>
		private	int m_nTranslucentLevel; 
		private PowerButtonEnum.asdImageStyle m_nImageStyle;
		
		private uint m_crDisabledImageTransparentColor;
		private uint m_crDownImageTransparentColor;
		private uint m_crMouseInImageTransparentColor;
		private PowerButtonEnum.asdClickSound m_nMouseInSound;
		/// <summary>
		/// These are unmanaged string pointers. Their getters read m_pchData directly, so each
		/// pointer must point at a valid native string before its property is read.
		/// </summary>
		private unsafe _String* m_strMouseInSoundFile;
		/// <summary>
		/// Margin string of four numbers separated by semicolons, in the order
		/// left;top;right;bottom given by the property description; the default is 6;6;6;6.
		/// </summary>
		private unsafe _String* m_strTextMargins;
		private unsafe _String* m_strImageMargins;
		private bool m_bEnableMouseInProperties;
		private bool m_bEnableDownProperties;
		private bool m_bTextWrap;
		private PowerButtonEnum.asdBorderStyle m_nDownBorderStyle;
		private uint m_crDownBackColor;
		private uint m_crDownBorderColor;
		private uint m_crDownForeColor;
		private bool m_bEnableDisabledProperties;
		private bool m_bGradient;
		private PowerButtonEnum.asdGradientFillStyle m_nGradientStyle; 
		private PowerButtonEnum.asdGradientStyleVariant m_nGradientStyleVariant; 
		private uint m_crGradientColor1; 
		private uint m_crGradientColor2; 
		private bool m_bDisabledGradient;
		private PowerButtonEnum.asdGradientFillStyle m_nDisabledGradientStyle; 
		private PowerButtonEnum.asdGradientStyleVariant m_nDisabledGradientStyleVariant; 
		private uint m_crDisabledGradientColor1; 
		private uint m_crDisabledGradientColor2; 
		private bool m_bMouseInGradient; 
		private PowerButtonEnum.asdGradientFillStyle m_nMouseInGradientStyle; 
		private PowerButtonEnum.asdGradientStyleVariant m_nMouseInGradientStyleVariant; 
		private uint m_crMouseInGradientColor1; 
		private uint m_crMouseInGradientColor2; 
		private bool m_bDownGradient;
		private PowerButtonEnum.asdGradientFillStyle m_nDownGradientStyle; 
		private PowerButtonEnum.asdGradientStyleVariant m_nDownGradientStyleVariant; 
		private uint m_crDownGradientColor1; 
		private uint m_crDownGradientColor2; 
		private PowerButtonEnum.asdImageStyle m_nMouseInImageStyle;
		private PowerButtonEnum.asdImageStyle m_nDownImageStyle;
		private PowerButtonEnum.asdImageEffect m_nImageEffectWhenMouseDown;
		private PowerButtonEnum.asdImageEffect m_nImageEffectWhenMouseOver;
		private PowerButtonEnum.asdImageStyle m_nDisabledImageStyle;
		/// <summary>
		/// Four semicolon-separated corner values. IsRoundedStyleApplied and IsRoundedAndLevel2
		/// read indexes 0 to 3 through ParseIndexData and treat a nonzero result as a rounded
		/// corner.
		/// </summary>
		private unsafe _String* m_strCornerStyle;
		/// <summary>
		/// Per-corner rounding level string in the same four-field layout. GetCornerRoundingLevel
		/// reduces one field to a zero-versus-nonzero answer.
		/// </summary>
		private unsafe _String* m_strCornerRoundingLevel;
		private PowerButtonEnum.asdClickSound m_nClickSound;
		/// <summary>
		/// Global memory handles holding custom sounds. PlayMouseInSound locks the mouse-in block,
		/// passes PlaySoundW the address four bytes past its start, and then unlocks the block.
		/// </summary>
		private void* m_hgClickSoundMemory;
		private void* m_hgMouseInSoundMemory;
		private unsafe _String * m_strClickSoundFile;

		/// <summary>
		/// Set while a press is in progress, including a Space press started by OnKeyDown. The
		/// border, back color and gradient selectors read it to choose the down look.
		/// </summary>
		private bool m_bMousePressed;

		/// <summary>
		/// m_bTogglePressed matters only when m_bToggleButton is set, and it flips when OnKeyUp
		/// handles a Space release. The Active setter and the ToggleButton setter both clear it.
		/// </summary>
		private bool m_bToggleButton, m_bTogglePressed, m_bToggleAllowed;
		private bool m_bStopTabbing, m_bHyperlink,m_bShowHyperlink;
		/// <summary>
		/// User-set flags for the border colors. The border color setters raise them, and
		/// IsXPBorderColorCustom returns the flag that belongs to the state in effect.
		/// </summary>
		private bool m_bBorderColorCustom;
		private bool m_bToggleBorderColorCustom;
		/// <summary>
		/// Per-state images. m_imgUpImage is the normal image, which GetActiveUpImage replaces with
		/// an ImageList entry whenever IsUpImageListApplicable holds.
		/// </summary>
		private System.Drawing.Image m_imgMouseInImage,m_imgDisabledImage,m_imgDownImage,m_imgUpImage;
		private unsafe _String * m_strHyperlinkAddress;
		private bool m_bVisited;
		private Font m_fntMouseInFont, m_fntDownFont,m_fntDisabledFont;

		private PowerButtonEnum.asdXPColorScheme m_nXPColorScheme;
		private unsafe HFONT__ * m_hUnderlineFont;
		private Color m_crMenuSelectionBackColor;
		private bool m_bMenuSidebar;
		private Color m_crMenuSidebarColor;
		private Color m_crMenuForeColor;
		private Color m_crMenuSeparatorColor;
		private Color m_crMenuBackColor;
	    private Font m_fntMenuFont;
		private Color m_crMenuSelectionForeColor;
		private int m_lActualPos, m_lMaskPos;
		private unsafe _OSVERSIONINFOW * m_osVer;

		private System.ComponentModel.License m_license;
		/// <summary>
		/// Created on first read of the MenuItems getter. CalculateMaxMenuHeight iterates this
		/// field directly, so it needs the collection to exist first.
		/// </summary>
		private PowerButtonMenuItemCollection m_miMenuItems;
		/// <summary>
		/// Set by OnMenuEnter when a menu loop starts and cleared by ShowContextMenu. The static
		/// IsOpenedMenuOfTypePowerButton reads it on other instances to find the button whose menu
		/// is open.
		/// </summary>
		private bool m_bMenuShown ;
		/// <summary>
		/// Pressed look for the menu part of the button. OnMenuEnter sets it, while focus loss and
		/// ShowContextMenu clear it. The border, back color and gradient selectors check it first.
		/// </summary>
		private bool m_bMenuPressed;
		private bool m_bMenu;
		private bool m_bMenuAutoDrop;
		private uint m_crMenuButtonTriangleColor;
		private int m_nMenuButtonWidth;
		private bool m_bMouseButtonDown;
		private bool m_bShowMenuButtonTriangle;
		private PowerButtonEnum.asdMenuAlignment m_nMenuAlignment ;
		private PowerButtonEnum.asdMenuAlignment m_nMenuButtonAlignment ;
		private PowerButtonEnum.asdMenuButtonStyle m_nMenuButtonStyle;

		/// <summary>
		/// Snapshot fields, filled by SaveOldValuesBeforeOffice2003Look and copied back by
		/// LoadOldValuesBeforeOffice2003Look so that SetOffice2003LookDefaults can be undone. The
		/// save has to run before the defaults overwrite the live fields, or the snapshot captures
		/// the defaults themselves.
		/// </summary>
		private bool m_bOldEnableDownProperties;
		private bool m_bOldEnableMouseInProperties;
		private bool m_bOldGradient; 
		private bool m_bOldEnableDisabledProperties;
		private bool m_bOldDisabledGradient; 
		private bool m_bOldMouseInGradient; 
		private bool m_bOldDownGradient; 
		private PowerButtonEnum.asdGradientFillStyle m_nOldGradientStyle; 
		private PowerButtonEnum.asdGradientStyleVariant m_nOldGradientStyleVariant; 
		private PowerButtonEnum.asdGradientFillStyle m_nOldMouseInGradientStyle; 
		private PowerButtonEnum.asdGradientStyleVariant m_nOldMouseInGradientStyleVariant; 
		private PowerButtonEnum.asdGradientFillStyle m_nOldDownGradientStyle; 
		private PowerButtonEnum.asdGradientStyleVariant m_nOldDownGradientStyleVariant; 
		private PowerButtonEnum.asdBorderStyle m_nOldBorderStyle;
		private PowerButtonEnum.asdBorderStyle m_nOldMouseInBorderStyle;
		private PowerButtonEnum.asdBorderStyle m_nOldDownBorderStyle;
		
		private PowerButtonEnum.asdGradientFillStyle m_nOldDisabledGradientStyle; 
		private PowerButtonEnum.asdGradientStyleVariant m_nOldDisabledGradientStyleVariant; 
		
		private uint m_crOldMouseInGradientColor1;
		private uint m_crOldMouseInGradientColor2;
		private uint m_crOldGradientColor1;
		private uint m_crOldGradientColor2;
		private uint m_crOldDownGradientColor1;
		private uint m_crOldDownGradientColor2;
		private uint m_crOldMouseInBorderColor;
		private uint m_crOldDownBorderColor;
	
		
		private uint m_crOldDisabledGradientColor1;
		private uint m_crOldDisabledGradientColor2;
		private uint m_crOldDisabledForeColor;
		private PowerButtonEnum.asdAppearanceStyle m_nAppearanceStyle;
		/// <summary>
		/// One-shot flag read by the BorderColor setter. While it is set, a changed color is stored
		/// without being marked custom and without a repaint, and the setter then clears the flag.
		/// </summary>
		private bool m_bNoApply;
		private unsafe HINSTANCE__ * m_hDll;
		/// <summary>
		/// An int used as a boolean. It is passed to Module.FillGradient with each gradient fill,
		/// and when it is 0 the translucent style All counts as fully transparent in
		/// IsButtonTransparent.
		/// </summary>
		private int m_bWin2k;
		private PowerButtonEnum.asdXPColorScheme m_nCurrentXPColorScheme;
		private bool m_bDownBorderColorCustom;
		private bool m_bMouseInBorderColorCustom;
		private unsafe CDC * m_cdcParentMemoryDC;
		private unsafe CBitmap * m_cbmpBitmap;
		private unsafe CBitmap * m_pcbmpOldBitmap;
		private uint m_uiTimeElapsed;
		private uint m_uiGracePeriod;
		private uint m_uiRepeatRate;
		private bool m_bEraseBkgnd;
		private unsafe CWnd * m_hCaptureWnd;
		/// <summary>
		/// Guards against key auto-repeat. OnKeyDown starts a press only while this is false and
		/// OnKeyUp clears it, so holding Space down produces one press followed by one click.
		/// </summary>
		private bool m_bSpacePressed;
		
		/// <summary>
		/// False for clicks that come from the keyboard, from mnemonics or from PerformClick, all
		/// of which go through NonMouseClick.
		/// </summary>
		private bool m_bMouseClickType;
		private System.Windows.Forms.MouseButtons m_mbMousePressedButton;

		private System.Windows.Forms.ImageList m_ilImageList;
		/// <summary>
		/// Index into m_ilImageList; -1 means no image. The ImageList setter in design mode, and
		/// IsUpImageListApplicable at any time, pull it down to count - 1 when it runs past the end
		/// of the list.
		/// </summary>
		private int m_nImageIndex;

		private ContentAlignment m_nTextAlign;
		private ContentAlignment m_nImageAlign;
		private ContentAlignment m_nMouseInImageAlign;
		private ContentAlignment m_nDownImageAlign;
		private ContentAlignment m_nDisabledImageAlign;

		private PowerButtonEnum.asdFlatStyle m_nFlatStyle;
		private int m_nXPSchemeCount;
		
		// Disposed flag
		private bool m_bDisposed;
		private bool m_bIsMouseInSoundApplicable;
		private bool m_bIsleftAfterEnter;
		/// <summary>
		/// Held true by ShowContextMenu around ContextMenu.Show. OnMenuEnter then ignores the menu
		/// loop of the right-click menu and does not draw the menu-pressed look.
		/// </summary>
		private bool m_bIsRightButtonPressed;
		/// <summary>
		/// Set by the BorderColor setter whenever it stores a changed color.
		/// </summary>
		private bool m_bEnter;
		#endregion Private Data Members

		#region Public Property Methods
		#region IButtonControl methods and properties  
		/// <summary>
		/// Returns true only for a toggle button in its pressed state. A plain button reports false
		/// even while it is held down.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		public bool GetToggleState()
		{
			if (m_bToggleButton && m_bTogglePressed)
			{
				return true;
			}
			return false;
		}

		/// <summary>
		/// Builds a WinForms ContextMenu from a PowerButtonMenuItem tree, recursing for submenus,
		/// and returns null for a null or empty collection. Each wrapper gets a back reference to
		/// its source item and to this button. The source item receives the native menu handle and
		/// the menu ID, which FindMenuItemById later uses to map a chosen command back to its item.
		/// </summary>
		public ContextMenu CreateContextMenu(PowerButtonMenuItemCollection pMenuItems)
		{
			if(pMenuItems == null || pMenuItems.Count == 0)
				return null;

			ContextMenu newMenu = new ContextMenu();
			
			foreach(object obj in pMenuItems)
			{
				InternalMenuItem itm;				
				PowerButtonMenuItem item = (PowerButtonMenuItem) obj;
				
				itm = ConvertMenuItemToNewInternalItem(item);
				itm.m_pbmiMenuItem = item;
				itm.m_Owner = this;
				// Reading Handle on the wrapper yields its native menu handle, and the next line
				// stores that handle on the source item.
				IntPtr itemPtr = itm.Handle;
				item.SetHandle(itemPtr);

				if(item.MenuItems != null && item.MenuItems.Count != 0)
				{
					// A submenu is first built as a separate ContextMenu so that the recursion can
					// reuse this method; its items are then moved under itm.
					ContextMenu pm = CreateContextMenu(item.MenuItems);

					// A submenu inherits right-to-left layout when the button is right-to-left and
					// is forced to left-to-right otherwise.
					if(RightToLeft == RightToLeft.Yes)
					{
						pm.RightToLeft = RightToLeft.Inherit;
					}
					else
					{
						pm.RightToLeft = RightToLeft.No;
					}

					if(0 < pm.MenuItems.Count)
					{
						// Adding a MenuItem to another collection removes it from its current
						// parent. pm.MenuItems therefore shrinks by one on each pass, and taking
						// index 0 moves the items over in their original order until pm is empty.
						do
						{
							itm.MenuItems.Add(pm.MenuItems[0]);
						} while(0 < pm.MenuItems.Count);
					}
				}

				newMenu.MenuItems.Add(itm);
				// The ID is read after the item has been added to newMenu. FindMenuItemById
				// matches returned commands against this stored value.
				item.SetMenuID((int)itm.MenuItemID);
			}
			
			return newMenu;
		}

	#region Event Handler ButtonToggled
	
	/// <summary>
	/// The custom add and remove accessors combine handlers into, and remove them from, the private
	/// delegate fields declared at the end of the class.
	/// </summary>
	public event PowerButtonEnum.ButtonToggledEventHandler ButtonToggled
	{
		add
		{
			_pdButtonToggled = (PowerButtonEnum.ButtonToggledEventHandler) System.Delegate.Combine(_pdButtonToggled, value);
		}
		remove
		{
			_pdButtonToggled = (PowerButtonEnum.ButtonToggledEventHandler) System.Delegate.Remove(_pdButtonToggled, value);
		}
	}
	
	/// <summary>
	/// Called from OnKeyUp after the toggle state flips, with State carrying the new
	/// m_bTogglePressed value. Nothing happens when no handler is attached.
	/// </summary>
	protected void raise_ButtonToggled(object sender, [MarshalAs(UnmanagedType.U1)] bool State)
	{
		if ( (_pdButtonToggled != null) )
		{	
			  _pdButtonToggled( sender, State);
		}
	}

	#endregion Event Handler ButtonToggled
	
	#region Event Handler WhileMouseDown
	
	public event PowerButtonEnum.WhileMouseDownEventHandler WhileMouseDown
	{
		add
		{
			_pdWhileMouseDown = (PowerButtonEnum.WhileMouseDownEventHandler) System.Delegate.Combine(_pdWhileMouseDown, value);
		}
		remove
		{
			_pdWhileMouseDown = (PowerButtonEnum.WhileMouseDownEventHandler) System.Delegate.Remove(_pdWhileMouseDown, value);
		}
	}
	
	protected void raise_WhileMouseDown(object sender)
	{
		if ( (_pdWhileMouseDown != null) )
		{
			_pdWhileMouseDown( sender);
		}
	}
	#endregion Event Handler WhileMouseDown

	
	#region Event Handler MenuButtonPressed
	
	public event PowerButtonEnum.MenuButtonPressedHandler MenuButtonPressed
	{
		add
		{
			_pdMenuButtonPressed = (PowerButtonEnum.MenuButtonPressedHandler) System.Delegate.Combine(_pdMenuButtonPressed, value);
		}
		remove
		{
			_pdMenuButtonPressed = (PowerButtonEnum.MenuButtonPressedHandler) System.Delegate.Remove(_pdMenuButtonPressed, value);
		}
	}
	
	protected void raise_MenuButtonPressed(object sender)
	{
		if ( (_pdMenuButtonPressed != null) )
		{
			_pdMenuButtonPressed( sender);
		}
	}
	#endregion Event Handler MenuButtonPressed

	#region Event Handler MenuDropped
	
	public event PowerButtonEnum.MenuDroppedHandler MenuDropped
	{
		add
		{
			_pdMenuDropped = (PowerButtonEnum.MenuDroppedHandler) System.Delegate.Combine(_pdMenuDropped, value);
		}
		remove
		{
			_pdMenuDropped = (PowerButtonEnum.MenuDroppedHandler) System.Delegate.Remove(_pdMenuDropped, value);
		}
	}
	
	protected void raise_MenuDropped(object sender, [MarshalAs(UnmanagedType.U1)] bool State)
	{
		if ( (_pdMenuDropped != null) )
		{
			_pdMenuDropped( sender, State);
		}
	}
	#endregion Event Handler MenuDropped

		#endregion IButtonControl methods and properties

		#region PowerButton Custom Properties

		#region Appearance Properties
		/// <summary>
		/// The setter stores the flag in every case but redraws only for the Standard flat style,
		/// or for System when SystemIsStandard reports that the system style resolves to Standard.
		/// </summary>
		[Category("Behavior"), DefaultValue(false), Description("Returns/sets a Boolean value that indicates whether the PowerButton object has a smooth 3D effect.")]
		public bool CoolButton
		{
			get { return this.m_bCoolButton;}
			
			set	{
				m_bCoolButton = value;
				if((m_nFlatStyle == PowerButtonEnum.asdFlatStyle.Standard) ||
						((m_nFlatStyle == PowerButtonEnum.asdFlatStyle.System) &&
						SystemIsStandard()))
				DrawTheButton();
			}
			
		}

		/// <summary>
		/// Negative values become 0. Outside design mode the value is further capped by
		/// GetBevelMaxSize(): with a cap of 4, setting 10 stores 4, while the designer keeps 10.
		/// Redrawing follows the same Standard/System rule as CoolButton.
		/// </summary>
		[Description("Returns/sets the raised effect height for the PowerButton object when its Appearance property is set to 'ThreeD' or 'ThreeDWithMoush'."),
        DefaultValue(1), Category("Border")]
		public int Bevel
		{
			get
			{
				return m_nBevel;
			}
			set
			{
				if (value < 0)
				{
					value = 0;
				}
				
				m_nBevel = value;
				
				if (!DesignMode)
				{
					// Test Validity
					if (GetBevelMaxSize() < m_nBevel)
					{
						m_nBevel = GetBevelMaxSize();
					}
				}
				
				if((m_nFlatStyle == PowerButtonEnum.asdFlatStyle.Standard) ||
							((m_nFlatStyle == PowerButtonEnum.asdFlatStyle.System) &&
							SystemIsStandard()))
				DrawTheButton();
			}
		}

		[Category("Border"), Description("Returns/sets the bevel upper shade color for the PowerButton object when its Appearance property is set to 'ThreeD' or 'ThreeDWithMoush'.")]
		public Color BevelUpperShade
		{
			set
			{
				// Packs the color into blue-green-red order and drops alpha, so
				// Color.FromArgb(255, 10, 20, 30) is stored as 0x001E140A.
				m_crBevelUpperShade = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if ((m_nFlatStyle == PowerButtonEnum.asdFlatStyle.Standard) ||
						((m_nFlatStyle == PowerButtonEnum.asdFlatStyle.System) &&
						SystemIsStandard()))
				{
					DrawTheButton();
				}
			}
		}

		[Category("Border"), Description("Returns/sets the bevel lower shade color for the PowerButton object when its Appearance property is set to 'ThreeD' or 'ThreeDWithMoush'.")]		
		public Color BevelLowerShade
		{
			set
			{
				m_crBevelLowerShade = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if ((m_nFlatStyle == PowerButtonEnum.asdFlatStyle.Standard) ||
						((m_nFlatStyle == PowerButtonEnum.asdFlatStyle.System) &&
						SystemIsStandard()))
				{
					DrawTheButton();
				}
			}
		}

		[Category("Border"), Description("Returns/sets the PowerButton object border color")]		
		public Color BorderColor
		{
			set
			{			
				if(Color.FromArgb((int)m_crBorderColor) == value)
				{
					return;
				}
				
				m_crBorderColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				m_bEnter = true;
				
				// When m_bNoApply is clear, a changed color also marks BorderColorCustom and
				// repaints. When it is set, the color is stored silently. Either way the flag is
				// cleared once the early-return test has been passed.
				if (!m_bNoApply)
				{
					BorderColorCustom = true;
					DrawTheButton();
				}
				
				m_bNoApply = false;
			}
		}

		[Category("Image"),
		Description("Returns/sets the color that enables the blending of the embedded image background color with the PowerButton object background color to provide a smooth appearance.")]
		public Color ImageTransparentColor
		{
			set
			{
				m_crImageTransparentColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if (m_imgUpImage != null)
				{
					DrawTheButton();
				}
			}
		}

		/// <summary>
		/// The getter builds a managed string from the native buffer, reading up to its terminating
		/// NUL. The setter goes through SetTooltipText.
		/// </summary>
		[Category("Appearance"), Description("Returns/sets the pop-up text that appears when the mouse pointer pauses over a PowerButton object."),DefaultValue("")]
		public  string TooltipText
		{
			get
			{
				return new String( m_strTooltipText->m_pchData);
			}
			set { SetTooltipText(value); }
		}
			
		[Description("Returns/sets a Boolean value that indicates whether a dotted border is drawn inside the PowerButton object upon receiving the focus."),
		Category("Border"), DefaultValue(true)]
		public bool ShowFocusBorder
		{
			get
			{
				return m_bShowFocusBorder;
			}
			set
			{
				m_bShowFocusBorder = value;
				DrawTheButton();
			}
		}
		
		[Category("Border"), DefaultValue(true), Description("Returns/sets a Boolean value that indicates whether a thick border is drawn around the PowerButton object.")]
		public bool ShowDefaultBorder
		{
			get
			{
				return m_bShowDefaultBorder;
			}
			set
			{
				m_bShowDefaultBorder=value;
				DrawTheButton();
			}
		}
		
		/// <summary>
		/// Turning Active off clears any toggle press. The native window state changes only while
		/// Enabled is true, and OnEnabledChanged applies the same logic when the control is enabled
		/// again.
		/// </summary>
		[Category("Behavior"), DefaultValue(true), Description("Returns/sets a Boolean value that indicates whether the PowerButton object receives events.")]
		public unsafe bool Active
		{
			get { return m_bActive; }
			
			set
			{
				m_bActive=value;
				
				if (!m_bActive)
				{
					m_bTogglePressed = false;
				}
				
				if (Enabled)
				{
					// In design mode the else branch runs, so an inactive button there keeps its
					// native window enabled and TabStop set to true.
					if ((!m_bActive) && (!DesignMode))
					{
						this.TabStop=false;
						IntPtr hnd = this.Handle;
						// EnableWindow with 0 disables the native window without changing the
						// WinForms Enabled property, so Enabled can still read true for an
						// inactive button.
						support.Module.EnableWindow(hnd.ToInt32(), 0);

					}
					else
					{
						this.TabStop=true;
						IntPtr hnd = this.Handle; 
						support.Module.EnableWindow(hnd.ToInt32(), 1);

					}
				}
				
				DrawTheButton();
			}
		}

		[Category("Behavior"),
        Description("Returns/sets a sound (wav format) to be played upon clicking the PowerButton object."),
        DefaultValue(PowerButtonEnum.asdClickSound.Beep)]
		public PowerButtonEnum.asdClickSound ClickSound
		{
			get
			{
				return m_nClickSound;
			}
			set { m_nClickSound = value; }
		}

		/// <summary>
		/// Only a getter is shown here. The designer edits the value through WaveFileNameEditor.
		/// </summary>
		[Category("Behavior"),
        Description("Returns/sets a sound file (wav format) that is played upon clicking the PowerButton object."),
        DefaultValue(""), EditorAttribute(typeof(Pelvatra.PowerTouch.WaveFileNameEditor), typeof(System.Drawing.Design.UITypeEditor))]
		public   unsafe string ClickSoundFile
		{
			get
			{
				return new String(m_strClickSoundFile->m_pchData);
			}
		}
		
		/// <summary>
		/// Like the other MouseIn setters, this stores the value in any state but repaints only
		/// while the pointer is over the button.
		/// </summary>
		[Description("Returns/sets the foreground color used to display the text when the mouse moves over the PowerButton object."), Category("Text")]
		public Color MouseInForeColor
		{
			set
			{
				m_crMouseInForeColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if (m_bMouseIn)
				{
				DrawTheButton();
				}
				
			}
		}

		/// <summary>
		/// The Hyperlink setter repaints in every case, while ShowHyperlink and HyperlinkAddress
		/// repaint only while hyperlink mode is on.
		/// </summary>
		[Category("Hyperlink"),Description("Returns/sets a Boolean value that determines whether the hyperlink mode is active when the PowerButton object is clicked."), DefaultValue( false)]
		public bool Hyperlink
		{
			get
			{
				return m_bHyperlink;
			}
			
			set
			{
				m_bHyperlink = value;
				DrawTheButton();
			}
		}

		[Category("Hyperlink"), DefaultValue(false), Description("Returns/sets a Boolean value that determines whether to show the HyperlinkAddress property instead of the PowerButton object text.")]
		public bool ShowHyperlink
		{
			get
			{
				return m_bShowHyperlink;
			}
			set
			{
				m_bShowHyperlink = value;

				if (m_bHyperlink)
					{
					DrawTheButton();
					}
			}
		}
		
		/// <summary>
		/// The managed string is copied into an HGlobal UTF-16 buffer, assigned into the native
		/// string with a length taken from wcslen, and the buffer is then freed. A null value gives
		/// a zero pointer, so the length passed is 0.
		/// </summary>
		[Description("Returns/sets the hyperlink destination address."), Category("Hyperlink"),
		DefaultValue("")]
		public  unsafe string HyperlinkAddress
		{
			set
			{
				ushort* Buff;
				unsafe 
				{
					IntPtr p =Marshal. StringToHGlobalUni(value);
					Buff = (ushort*) p.ToPointer();
										
					CString.op_Assignment(m_strHyperlinkAddress, Buff
							, (Buff == null) ?0: (int)BaseModule.wcslen(Buff));
					
					System.Runtime.InteropServices.Marshal.FreeHGlobal(p);
				}
				// Repaints only when the address is displayed in place of the text.
				if ( m_bHyperlink && m_bShowHyperlink)
				{
					DrawTheButton();
				}
			}
			get{ return new string(m_strHyperlinkAddress->m_pchData);}
		}
		
		[Category("Appearance"),RefreshProperties(RefreshProperties.Repaint),Description("Returns/sets the color scheme that is associated with the 'XPStyle' Appearance.")]
		public PowerButtonEnum.asdXPColorScheme XPColorScheme
		{
			get{return m_nXPColorScheme;}
			set { m_nXPColorScheme = value; DrawTheButton(); }
		}
		#endregion Appearance Properties

		#region Behavior Properties

		[Category("Behavior"), DefaultValue(false), Description("Returns / sets the color scheme that is associated with the 'XPStyle' Appearance.")]
		public bool ToggleButton
		{
			get	{
				return m_bToggleButton;
			}
			
			set{
				m_bToggleButton=value;
				
				// Toggle mode and Menu mode exclude each other. Enabling toggle mode while Menu is
				// set shows an error box, reverts the flag to false and returns without
				// repainting.
				if(m_bToggleButton && m_bMenu)
				{
					// Display Error and reset the Button value
					m_bToggleButton = false;
					MessageBox.Show("This property is invalid if Menu property is set to True", "Pelvatra PowerButton", MessageBoxButtons.OK, MessageBoxIcon.Error);
					return;
				}
				
				// A successful change clears any pressed toggle state, so switching modes starts
				// from the released look.
				m_bTogglePressed=false;
				DrawTheButton();
			}
		}
		#endregion Behavior Properties

		#region Image Properties
		[Category("Image"),
		Description("Returns/sets the embedded image to be displayed in the PowerButton object when the mouse moves over the PowerButton object."),
		DefaultValue(typeof(System.Drawing.Image), "None")]
		public Image MouseInImage
		{
			set
			{
				// Both branches store the value unchanged, so null simply clears the mouse-in
				// image.
				if (value == null)
				{
					m_imgMouseInImage = null;
				}
				else
				{
					m_imgMouseInImage = value;
				}
				
				if (m_bMouseIn)
				{
					DrawTheButton();
				}
			}
			get
			{
				return m_imgMouseInImage;
			}
		}
		
		[Category("Image"), DefaultValue(typeof(System.Drawing.Image), "None"), Description("Returns/sets the embedded image to be displayed in the PowerButton object.")]
		public Image Image
		{
			get
			{
				return m_imgUpImage;
			}
			// The Image setter repaints in every case. When an ImageList entry applies,
			// GetActiveUpImage draws that entry instead of this image.
			set
			{
				if (value == null)
				{
					m_imgUpImage = null;
				}
				else
				{
					m_imgUpImage = value;
				}
				
				DrawTheButton();
			}
		}
		
		[Category("Image"), DefaultValue(typeof(System.Drawing.Image), "None"),
		Description("Returns/sets the embedded image to be displayed in the PowerButton object when it is disabled.")]
		public Image DisabledImage
		{
			set
			{
				if (value == null)
				{
					m_imgDisabledImage = null;
				}
				else
				{
					m_imgDisabledImage = value;
				}
				
				if (!Enabled)
				{
					DrawTheButton();
				}
			}
			get
			{
				return m_imgDisabledImage;
			}
		}

		[Category("Image"), DefaultValue(typeof(System.Drawing.Image), "None"), 
		Description("Returns/sets the embedded image to be displayed in the PowerButton object when it is pressed down or toggled when the ToggleButton property is set to 'True'.")]
		public Image DownImage
		{
			set
			{
				if (value == null)
				{
					m_imgDownImage = null;
				}
				else
				{
					m_imgDownImage = value;
				}
				
				// The pressed image is visible while the mouse is held down or while a toggle is
				// pressed, so a repaint is needed only then.
				if (m_bMousePressed || m_bTogglePressed)
				{
					DrawTheButton();
				}
			}
			get
			{
				return m_imgDownImage;
			}
		}

		[Category("Text"),
		Description("Returns/sets the font for the text when the mouse moves over the PowerButton object.")]
		public Font MouseInFont
		{
			set
			{
				m_fntMouseInFont=value;
				
				if (m_bMouseIn)
				{
					DrawTheButton();
				}
			}
		}

		#endregion Image Properties

		#region Border Properties

		[Category("Border"),
    	Description("Returns/sets the PowerButton object border style."),
        DefaultValue(PowerButtonEnum.asdBorderStyle.Ridged)]
		public PowerButtonEnum.asdBorderStyle BorderStyle
		{
			get
			{
				return m_nBorderStyle;
			}
			set { m_nBorderStyle = value; DrawTheButton(); }
		}
        
		[Category("Text"), Description("Returns/sets the font for the PowerButton object text when the PowerButton object is disabled.")]
		public Font DisabledFont
		{
			set
			{
				m_fntDisabledFont=value;
				
				if (!Enabled)
				{
					DrawTheButton();
				}
			}
		}
       
		[Category("Text"), Description("Returns/sets the foreground color used to displaty the text when the PowerButton object is disabled.")]
		public Color DisabledForeColor
		{
			set
			{
				m_crDisabledForeColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
					if (!Enabled)
				{
					DrawTheButton();
				}
			}
		}

		[Category("Appearance"),
		Description("Returns/sets the PowerButton object background fill color when the PowerButton object is disabled.")]
		public Color DisabledBackColor
		{
			set
			{
				m_crDisabledBackColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if (!Enabled)
				{
					DrawTheButton();
				}
			}
		}

		[Category("Border"), Description("Returns/sets the border color when the PowerButton object is disabled.")]		
		public Color DisabledBorderColor
		{
			set
			{
				m_crDisabledBorderColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if (!Enabled)
				{
					DrawTheButton();
				}
			}
		}
       
		[Category("Appearance"),
		Description("Returns/sets the PowerButton object background fill color when the mouse moves over the PowerButton object.")]
		public Color MouseInBackColor
		{
			set
			{
				m_crMouseInBackColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if (m_bMouseIn)
				{
					DrawTheButton();
				}
			}
		}

		[Category("Border"), Description("Returns/sets the PowerButton object border color when the mouse moves over the PowerButton object.")]
		public Color MouseInBorderColor
		{
			set
			{
				m_crMouseInBorderColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				// Marks the mouse-in border color as user-set so that IsXPBorderColorCustom
				// reports it. This setter never clears the flag again.
				MouseInBorderColorCustom = true;
				
				if (m_bMouseIn)
				{
					DrawTheButton();
				}
			}
		}

		[Category("Border"), DefaultValue(PowerButtonEnum.asdBorderStyle.Ridged),
        Description("Returns/sets the PowerButton object border style when the mouse moves over the PowerButton object.")]		
		public PowerButtonEnum.asdBorderStyle MouseInBorderStyle
		{
			get
			{
				return m_nMouseInBorderStyle;
			}
		}
		
		[Category("Appearance"), Description("Returns/sets the PowerButton's object translucency style."), DefaultValue(PowerButtonEnum.asdTranslucentStyle.None)]
		public PowerButtonEnum.asdTranslucentStyle TranslucentStyle
		{
			get
			{
				return m_nTranslucentStyle;
			}
		}
		
		[Category("Appearance"), Description("Returns/sets the translucency level for the PowerButton object."), DefaultValue(120)]
		public int TranslucentLevel
		{
			set
			{
				// Any integer is accepted. With the translucent style All, a level of 0 makes the
				// button count as fully transparent.
				m_nTranslucentLevel = value;
				DrawTheButton();
			}
			get
			{
				return m_nTranslucentLevel;
			}
		}
		#endregion Border Properties
		#region Image Properties
		[Category("Image"), DefaultValue(PowerButtonEnum.asdImageStyle.Normal),
		Description("Returns/sets the drawing style for the embedded image in the PowerButton object.")]
		public PowerButtonEnum.asdImageStyle ImageStyle
		{
			get
			{
				return m_nImageStyle;
			}
		}

		[Category("Image"),
		Description("Returns/sets the color that enables the blending of the embedded DisabledImage background color with the PowerButton object background color in order to provide a smooth appearance.")]
		public Color DisabledImageTransparentColor
		{
			set
			{
				m_crDisabledImageTransparentColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if (!Enabled && m_imgDisabledImage != null)
				{
					DrawTheButton();
				}
			}
		}

		[Category("Image"),
		Description("Returns/sets the color that enables the blending of the embedded DownImage background color with the PowerButton object background color in order to provide a smooth appearance.")]
		public Color DownImageTransparentColor
		{
			set
			{
				m_crDownImageTransparentColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if(m_bMousePressed || m_bTogglePressed)
				{
					if (m_imgDownImage != null)
					{
						DrawTheButton();
					}
				}
			}
		}
		
		[Category("Image"),
		Description("Returns/sets the color that enables the blending of the embedded MouseInImage background color with the PowerButton object background color in order to provide a smooth appearance.")]
		public Color MouseInImageTransparentColor
		{
			set
			{
				m_crMouseInImageTransparentColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if (m_bMouseIn)
				{
					if (m_imgMouseInImage != null)
					{
					DrawTheButton();
					}
				}
			}
		}

		#endregion Image Properties
		#region Behavior Properties
		[Category("Behavior"), DefaultValue(PowerButtonEnum.asdClickSound.Click), 
		Description("Returns/sets a sound (wav format) to be played when the mouse moves over the PowerButton object.")]
		public PowerButtonEnum.asdClickSound MouseInSound
		{
			get
			{
				return m_nMouseInSound;
			}
			set { m_nMouseInSound = value; }
		}
		
		[EditorAttribute(typeof(Pelvatra.PowerTouch.WaveFileNameEditor), typeof(System.Drawing.Design.UITypeEditor)),
		Category("Behavior"), Description("Returns/sets a sound file (wav format) that is played when the mouse moves over the PowerButton object."), DefaultValue("")]
		public   unsafe string MouseInSoundFile
		{
			get
			{
				return new String(m_strMouseInSoundFile->m_pchData);
			}
		}

		#endregion Behavior Properties

		#region Text Properties
		[Category("Text"), DefaultValue("6;6;6;6"), Description("Returns/sets in one string value the spaces, in pixel, between the left, top, right and bottom PowerButton object edges and the edges of the text characters.")]
		public   unsafe string TextMargins
		{
			get
			{
				return new String(m_strTextMargins->m_pchData);
			}
			// Copies the text into the native string in the same way as HyperlinkAddress, then
			// repaints in every case.
			set
			{
				ushort* Buff;
				unsafe 
				{
					IntPtr p = System.Runtime.InteropServices.Marshal.StringToHGlobalUni(value);
					Buff = (ushort*) p.ToPointer();
					
					CString.op_Assignment(m_strTextMargins, Buff
						, (Buff == null) ?0: (int)BaseModule.wcslen(Buff));
					
					// free IntPtr
					System.Runtime.InteropServices.Marshal.FreeHGlobal(p);
				}
				DrawTheButton();
			}
		}

		[Category("Image"), DefaultValue("6;6;6;6"), Description("Returns/sets in one string value the spaces, in pixel, between the left, top, right and the bottom PowerButton object edges and the edges of the embedded image.")]
		public   unsafe string ImageMargins
		{
			get
			{
				return new String(this.m_strImageMargins->m_pchData);
			}
			// Unlike TextMargins, the temporary buffer stays allocated across the repaint. It is
			// freed afterwards through a second IntPtr built from the same address.
			set
			{
				ushort* Buff;
				unsafe 
				{
					IntPtr p = System.Runtime.InteropServices.Marshal.StringToHGlobalUni(value);
					Buff = (ushort*) p.ToPointer();
					
					CString.op_Assignment(m_strImageMargins,  Buff
						, (Buff == null) ?0: (int)BaseModule.wcslen(Buff));
				}		
				
				// Repaints only when an image is on screen: the normal image, or the image of
				// whichever mouse-in, pressed or disabled state is current.
				if ((m_imgUpImage != null) || (m_bMouseIn && m_imgMouseInImage != null)
						|| (m_bMousePressed && m_imgDownImage != null) || (!Enabled && m_imgDisabledImage != null))
				{
					DrawTheButton();
				}
				
				// free IntPtr
				IntPtr p2 = new IntPtr(Buff);
				System.Runtime.InteropServices.Marshal.FreeHGlobal(p2);
			}
		}
		
		[Category("Behavior"),DefaultValue(true),
		Description("Returns/sets a Boolean value that indicates whether 'MouseIn' properties are enabled and active.")]
		public bool EnableMouseInProperties
		{
			get
			{
				return m_bEnableMouseInProperties;
			}
			// When false, the mouse-in color, border and gradient selectors fall through to the
			// normal look. A repaint is needed only while the pointer is over the button.
			set
			{
				m_bEnableMouseInProperties=value;
				
				if (m_bMouseIn)
				{
					DrawTheButton();
				}
			}
		}
		
		[Description("Returns/sets a Boolean value that indicates whether 'Down' properties are enabled and active."), Category("Behavior"), DefaultValue(true)]
		public bool EnableDownProperties
		{
			get
			{
				return m_bEnableDownProperties;
			}
			// When false, the pressed-state selectors fall back to the mouse-in or normal look,
			// and DrawDownGradient hands non-XP styles to DrawMouseInGradient.
			set
			{
				m_bEnableDownProperties=value;
				
				if (m_bMousePressed || m_bTogglePressed)
				{
					DrawTheButton();
				}
			}
		}
		
		[Description("Returns/sets a Boolean value that indicates whether 'Disabled' properties are enabled and active."), DefaultValue(true), Category("Behavior")]
		public bool EnableDisabledProperties
		{
			get
			{
				return m_bEnableDisabledProperties;
			}
			// When false, a disabled button uses its normal colors, border and gradient instead of
			// the Disabled set.
			set
			{
				m_bEnableDisabledProperties=value;
				
				if (!Enabled)
				{
					DrawTheButton();
				}
			}
		}

		[Category("Text"), DefaultValue(false), 
		Description("Returns/sets a Boolean value that indicates whether the PowerButton object text will wrap automatically when there is more text than can fit on a single line.")]
		public bool TextWrap
		{
			set
			{
				m_bTextWrap=value;
				DrawTheButton();
			}
			get
			{
				return m_bTextWrap;
			}
		}
		#endregion Text Properties

		#region Down Properties
		[Category("Border"),DefaultValue(PowerButtonEnum.asdBorderStyle.Ridged),
		Description("Returns/sets the PowerButton object border style when the PowerButton object is pressed down or toggled when  the ToggleButton property is set to 'True'.")]
		public PowerButtonEnum.asdBorderStyle DownBorderStyle
		{
			get
			{
				return m_nDownBorderStyle;
			}
		}

		[Description("Returns/sets the font for the text when the PowerButton object is pressed down or toggled when the ToggleButton property is set to 'True'."),
		Category("Text")]
		public Font DownFont
		{
			set
			{
				m_fntDownFont=value;

				if (m_bMousePressed || (m_bToggleButton && m_bTogglePressed))
				{
					DrawTheButton();
				}
			}
		}

		[Category("Appearance"),
		Description("Returns/sets the PowerButton object background fill color when the PowerButton object is pressed down or toggled in case the ToggleButton property is set to 'True'.")]
		public Color DownBackColor
		{
			set
			{
				m_crDownBackColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if ((m_bMousePressed)||(m_bTogglePressed))
				{
					DrawTheButton();
				}
			}
		}
       
		[Category("Border"), Description("Returns/sets the PowerButton object border color when the PowerButton object is pressed down or toggled in case the ToggleButton property is set to 'True'.")]		
		public Color DownBorderColor
		{
			set
			{
				m_crDownBorderColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				DownBorderColorCustom = true;
				
				if (m_bMousePressed || m_bTogglePressed)
				{
					DrawTheButton();
				}
			}
		}
		
		[Category("Text"),Description("Returns/sets the foreground color used to display the text when the PowerButton object is pressed down or toggled when the ToggleButton property is set to 'True'.")]
		public Color DownForeColor
		{
			set
			{
				m_crDownForeColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if (m_bMousePressed || m_bTogglePressed)
				{
					DrawTheButton();
				}
			}
		}

		[Description("Returns/sets a Boolean value that indicates whether the PowerButton object produces a gradient effect."),
		Category("Gradient"), DefaultValue(false)]
		public bool Gradient
		{
			set
			{
				m_bGradient=value;
				// The XP-style reset runs before the repaint, so switching Gradient while
				// GradientStyleXPStyle2 is selected overwrites GradientColor2 with 0x00FFFFFF. The
				// disabled, mouse-in and down gradients have the same pairing.
				ResetGradientColor2ForXPStyle2();
				DrawTheButton();
			}
			
			get
			{
				return m_bGradient;
			}
		}

		[Description("Returns/sets a Boolean value that indicates whether the PowerButton object produces a gradient effect when it is disabled."),
		Category("Gradient"), DefaultValue(false)]
		public bool DisabledGradient
		{
			set
			{
				m_bDisabledGradient=value;
				ResetDisabledGradientColor2ForXPStyle2();
				
				// Repaints only when the disabled look is actually in use, meaning the control is
				// disabled and the Disabled properties are on.
				if (m_bEnableDisabledProperties && !Enabled)
				{
					DrawTheButton();
				}
			}
			
			get
			{
				return m_bDisabledGradient;
			}
		}

		[Description("Returns/sets a Boolean value that indicates whether the PowerButton object produces a gradient effect when the mouse moves over it."),
		Category("Gradient"), DefaultValue(false)]
		public bool MouseInGradient
		{
			set
			{
				m_bMouseInGradient=value;
				ResetMouseInGradientColor2ForXPStyle2();
				
				// Skips the repaint in design mode, because IsMouseInGradientEnabled also ignores
				// this gradient there.
				if (!DesignMode && m_bEnableMouseInProperties && m_bMouseIn)
				{
					DrawTheButton();
				}
			}
			
			get
			{
				return m_bMouseInGradient;
			}
		}

		[Description("Returns/sets a Boolean value that indicates whether the PowerButton object produces a gradient effect when it is pressed down."),
		Category("Gradient"), DefaultValue(false)]
		public bool DownGradient
		{
			set
			{
				m_bDownGradient=value;
				ResetDownGradientColor2ForXPStyle2();
				
				if (!DesignMode && m_bEnableDownProperties)
				{
					if (m_bMousePressed || m_bTogglePressed)
                    {
                        DrawTheButton();
                    }
				}
			}
			
			get
			{
				return m_bDownGradient;
			}
		}
		#endregion Down Properties

		#region Gradient Properties
		[Category("Gradient"), Description("Returns/sets the PowerButton object gradient color 1.")]
		public Color GradientColor1
		{
			set
			{
				m_crGradientColor1 = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if (IsGradientEnabled())
				{
					DrawTheButton();
				}
			}
		}
       
		[Category("Gradient"), Description("Returns/sets the PowerButton object gradient color 2.")]
		public Color GradientColor2
		{
			set
			{
				// The reset runs before the assignment, so the value given here replaces any
				// 0x00FFFFFF that the reset wrote. The repaint follows IsGradientEnabled, which
				// tests only the Gradient flag.
				ResetGradientColor2ForXPStyle2();
				m_crGradientColor2 = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if (IsGradientEnabled())
				{
					DrawTheButton();
				}
			}
		}

		[Description("Returns/sets the gradient color 1 when the PowerButton object is disabled."),
		Category("Gradient")]
		public Color DisabledGradientColor1
		{
			set
			{
				m_crDisabledGradientColor1 = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				// IsDisabledGradientEnabled also requires the control to be disabled, so this
				// color change is repainted only while it is on screen.
				if (IsDisabledGradientEnabled())
				{
					DrawTheButton();
				}
			}
		}

		[Category("Gradient"), Description("Returns/sets the gradient color 2 when the PowerButton object is disabled.")]
		public Color DisabledGradientColor2
		{
			set
			{
				ResetDisabledGradientColor2ForXPStyle2();
				m_crDisabledGradientColor2 = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if (IsDisabledGradientEnabled())
				{
					DrawTheButton();
				}
			}
		}
       
		[Category("Gradient"), Description("Returns/sets the gradient color 1 when the mouse moves over the PowerButton object.")]
		public Color MouseInGradientColor1
		{
			set
			{
				m_crMouseInGradientColor1 = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				// IsMouseInGradientEnabled requires run time, the MouseInGradient flag, the
				// MouseIn properties and the pointer being over the button.
				if (IsMouseInGradientEnabled())
				{
					DrawTheButton();
				}
			}
		}

		[Category("Gradient"), Description("Returns/sets the gradient color 2 when the mouse moves over the PowerButton object.")]
		public Color MouseInGradientColor2
		{
			set
			{
				ResetMouseInGradientColor2ForXPStyle2();
				m_crMouseInGradientColor2 = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if (IsMouseInGradientEnabled())
				{
					DrawTheButton();
				}
			}
		}

		[Category("Gradient"),
    	Description("Returns/sets the gradient color 1 when the PowerButton object is pressed down.")]
		public Color DownGradientColor1
		{
			set
			{
				m_crDownGradientColor1 = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				// IsDownGradientEnabled requires run time, the DownGradient flag, the Down
				// properties, and either a press or a pressed toggle.
				if (IsDownGradientEnabled())
				{
					DrawTheButton();
				}
			}
		}

		[Category("Gradient"), Description("Returns/sets the gradient color 2 when the PowerButton object is pressed down.")]		
		public Color DownGradientColor2
		{
			set
			{
				ResetDownGradientColor2ForXPStyle2();
				m_crDownGradientColor2 = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				if (IsDownGradientEnabled())
				{
					DrawTheButton();
				}
			}
		}

		[Category("Gradient"),Description("Returns/sets the PowerButton object gradient style."),
		DefaultValue(PowerButtonEnum.asdGradientFillStyle.LinearGradient)]	
		public PowerButtonEnum.asdGradientFillStyle GradientStyle
		{
			get
			{
				return m_nGradientStyle;
			}
		}
		
		[Description("Returns/sets the gradient style when the PowerButton object is disabled."), 
		Category("Gradient"), DefaultValue(PowerButtonEnum.asdGradientFillStyle.LinearGradient)]
		public PowerButtonEnum.asdGradientFillStyle DisabledGradientStyle
		{
			
			get
			{
				return m_nDisabledGradientStyle;
			}
		}
		
		[Description("Returns/sets the gradient style when the mouse moves over the PowerButton object."),
		Category("Gradient"), DefaultValue(PowerButtonEnum.asdGradientFillStyle.LinearGradient)]
		public PowerButtonEnum.asdGradientFillStyle MouseInGradientStyle
		{
			get
			{
				return m_nMouseInGradientStyle;
			}
		}
		
		[Category("Gradient"), 
		Description("Returns/sets the gradient style when the PowerButton object is pressed down."),
		DefaultValue(PowerButtonEnum.asdGradientFillStyle.LinearGradient)]
		public PowerButtonEnum.asdGradientFillStyle DownGradientStyle
		{
			get
			{
				return m_nDownGradientStyle;
			}
		}
		
		[Description("Returns/sets the PowerButton object  gradient style variant."),
		Category("Gradient"), DefaultValue(PowerButtonEnum.asdGradientStyleVariant.GradientStyleVariant1)]					
		public PowerButtonEnum.asdGradientStyleVariant GradientStyleVariant
		{
			get
			{
				return m_nGradientStyleVariant;
			}
		}
			
		[Description("Returns/sets the gradient style variant when the PowerButton object is pressed down object."),
        DefaultValue(PowerButtonEnum.asdGradientStyleVariant.GradientStyleVariant1),
        Category("Gradient")]
		public PowerButtonEnum.asdGradientStyleVariant DisabledGradientStyleVariant
		{
			get
			{
				return m_nDisabledGradientStyleVariant;
			}
		}
		
		[Category("Gradient"),
		Description("Returns/sets the gradient style variant when the mouse moves over the PowerButton object."),
		DefaultValue(PowerButtonEnum.asdGradientStyleVariant.GradientStyleVariant1)]
		public PowerButtonEnum.asdGradientStyleVariant MouseInGradientStyleVariant
		{
			get
			{
				return m_nMouseInGradientStyleVariant;
			}
		}
		
		[Category("Gradient"),Description("Returns/sets the gradient style variant when the PowerButton object is pressed down object."),
		DefaultValue(PowerButtonEnum.asdGradientStyleVariant.GradientStyleVariant1)]
		public PowerButtonEnum.asdGradientStyleVariant DownGradientStyleVariant
		{
			get 
			{
				return m_nDownGradientStyleVariant;
			}
		}


		#endregion Gradient Properties

		#region Image Properties
		[Description("Returns/sets the drawing style for the embedded MouseInImage in the PowerButton object."),
		Category("Image"), DefaultValue(PowerButtonEnum.asdImageStyle.Normal)]
		public PowerButtonEnum.asdImageStyle MouseInImageStyle
		{
			get
			{
				return m_nMouseInImageStyle;
			}
		}

		[Description("Returns/sets the drawing style for the embedded DownImage in the PowerButton object."),
        Category("Image"), DefaultValue(PowerButtonEnum.asdImageStyle.Normal)]
		public PowerButtonEnum.asdImageStyle DownImageStyle
		{
			get
			{
				return m_nDownImageStyle;
			}
		}
		
		[Description("Returns/sets the drawing style for the embedded DisabledImage in the PowerButton object."),
		DefaultValue(PowerButtonEnum.asdImageStyle.Normal), Category("Image")]
		public PowerButtonEnum.asdImageStyle DisabledImageStyle
		{
			get
			{
				return m_nDisabledImageStyle;
			}
		}

		[Category("Image"),
		DefaultValue(PowerButtonEnum.asdImageEffect.None),
		Description("Returns/sets the effect applied on the PowerButton object embedded image when the PowerButton object is pressed down or toggled when the ToggleButton property is set to 'True'.")]
		public PowerButtonEnum.asdImageEffect ImageEffectWhenMouseDown
		{
			get
			{
				return m_nImageEffectWhenMouseDown;
			}
		}

		[Category("Image"),
		Description("Returns/sets the effect applied on the PowerButton object embedded image when the mouse moves over the PowerButton object."),
		DefaultValue(PowerButtonEnum.asdImageEffect.None)]
		public PowerButtonEnum.asdImageEffect ImageEffectWhenMouseOver
		{
			get
			{
				return m_nImageEffectWhenMouseOver;
			}
		}

		[Category("Appearance"),
		Description("Returns/sets in one string value the corner style for all the PowerButton object corners."), DefaultValue("0;0;0;0")]
		public   unsafe string CornerStyle
		{
			get
			{
				return new String(m_strCornerStyle->m_pchData);
			}
		}

		[Category("Appearance"),
		Description("Returns/sets in one string value the corner rounding level for all the PowerButton object corners."), DefaultValue("1;1;1;1")]
		public   unsafe string CornerRoundingLevel
		{
			get
			{
				return new String(m_strCornerRoundingLevel->m_pchData);
			}
		}

		[RefreshProperties(RefreshProperties.Repaint),
		Category("Appearance"),
		Description("Returns/sets the PowerButton object appearance style."), DefaultValue(PowerButtonEnum.asdAppearanceStyle.Custom)]
		public PowerButtonEnum.asdAppearanceStyle AppearanceStyle
		{
			get
			{
				return m_nAppearanceStyle;
			}
		}
		
		[Category("Menu"),
		Description("Returns/Sets the alignment for the PowerButton object Menu button."),
		DefaultValue(PowerButtonEnum.asdMenuAlignment.Right)]
		public PowerButtonEnum.asdMenuAlignment MenuButtonAlignment
		{
			get
			{
				return m_nMenuButtonAlignment;
			}
		}

		[Category("Menu"),
		Description("Returns/Sets the alignment for the PowerButton object Menu."),
		DefaultValue(PowerButtonEnum.asdMenuAlignment.Left)]
		public PowerButtonEnum.asdMenuAlignment MenuAlignment
		{
			get
			{
				return m_nMenuAlignment;
			}
		}
		  
		[Category("Menu"), DefaultValue(PowerButtonEnum.asdMenuButtonStyle.BushMenu),
        Description("Returns/sets the PowerButton object menu button style.")]
		public PowerButtonEnum.asdMenuButtonStyle MenuButtonStyle
		{
			get
			{
				return m_nMenuButtonStyle;
			}
		}

		[Category("Menu"),  Description("Returns/sets the color for the direction arrow triangle inside the PowerButton object Menu button.")]
		public Color MenuButtonTriangleColor
		{
			set
			{
				m_crMenuButtonTriangleColor = (uint)((value.B << 16) | (value.G << 8) | value.R);
				
				// The triangle belongs to the menu button, so the repaint happens only in Menu
				// mode.
				if (m_bMenu)
				{
					DrawTheButton();
				}
			}
		}

		[Category("Menu"), Description("Returns/sets the width of the PowerButton object Menu button."), DefaultValue(17)]
		public int MenuButtonWidth
		{
			get
			{
				return m_nMenuButtonWidth;
			}
			// Any width is stored without validation; a repaint happens only in Menu mode.
			set
			{
				m_nMenuButtonWidth = value;
				if (m_bMenu)
				{
					DrawTheButton();
				}
			}
		}
	   
		[Category("Menu"),
        Description("Returns/sets a Boolean value that indicates whether the PowerButton object menu side bar, which is located on the left side of the menu is visible."),
        DefaultValue(false)]		
		public bool MenuSidebar
		{
			get
			{
				return m_bMenuSidebar;
			}
			
			// The menu appearance properties here store their values without repainting the
			// button.
			set
			{
				m_bMenuSidebar=value;
			}
		}

		[Description("Returns/sets the PowerButton object menu background fill color."), Category("Menu")]
		public Color MenuBackColor
		{
			get
			{
				return m_crMenuBackColor;
			}
			set
			{
				m_crMenuBackColor = value;
			}
		}

		[Category("Menu"), Description("Returns/sets the background color for the PowerButton object Menu side bar, which is located on the left side of the menu.")]
		public Color MenuSidebarColor
		{
			get
			{
				return m_crMenuSidebarColor;
			}
			set
			{
				m_crMenuSidebarColor = value;
			}
		}
		

		[Category("Menu"), Description("Returns/sets the menu item separator color for the PowerButton object menu.")]
		public Color MenuSeparatorColor
		{
			get
			{
				return m_crMenuSeparatorColor;
			}
			set
			{
				m_crMenuSeparatorColor = value;
			}
		}

		[Category("Menu"), Description("Returns/sets the font color for the PowerButton object menu items.")]
		public Color MenuForeColor
		{
			get
			{
				return m_crMenuForeColor;
			}
			set
			{
				m_crMenuForeColor = value;
			}
		}

		[Description("Returns/sets the item selection background color for the PowerButton object menu."), Category("Menu")]
		public Color MenuSelectionBackColor
		{
			get
			{
				return m_crMenuSelectionBackColor;
			}
			set
			{
				m_crMenuSelectionBackColor = value;
			}
		}

		[Category("Menu"), Description("Returns/sets the font for the PowerButton object Menu items.")]
		public Font MenuFont
		{
			
			set
			{
				m_fntMenuFont = value;
			}
		}

		[Category("Menu"), DefaultValue(false), Description("Returns/sets a Boolean value that indicates whether the PowerButton object has a menu.")]
		public bool Menu
		{
			get
			{
				return m_bMenu;
			}
			
			set
			{
				m_bMenu = value;
				
				// Mirror of the ToggleButton rule: setting Menu while toggle mode is on shows an
				// error, reverts the flag and returns without repainting.
				if(m_bToggleButton && m_bMenu)
				{
					// Display Error and reset the Button value
					m_bMenu = false;
					MessageBox.Show("This property is invalid if ToggleButton property is set to True", "Pelvatra PowerButton", MessageBoxButtons.OK, MessageBoxIcon.Error);
					return;
				}
				DrawTheButton();
			}
		}
       
		[Description("Returns/sets a Boolean value that determines whether to show the direction arrow triangle inside the PowerButton object menu button."), DefaultValue(true), Category("Menu")]
		public bool ShowMenuButtonTriangle
		{
			get
			{
				return m_bShowMenuButtonTriangle;
			}
			set
			{
				m_bShowMenuButtonTriangle = value;
				if (m_bMenu)
				{
					DrawTheButton();
				}
			}
		}

		[Description("Returns/sets the font color when a menu item is selected."), Category("Menu")]
		public Color MenuSelectionForeColor
		{
			get
			{
				return m_crMenuSelectionForeColor;
			}
			set
			{
				m_crMenuSelectionForeColor = value;
			}
		}

		[Category("Menu")]
		[EditorAttribute(typeof(Pelvatra.PowerTouch.MenuCollectionEditor), typeof(System.Drawing.Design.UITypeEditor)),DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PowerButtonMenuItemCollection MenuItems
		{
			// Creates the collection on first read. Every read then resets its parent item to null
			// and its owner to this button, so the collection reports this button as owner after
			// any access.
			get 
			{ 
				if (m_miMenuItems == null)
				{
					m_miMenuItems = new PowerButtonMenuItemCollection();
				}
				m_miMenuItems.SetParentMenuItem(null);
				m_miMenuItems.SetOwner(this);
				return m_miMenuItems; 
			}
		}

		[Category("Image"),RefreshProperties(RefreshProperties.Repaint),DefaultValue(typeof(System.Windows.Forms.ImageList), null),Description("Returns/sets the ImageList object to be used for referencing an indexed image stored within it so that it can be displayed inside the PowerButton object.")]
		public System.Windows.Forms.ImageList ImageList
		{
			get
			{
				if(m_ilImageList != null)
				{
					return m_ilImageList;
				}
				
				return null;
			}
			
			set
			{
				if(value == null)
				{
					m_ilImageList = null;
				}
				else
				{
					m_ilImageList = value;
					// In design mode an oversized ImageIndex is pulled down to the last image:
					// with 3 images an index of 5 becomes 2, and an empty list gives -1. At run
					// time IsUpImageListApplicable applies the same clamp when the image is
					// fetched.
					if(DesignMode)
					{
						int imgListCnt = m_ilImageList.Images.Count;
						
						if(imgListCnt <= m_nImageIndex)
						{
							m_nImageIndex = imgListCnt - 1;
						}
					}
				}
				
				DrawTheButton();
			}
		}

		[Description("Returns/sets the image index for an image stored inside the referenced ImageList object."), Category("Image"), Editor("System.Windows.Forms.Design.ImageIndexEditor", typeof(UITypeEditor)), TypeConverter(typeof(System.Windows.Forms.ImageIndexConverter)), DefaultValue( - 1)]
		public int ImageIndex
		{
			get
			{
				return m_nImageIndex;
			}
			
			set
			{
				// Any value is accepted, including ones past the end of the list; such values are
				// clamped when the image is fetched.
				m_nImageIndex = value;
				DrawTheButton();
			}
		}
		
		[Description("Returns/Sets the alignment for the PowerButton object text."),	Category("Text"), DefaultValue(ContentAlignment.MiddleCenter)]
		public ContentAlignment TextAlign
		{
			get
			{
				return m_nTextAlign;
			}
		}

		[Category("Image"), DefaultValue(ContentAlignment.MiddleCenter), Description("Returns/Sets the alignment for the image displayed in the PowerButton object.")]
		public ContentAlignment ImageAlign
		{
			
			get
			{
				return m_nImageAlign;
			}
			set { m_nImageAlign = value; DrawTheButton(); }
		}

		[Category("Image"),	DefaultValue(ContentAlignment.MiddleCenter), Description("Returns/Sets the alignment for the image displayed in the PowerButton object when the mouse moves over the PowerButton object.")]
		public ContentAlignment MouseInImageAlign
		{
			get
			{
				return m_nMouseInImageAlign;
			}
			set { m_nMouseInImageAlign = value; if (m_bMouseIn) DrawTheButton(); }
		}

		[Category("Image"), DefaultValue(ContentAlignment.MiddleCenter), Description("Returns/Sets the alignment for the image displayed in the PowerButton object when the PowerButton object is pressed down or toggled.")]
		public ContentAlignment DownImageAlign
		{
			get
			{
				return m_nDownImageAlign;
			}
		}

		[Category("Image"), DefaultValue(ContentAlignment.MiddleCenter), Description("Returns/Sets the alignment for the image displayed in the PowerButton object when the PowerButton object is disabled.")]
		public ContentAlignment DisabledImageAlign
		{
			get
			{
				return m_nDisabledImageAlign;
			}
		}

		[Category("Appearance"),
        Description("Returns/sets the appearance style for the PowerButton object."),
        RefreshProperties(RefreshProperties.Repaint), DefaultValue(PowerButtonEnum.asdFlatStyle.XPStyle)]
		public PowerButtonEnum.asdFlatStyle FlatStyle
		{
			get
			{
				return m_nFlatStyle;
			}
		}
		
		[Category("Menu"), Description("Returns/sets a Boolean value that indicates whether the menu drops automatically when the mouse moves over the PowerButton object."), DefaultValue(false)]
		public bool MenuAutoDrop
		{
			get
			{
				return m_bMenuAutoDrop;
			}
			
			set
			{
				m_bMenuAutoDrop = value;
			}
		}
       
		/// <summary>
		/// Hidden from the property grid. The getter returns null and the setter ignores
		/// assignments, so no background image can be attached through this property.
		/// </summary>
		[DefaultValue(typeof(System.Drawing.Image), "None"), Category("Image"),
		Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public override Image BackgroundImage
		{
			get
			{
				return null;
			}
			
			set
			{
			}
		}

		/// <summary>
		/// Hidden, non-browsable flag that the border color setters raise. Code can still clear it
		/// to return the border to its non-custom state.
		/// </summary>
		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
        Description("This Property will Serialize m_bBorderColorCustom")]
		public bool BorderColorCustom
		{
			set
			{
				m_bBorderColorCustom=value;
			}
			get
			{
				return m_bBorderColorCustom;
			}
		}
	        
	    [Browsable(false),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), 
        Description("This Property will Serialize m_bMouseInBorderColorCustom")]
		public bool MouseInBorderColorCustom
		{
			set
			{
				m_bMouseInBorderColorCustom=value;
			}
			get
			{
				return m_bMouseInBorderColorCustom;
			}
		}
		
		[Browsable(false),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), 
        Description("This Property will Serialize m_bDownBorderColorCustom")]
		public bool DownBorderColorCustom
		{
			set
			{
				m_bDownBorderColorCustom=value;
			}
			get
			{
				return m_bDownBorderColorCustom;
			}
		}

		[Category("Behavior"), DefaultValue(typeof(DialogResult), "None"),
		Description("Returns/sets the dialog result produced in a modal form by clicking the PowerButton object.")]
		public DialogResult DialogResult
		{
			get
			{
				return m_dr;
			}
			set
			{
				// Values outside the DialogResult enum are dropped silently and the previous
				// result is kept.
				if (!Enum.IsDefined(typeof(DialogResult), value))
				{
					return;
				}
				
				m_dr=value;
			}
		}

		#endregion Image Properties

		#endregion PowerButton Custom Properties

		#endregion Public Property Methods

		#region Public Methods
		#region IButtonControl methods and properties  

		/// <summary>
		/// IButtonControl entry point through which the form reports whether this button is its
		/// default. The thick border is requested only when ShowDefaultBorder and Active are true
		/// and the button is not fully transparent; otherwise m_bDefault is forced to false. A
		/// repaint follows in both cases.
		/// </summary>
		public void NotifyDefault( [MarshalAs( UnmanagedType.U1)] bool bDefault)
		{
			if ((m_bShowDefaultBorder)&&(m_bActive)&&(!IsButtonTransparent()))
			{
				m_bDefault=bDefault;
			}
			else
			{
				m_bDefault=false;
			}
			
			DrawTheButton();
		}
		#endregion

        #region Control specific visual and notification methods
		public void PerformClick() 
		{
			// Does nothing unless the control is Enabled, Active and Visible. It signals through
			// the private Invalidate and then clicks through NonMouseClick, so click handlers see
			// a non-mouse click with null EventArgs.
			if( Enabled && m_bActive && Visible ) { 
				Invalidate(); 
				NonMouseClick(null);
			}
		}

		[return: MarshalAs( UnmanagedType.U1)]
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool IsFirstLevelMenuVisible()
		{
			// A null or empty collection gives false. Otherwise the method returns true as soon as
			// one top-level item is visible; nested items are not examined.
			if(this.MenuItems == null || this.MenuItems.Count == 0)
				return false;

			bool retVal = false;

			for(int i = 0; i < this.MenuItems.Count; i++)
			{
				if(MenuItems[i].Visible == true)
				{
					retVal = true;
					break;
				}
			}

			return retVal;
		}
		#endregion Control specific visual and notification methods

		#region PowerButton Shortcut Methods

		/// <summary>
		/// Depth-first search in collection order that returns the first match. A parent item is
		/// searched into but never compared itself. Leaves are compared by the string that
		/// KeyToString gives for their Shortcut, so strShortcut must be in that same format.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public PowerButtonMenuItem SearchForMenuItem(PowerButtonMenuItemCollection pColl, string strShortcut)
		{
			if(pColl == null || pColl.Count == 0x00)
				return null;

			for(int i = 0; i < pColl.Count; i++)
				{
					if(pColl[i].IsParent == true)
					{
						PowerButtonMenuItem pMenuItem = 
							SearchForMenuItem(pColl[i].MenuItems, strShortcut);

						if(pMenuItem != null)
						{
							return pMenuItem;
						}
					}
					else if(InternalMenuItem.KeyToString(pColl[i].Shortcut).Equals(strShortcut))
					{
						return pColl[i];
					}
				}
			
			return null;
		}

		#endregion

		#region PowerButton Shortcut Static Methods
		
		/// <summary>
		/// Walks the control tree depth-first for a PowerButton whose menu is marked as shown. The
		/// type test compares the full type name string, so a subclass fails it and is searched
		/// only as a container. A matching PowerButton whose menu is not shown is not searched
		/// into.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		static public PowerButton IsOpenedMenuOfTypePowerButton(System.Windows.Forms.Control ctlParent)
		{
			if(ctlParent == null)
				return null;
			
			System.Windows.Forms.Control ctl;

			for(int i = 0; i < ctlParent.Controls.Count; i++)
			{
				ctl = ctlParent.Controls[i];
				if(ctl.GetType().ToString().Equals("Pelvatra.PowerTouch.PowerButton"))
				{
					if(((PowerButton)ctl).m_bMenuShown == true)
					{
						return (PowerButton)ctl;
					}
				}
				else if(ctl.Controls.Count > 0)
				{
					PowerButton pbControl = IsOpenedMenuOfTypePowerButton(ctl);
					if(pbControl != null) 
						return pbControl;
				}
			}

			return null;
		}

		[EditorBrowsable(EditorBrowsableState.Never)]
		static public PowerButton SearchInsideActiveForm(System.Windows.Forms.Form pActiveForm, string strShortcut)
		{
			// Treats the form as the root container and returns the first matching button in child
			// order, or null.
			return SearchInsideControl(pActiveForm, strShortcut);
		}

		/// <summary>
		/// A control with children is only descended into and is not tested itself. A childless
		/// control matches when its type name is exactly PowerButton, it is Active, Enabled and in
		/// Menu mode, and SearchForMenuItem finds the shortcut in its menu tree. The first match in
		/// child order wins.
		/// </summary>
		static private PowerButton SearchInsideControl(System.Windows.Forms.Control pParent, string strShortcut)
		{
			System.Windows.Forms.Control ctl;

			for(int i = 0; i < pParent.Controls.Count; i++)
			{
				ctl = pParent.Controls[i];
					if(ctl != null)
					{ 
						if(ctl.Controls.Count > 0)
						{
							PowerButton pb = SearchInsideControl(ctl, strShortcut);
							if(pb != null)
							{
								return pb;
							}
						}
						else
						{
							if(ctl.GetType().ToString().Equals("Pelvatra.PowerTouch.PowerButton")
									&& ((PowerButton)ctl).Active == true && ctl.Enabled == true && 
									((PowerButton)ctl).Menu == true)
							{
								if((((PowerButton)ctl).MenuItems) != null && 
									((PowerButton)ctl).SearchForMenuItem((((PowerButton)ctl).MenuItems), strShortcut) != null)
								{
									return (PowerButton)ctl;
								}
							}
						}
					}
				}

				return null;
			}
			#endregion PowerButton Shortcut Static Methods

		#endregion Public Methods

    #region Control event handling methods

		protected override void WndProc(ref Message msg)
		{	
			switch(msg.Msg)
			{
				case WM_CHAR:
					// Character input is dropped while the button is inactive, so it never reaches
					// base processing or KeyPress.
					if(m_bActive == false)
					{
						return;
					}
					break;
				case WM_MOVE:
					// Returns without calling base.WndProc, so the default handling never sees
					// WM_MOVE for this control.
					return;
				case WM_NCPAINT:
					// For the System flat style, non-client painting first refreshes the window
					// region and then redraws the button before the default handling runs.
					if(m_nFlatStyle == PowerButtonEnum.asdFlatStyle.System)
					{
						SetControlRgn();
						DrawTheButton();
					}
					break;
				case WM_TIMER:
					// OnTimer receives the message by reference, and base.WndProc still runs
					// afterwards.
					OnTimer(ref msg);
					break;
				case WM_ENTERMENULOOP:
					// Menu loop notifications set or clear the menu-pressed look and are then
					// passed on to base as well.
					OnMenuEnter();
					break;
				case WM_EXITMENULOOP:
					OnMenuExit();
					break;
				
				default:
					break;
			}
			base.WndProc(ref msg);
		}
		protected override void OnFontChanged(EventArgs e)
		{
			// In order to clear up the drawing area
			// after changing the text, call this method
			DrawTheButton();
			// Base is called after the redraw, so FontChanged subscribers run once the button has
			// already been drawn with the new font.
			base.OnFontChanged(e);
		}

		protected override void OnTextChanged(EventArgs e)
		{
			// In order to clear up the drawing area
			// after changing the text, call this method
			DrawTheButton();
			base.OnTextChanged(e);
		}
		/// <summary>
		/// When the parent background is changed, redraw the
		/// button to show new background.
		/// </summary>
		protected override void OnParentBackColorChanged(EventArgs e)
		{
			base.OnParentBackColorChanged(e);
			DrawTheButton();
		}
		
		/// <summary>
		/// When the parent background is changed, redraw the
		/// button to show new background.
		/// </summary>
		protected override void OnParentBackgroundImageChanged(EventArgs e)
		{
			// If we are not transparent, no need to re-render.
			if (!IsButtonTransparent())
				return;
			
			// Only a transparent button shows the parent's image through its own surface, so only
			// then is a redraw needed.
			DrawTheButton();
		}

		protected override void OnPaintBackground(PaintEventArgs e)
		{
			// Base is not called, so the default background erase is replaced entirely by
			// DrawParentMemoryDC.
			DrawParentMemoryDC();
		}
		#endregion Control event handling methods

		#region Description of Powerbutton
		/// <summary>
		/// Overrides the default size of a control.
		/// </summary>
		protected override Size DefaultSize
		{
			get
			{
				// Size of 87 by 25 pixels, used when no explicit size is set.
				return new Size(87,25);
			}
		}
		#endregion
	 
		#region Process shortcut keys
		protected override bool ProcessDialogKey(System.Windows.Forms.Keys keyData)
		{
			// Enter clicks the focused button, which Windows makes the form's default button.
			if (keyData == System.Windows.Forms.Keys.Enter)
			{
				// Enter is reported as handled even when PerformClick does nothing because the
				// button is disabled, inactive or hidden. Other keys take the default dialog
				// handling.
				PerformClick();
				return true;
			}
			return base.ProcessDialogKey(keyData);
		}

		[return: MarshalAs( UnmanagedType.U1)]
		protected override bool ProcessMnemonic( [MarshalAs(UnmanagedType.U2)]char charCode)
		{
			// IsMnemonic matches the character that follows an ampersand in Text. Unlike
			// PerformClick, no Enabled, Active or Visible test is made before clicking.
			if(IsMnemonic(charCode, Text))
			{
				Invalidate();
				NonMouseClick(null);
				return true;
			}

			return false;
		}
		#endregion
		
		#region Developer specific event handling methods
		/// <summary>
		/// Gets a native DC for its own window, repaints when an XP-family look is in force and the
		/// button is active and not fully transparent, draws the focus border with flag 1, and
		/// releases the DC. The DC is released with the same window handle that acquired it,
		/// keeping the GetDC and ReleaseDC calls paired.
		/// </summary>
		protected override void OnGotFocus(System.EventArgs e)
		{
			unsafe
			{
			base.OnGotFocus(e);
			Invalidate();
			
			CDC * pcdc;
			CWnd * pWnd;
			IntPtr pWndHnd = this.Handle;
			pWnd = support.Module.FromHandle(pWndHnd.ToInt32());
			pcdc = support.Module.FromHandle(support.Module.GetDC(pWnd->m_hWnd));

			// Clears Up The Drawing Area
			if ((m_nFlatStyle == 
					PowerButtonEnum.asdFlatStyle.XPStyle || IsXPPopupApplicable() ||
					(m_nFlatStyle==PowerButtonEnum.asdFlatStyle.System && !SystemIsStandard()))
					&& (m_bActive))
				{
				if (!IsButtonTransparent())
				{
					DrawTheButton();
				}
			}
			
			if (m_bActive)
			{
				DrawFocusBorder(pcdc,1);
			}
			Module.ReleaseDC(pWnd->m_hWnd, pcdc->m_hDC);
			}
		}
		/// <summary>
		/// Clears the menu-pressed look, draws the focus border with flag 0, repaints the whole
		/// button and releases the DC. Base is called last, so LostFocus subscribers run after the
		/// final drawing.
		/// </summary>
		protected override void OnLostFocus( EventArgs e)
		{
			unsafe
			{
			Invalidate();
			CDC * pcdc;
			CWnd * pWnd;
			IntPtr pWndHnd = this.Handle;
			pWnd = support.Module.FromHandle(pWndHnd.ToInt32());
			m_bMenuPressed = false;

			pcdc = support.Module.FromHandle(support.Module.GetDC(pWnd->m_hWnd));
			DrawFocusBorder(pcdc,0);
			DrawTheButton();
			Module.ReleaseDC(pWnd->m_hWnd, pcdc->m_hDC);
			}
			base.OnLostFocus( e );
		}
		
		protected override void OnMouseEnter(System.EventArgs e)
		{
			m_bIsleftAfterEnter = true;
			Invalidate();
			base.OnMouseEnter(e);
		}

		protected override void OnKeyPress(System.Windows.Forms.KeyPressEventArgs e)
		{
			// KeyPress events are suppressed while the button is inactive.
			if(m_bActive)
				base.OnKeyPress( e );
		}

		/// <summary>
		/// A Space key-down turns into a press with mouse capture, so that the following key-up can
		/// finish it like a mouse release. Nothing happens while the button is inactive.
		/// </summary>
		protected override void OnKeyDown(System.Windows.Forms.KeyEventArgs e)
		{
			CWnd * hCaptureWnd;
			CWnd * pWnd;
			IntPtr pWndHnd;
			unsafe
			{
			pWndHnd = this.Handle;
			pWnd = support.Module.FromHandle(pWndHnd.ToInt32());
			}
			if(m_bActive)
			{
				int bMouseCaptured = 0;
				unsafe
				{
					hCaptureWnd = support.Module.FromHandle(support.Module.GetCapture());
				
					if(e.KeyCode == System.Windows.Forms.Keys.Space)
					{
						// Space starts a press unless the button is a dropdown-style menu button;
						// plain buttons and bush-style menu buttons both take it.
						if(!m_bMenu || IsMenuStyleDropEnabled() == false)
						{
							// Auto-repeated key-downs find m_bSpacePressed already set and change
							// nothing.
							if(m_bSpacePressed == false)
							{
								Invalidate();
								m_bSpacePressed = true;
								m_bMousePressed = true;
								m_bMouseButtonDown = true;
								DrawTheButton();

								// Capture is taken only when another window, or none, holds it,
								// and bMouseCaptured records that this call took it.
								if( (void *)hCaptureWnd != (void *)pWnd)
								{
									support.Module.SetCapture(pWnd->m_hWnd);
									bMouseCaptured = 1;
								}
							}
						}
					}

					// Base runs after the press is set up, so KeyDown subscribers already see the
					// pressed look and may move capture themselves.
					base.OnKeyDown( e );

					if((!m_bDisposed))
					{
						IntPtr hnd = this.Handle;
						// When capture has moved away after this call took it, the code sends
						// itself a Space key-up so that OnKeyUp ends the press and clicks. It then
						// releases capture and returns it to the window that held it before, if
						// there was one.
						if(support.Module.GetCapture() != hnd.ToInt32())
						{
							if((bMouseCaptured != 0) && (e.KeyCode == System.Windows.Forms.Keys.Space))
							{
								support.Module.SendMessageW(hnd.ToInt32(), (uint)WM_KEYUP, (int)System.Windows.Forms.Keys.Space, 0);
								support.Module.ReleaseCapture();
								if( (void*)hCaptureWnd != null)
								{
									support.Module.SetCapture(hCaptureWnd->m_hWnd);
								}
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Ends a Space press. Base runs first; then, unless the control is disposed or is a
		/// dropdown menu button, the pressed flags are cleared, a toggle button flips, the button
		/// is redrawn, ButtonToggled is raised, and finally a non-mouse click is raised and capture
		/// released. Example: a toggle button starting unpressed ends pressed, and its handlers
		/// receive true. A Space key-up clicks even when no key-down press was recorded.
		/// </summary>
		protected override void OnKeyUp(System.Windows.Forms.KeyEventArgs e)
		{
			unsafe
			{
			if(m_bActive)
			{
				base.OnKeyUp( e );
				
				if ((!m_bDisposed) && e.KeyCode == System.Windows.Forms.Keys.Space)
				{
					if(!m_bMenu || IsMenuStyleDropEnabled() == false)
					{
						Invalidate(); 
						m_bSpacePressed = false;
						m_bMousePressed = false;
						m_bMouseButtonDown = false;
						
						if (m_bToggleButton)
						{
							m_bTogglePressed=(!m_bTogglePressed);
						}
						
						DrawTheButton(true);
					
						if (m_bToggleButton)
						{
							raise_ButtonToggled(this, m_bTogglePressed);
						}
						
						// Rechecked after the ButtonToggled handlers run, before the click is
						// raised and capture released.
						if (!m_bDisposed)
						{
							NonMouseClick(null); 
							support.Module.ReleaseCapture();
						}
					}
				}
			}
			}
		}
		
		protected override void OnHandleDestroyed(EventArgs e)
		{
			base.OnHandleDestroyed(e);
		}
		protected override void OnBackColorChanged(EventArgs e)
		{
			// XP-family looks skip the repaint on a BackColor change. Other styles repaint before
			// base raises BackColorChanged.
			if((m_nFlatStyle != 
				PowerButtonEnum.asdFlatStyle.XPStyle && !IsXPPopupApplicable()))
			{
				DrawTheButton();
			}

			base.OnBackColorChanged(e);
		}

		/// <summary>
		/// Base runs first, then the native enable state is reapplied according to Active, as in
		/// the Active setter. The repaint happens in every case, including when the control becomes
		/// disabled.
		/// </summary>
		protected override void OnEnabledChanged(System.EventArgs e)
		{
			unsafe
			{
			base.OnEnabledChanged( e );
			
			// if the control is Enabled
			if (Enabled)
			{
				if ((!m_bActive) && (!DesignMode))
				{
					TabStop=false;
					IntPtr hnd = this.Handle;
					support.Module.EnableWindow(hnd.ToInt32(), 0);
				}
				else
				{
					TabStop=true;
					IntPtr hnd = Handle;
					support.Module.EnableWindow(hnd.ToInt32(), 1);
				}
			}
			}
			DrawTheButton();
		}
		
		protected override void OnParentForeColorChanged(EventArgs e)
		{
			base.OnParentForeColorChanged(e);
			DrawTheButton();
		}

		protected override void OnParentFontChanged(EventArgs e)
		{
			base.OnParentFontChanged(e);
			DrawTheButton();
		}
		
		protected override CreateParams CreateParams
		{
			get
			{
				CreateParams createParams = base.CreateParams;
				
				// If Transparent Style is applied
				if((m_nTranslucentStyle >= PowerButtonEnum.asdTranslucentStyle.All)
						&&(m_nTranslucentStyle <= PowerButtonEnum.asdTranslucentStyle.UseMaskPixel))
				{							
					createParams.ExStyle |= 0x20;
				}
				return createParams;
			}
		}
		#endregion

		#region Private functions
		/// <summary>
		/// Searches the Menu Items collection to find an item with the
		/// same id. Helper function used by the PowerButton menu functionality.
		/// </summary>
		/// <param name="pMenuItems"></param>
		/// <param name="iRetCmd"></param>
		/// <returns></returns>
		private PowerButtonMenuItem FindMenuItemById(PowerButtonMenuItemCollection pMenuItems, int iRetCmd)
		{
			if(pMenuItems == null || pMenuItems.Count == 0)
				return null;

			foreach(object obj in pMenuItems)
			{
				PowerButtonMenuItem item = (PowerButtonMenuItem)obj;
				
				if(item.GetMenuID() == iRetCmd)
				{
					return item;	
				}
				if(item.GetIsParent() == true)
				{
					PowerButtonMenuItem qItem = FindMenuItemById(item.MenuItems, iRetCmd);
					if(qItem != null)
					{
						return qItem;
					}
				}
			}

			return null;
		}

		private void OnMenuEnter()
		{
			// Menu loops opened by ShowContextMenu are ignored, so only the button's own menu
			// draws the menu-pressed look.
			if (m_bIsRightButtonPressed == false)
			{
				m_bMenuPressed = true;
				m_bMenuShown = true;
				DrawTheButton();
			}
		}


		private void OnMenuInit(ref Message msg)
		{
		}
			


		/// <summary>
		/// Brightens each channel of a blue-green-red color by 6 percent using integer division and
		/// caps it at 255. A channel of 200 gains 12 and becomes 212, while 250 would reach 265 and
		/// becomes 255. Channels below 17 gain nothing, because 16 * 6 / 100 is 0.
		/// </summary>
		private uint GetLighterColor(uint crColor)
		{
			byte cRed;
			byte cGreen;
			byte cBlue;

			byte ibR = (byte)(crColor & 0x00ff);
			byte ibG = (byte)((crColor & 0x00ff00) >> 8);
			byte ibB = (byte)((crColor & 0xff0000) >> 16);

			int iAddRed = (ibR * 6)/100;
			if(ibR + iAddRed > 255)
			{
				ibR = 255;
			}
			else
			{
				ibR = (byte)(ibR + iAddRed);
			}

			int iAddGreen = (ibG * 6)/100;
			if(ibG + iAddGreen > 255)
			{
				ibG = 255;
			}
			else
			{
				ibG = (byte)(ibG + iAddGreen);
			}

			int iAddBlue = (ibB * 6)/100;
			if(ibB + iAddBlue > 255)
			{
				ibB = 255;
			}
			else
			{
				ibB = (byte)(ibB + iAddBlue);
			}

			cRed = ibR;
			cGreen = ibG;
			cBlue = ibB;

			return (uint)((cBlue << 16) | (cGreen << 8) | cRed);
		}

		/// <summary>
		/// Helper function to draw the passed image on the passed
		/// device context.
		/// </summary>		
		unsafe private void DrawImage(CDC * pcdc, System.Drawing.Image imgImage, CRect * crcBounds)
		{
			DrawImage(pcdc, imgImage, crcBounds, 0);
		}

		/// <summary>
		/// Displays the context popup menu at the passed position.
		/// </summary>		
		private void ShowContextMenu(Point pt)
		{
			m_bMenuPressed = false;
			m_bMenuShown = false;
			m_bMouseIn = false;
			DrawTheButton();
			
			m_bIsRightButtonPressed = true;
			ContextMenu.Show(this, pt);
			m_bIsRightButtonPressed = false;
		}
		
		unsafe private void FillTheBackground(CDC * pcdc, CRect Bounds)
		{
			FillTheBackground(pcdc, Bounds, false);
		}

		/// <summary>
		/// Returns 0 when there is no parent; otherwise returns the parent's BackColor packed in
		/// blue-green-red order.
		/// </summary>
		private uint GetParentBackColor()
		{
			if(Parent == null)
				return 0x00;

			Color clrBG = Parent.BackColor;

			uint nClr; 

			nClr = (uint)((clrBG.B << 16) | (clrBG.G << 8) | (clrBG.R));
			return nClr;
		}
		
		/// <summary>
		/// Border color by priority: the disabled color when disabled with Disabled properties on;
		/// the normal color while a bush-style menu is pressed; the down color for a press, a
		/// pressed toggle or a pressed dropdown menu when Down properties are on; the mouse-in
		/// color while hovering; otherwise the normal color. A press with Down properties off falls
		/// through to the hover test.
		/// </summary>
		private uint GetButtonBorderColor()
		{
			if((Enabled == false) &&(m_bEnableDisabledProperties == true))
			{
				return m_crDisabledBorderColor;
			}
				   
			if(m_bMenuPressed == true &&
				IsMenuStyleBushDropEnabled() == true &&
			  (m_bEnableDownProperties == true))
			{	
				return m_crBorderColor;
			}
			else
			if((m_bMousePressed == true)||(m_bTogglePressed==true) ||
				(m_bMenuPressed == true && IsMenuStyleDropEnabled() == true))
			{
				if(m_bEnableDownProperties == true)
				{
					return m_crDownBorderColor;
				}
			}
			
			if ((m_bMouseIn==true)&&(m_bEnableMouseInProperties==true))
			{
				return m_crMouseInBorderColor;
			}

			return m_crBorderColor;
		}

		private void DrawTheButton()
		{
			this.DrawTheButton(false);
		}
        
		unsafe private void DrawTheButton(CDC * pcdc, CRect * crcBounds)
		{
			DrawTheButton(pcdc, crcBounds, false);
		}

		[return: MarshalAs( UnmanagedType.U1)]
		private bool IsMouseInGradientEnabled()
		{
			if ( ((!DesignMode) && (m_bMouseInGradient==true) &&(m_bEnableMouseInProperties==true))&&(m_bMouseIn==true) )
			{
				return true;
			}
			
			return false;
		}

		[return: MarshalAs( UnmanagedType.U1)]
		private bool IsDownGradientEnabled()
		{
			if ( ((!DesignMode) && (m_bDownGradient==true) &&  (m_bEnableDownProperties==true))&&((m_bMousePressed == true)||
				(m_bToggleButton && m_bTogglePressed == true)) )
			{
				return true;
			}
			
			return false;
		}

		[return: MarshalAs( UnmanagedType.U1)]
		private bool IsDisabledGradientEnabled()
		{
			if ( (m_bDisabledGradient==true) &&(m_bEnableDisabledProperties==true) && !Enabled)
			{
				return true;
			}
			
			return false;
		}

		/// <summary>
		/// Unlike the other state tests, this one depends on the Gradient flag alone, so it is true
		/// in design mode and in every state.
		/// </summary>
		[return: MarshalAs( UnmanagedType.U1)]
		private bool IsGradientEnabled()
		{
			return m_bGradient;
		}

		/// <summary>
		/// When the normal gradient style is GradientStyleXPStyle2, the second gradient color is
		/// forced to 0x00FFFFFF, with all three channels at 255. The three methods below do the
		/// same for the mouse-in, disabled and down gradients.
		/// </summary>
		private void ResetGradientColor2ForXPStyle2()
		{
			if(m_nGradientStyle == PowerButtonEnum.asdGradientFillStyle.GradientStyleXPStyle2)
				m_crGradientColor2 = 0x00FFFFFF;
		}

		private void ResetMouseInGradientColor2ForXPStyle2()
		{
			if(m_nMouseInGradientStyle == PowerButtonEnum.asdGradientFillStyle.GradientStyleXPStyle2)
				m_crMouseInGradientColor2 = 0x00FFFFFF;
		}

		private void ResetDisabledGradientColor2ForXPStyle2()
		{
			if(m_nDisabledGradientStyle == PowerButtonEnum.asdGradientFillStyle.GradientStyleXPStyle2)
				m_crDisabledGradientColor2 = 0x00FFFFFF;
		}

		private void ResetDownGradientColor2ForXPStyle2()
		{
			if(m_nDownGradientStyle == PowerButtonEnum.asdGradientFillStyle.GradientStyleXPStyle2)
				m_crDownGradientColor2 = 0x00FFFFFF;
		}

		/// <summary>
		/// Paints the background gradient for the current state and returns whether anything was
		/// painted, presumably so the caller can decide whether a plain fill is still needed. The
		/// disabled gradient wins first; a disabled control with Disabled properties on but no
		/// disabled gradient stops with false; XP-family looks with an XP gradient style go to the
		/// XP drawer; everything else goes through the state chain in DrawNonXPGradientStyles.
		/// </summary>
		[return: MarshalAs( UnmanagedType.U1)]
		unsafe private bool GradientBackground(CDC * pcdc, CRect Bounds)
		{
			if(IsDisabledGradientEnabled() == true)
			{
				int nFlatStyle; 
				// The System flat style is resolved to Standard or XPStyle before filling, so
				// FillGradient receives a concrete style. The same resolution is repeated in the
				// three per-state gradient methods.
				if(m_nFlatStyle == PowerButtonEnum.asdFlatStyle.System)
				{
					if(SystemIsStandard() != true)
					{
						nFlatStyle = (int)(PowerButtonEnum.asdFlatStyle.XPStyle);
					}
					else
					{
						nFlatStyle = (int)(PowerButtonEnum.asdFlatStyle.Standard);
					}				
				}
				else
				{
					nFlatStyle = (int)m_nFlatStyle;
				}
				
				// The integer before the flat style is 0 for the normal and disabled fills, 1 for
				// the down fill and 2 for the mouse-in fill, across this method and its siblings.
				Module.FillGradient(pcdc, Bounds,  (short)m_nDisabledGradientStyle,
					(short)m_nDisabledGradientStyleVariant,	m_crDisabledGradientColor1,
					m_crDisabledGradientColor2, m_hDll, m_bWin2k, 0,(short)nFlatStyle, false);
				return true;
			}
			else if((Enabled == false) && (m_bEnableDisabledProperties == true))
			{
				// Returns false so that no enabled-state gradient is painted over the disabled
				// look.
				return false;
			}

			
			
			// Under an XP-family look with an XP gradient style and Gradient on, the XP drawer
			// handles the fill. Otherwise the state-based chain below runs.
			if ( (m_nFlatStyle==PowerButtonEnum.asdFlatStyle.XPStyle) || IsXPPopupApplicable() ||
				(m_nFlatStyle==PowerButtonEnum.asdFlatStyle.System && !SystemIsStandard()) )
			{
				if ((m_nGradientStyle == PowerButtonEnum.asdGradientFillStyle.GradientStyleXPStyle1) ||
					(m_nGradientStyle == PowerButtonEnum.asdGradientFillStyle.GradientStyleXPStyle2))
				{
					if(IsGradientEnabled())
					{
						return DrawGradientXPStylesOnXPAppearance(pcdc, Bounds);	
					}
				}
			}

			return DrawNonXPGradientStyles(pcdc, Bounds);
		}

		/// <summary>
		/// Chooses the gradient by state: a pressed bush-style menu uses the menu button gradient;
		/// with no press, pressed toggle or pressed dropdown menu, the mouse-in gradient is used
		/// while hovering and the normal gradient otherwise; anything pressed uses the down
		/// gradient, which may itself fall back further.
		/// </summary>
		[return: MarshalAs( UnmanagedType.U1)]
		unsafe private bool DrawNonXPGradientStyles(CDC * pcdc, CRect Bounds)
		{
			if(m_bMenuPressed == true && IsMenuStyleBushDropEnabled() == true)
			{
				return DrawMenuButtonGradient(pcdc, Bounds);
			}

			if(!m_bMousePressed && !(m_bToggleButton && m_bTogglePressed == true) &&
				!(m_bMenuPressed == true && IsMenuStyleDropEnabled() == true))
			{
				if (m_bMouseIn)
				{
					return DrawMouseInGradient(pcdc, Bounds);
				}
				return DrawGradient(pcdc, Bounds);
			}
			
			return DrawDownGradient(pcdc, Bounds);
		}
		
		/// <summary>
		/// Returns a new screen-compatible bitmap in which each pixel of hBitmap is darkened or
		/// lightened, except pixels equal to crTrans, which are copied as they are. It works with
		/// one GetPixel and one SetPixel call per pixel, so cost grows with width times height. The
		/// caller owns the returned bitmap, which is null if any GDI step fails.
		/// </summary>
		unsafe private HBITMAP__ * CreateDarkerOrLighterBitmap(HBITMAP__ *  hBitmap
						,uint dwWidth, uint dwHeight, uint crTrans, [MarshalAs( UnmanagedType.U1)]bool bDarker)
		{
			HDC__ * hdcCopy;
			HDC__*  hdcCompatible;
			HBITMAP__* hbmpCopy;
			HDC__ * hDC;
			HBITMAP__ * hbmpCopyOld;
			HBITMAP__ * hbmpOld;
			int nColumn;
			int nRow;
			uint dwColor;
			
			// Compatible device context
			hDC= Module.GetDC(0);

			// On each failure the resources already acquired are released in reverse order, and
			// null is returned.
			if (hDC == null)
			{
				return null;
			}
			hdcCopy = Module.CreateCompatibleDC(hDC);
			if (hdcCopy == null)
			{
				Module.ReleaseDC(0,hDC);
				return null;
			}
			hdcCompatible = Module.CreateCompatibleDC(hDC);
			if (hdcCompatible == null)
			{
				Module.DeleteDC(hdcCopy);
				Module.ReleaseDC(0,hDC);
				return null;
			}

			// If bitmap creation fails, the DCs are still cleaned up below and the null handle is
			// returned.
			hbmpCopy = Module.CreateCompatibleBitmap(hDC, (int)dwWidth, (int)dwHeight);
			if (hbmpCopy != null)
			{
				hbmpCopyOld = (HBITMAP__*) Module.SelectObject(hdcCopy, hbmpCopy);
				hbmpOld = (HBITMAP__*) Module.SelectObject(hdcCompatible, hBitmap);
				
				// Copy the bitmap
				for (nRow = 0; nRow < dwHeight; nRow++)
				{
					for (nColumn = 0; nColumn < dwWidth; nColumn++)
					{
						// Get the color of a single pixel
						dwColor = Module.GetPixel(hdcCompatible, nColumn, nRow);
						
						// If transparent, do not apply the lighter color
						if (dwColor != crTrans)
						{
							// Apply the lighter color
							uint crNewColor;
							if(bDarker == true)
								crNewColor = DarkenColor(dwColor);
							else
								crNewColor = LighterColor(dwColor);
							
							Module.SetPixel(hdcCopy, nColumn, nRow, crNewColor);
						} 
						else
						{
							Module.SetPixel( hdcCopy, nColumn, nRow, dwColor);
						}
					}
				}
											
				// Restoring the old bitmaps deselects hBitmap and hbmpCopy before the DCs are
				// deleted, leaving the source untouched and the copy free to be selected into
				// another DC.
				Module.SelectObject(hdcCopy, hbmpCopyOld);
				Module.SelectObject(hdcCompatible, hbmpOld);
			}
			
			Module.DeleteDC(hdcCopy);
			Module.DeleteDC(hdcCompatible);

			// release the device context
			Module.ReleaseDC(0, hDC);
			return hbmpCopy;
		}

		
		/// <summary>
		/// Raises each channel by 25 percent in floating point and caps it at 255. For example 100
		/// becomes 125, 200 becomes 250, and 220 would be 275 and becomes 255. The conversion
		/// truncates, so 3 (3.75) stays 3.
		/// </summary>
		private uint LighterColor(uint crColor)
		{
			double tmpVar;
			byte cBlue;
			double blue;
			byte cGreen;
			double green;
			byte cRed;
			double red;
			byte Blue;
			byte Green;

			byte Red = (byte)(crColor & 0x00ff);
			Green = (byte)((crColor & 0x00ff00) >> 8);
			Blue = (byte)((crColor & 0xff0000) >> 16);
			
			// Lightup the color by 25%
			red = Red;
			tmpVar = (red*0.25)+red;
			if (tmpVar>255)
				cRed = 255;
			else
				cRed = (byte)((uint)tmpVar&255);

			green = Green;
			tmpVar = (green*0.25)+green;
			if (tmpVar>255)
				cGreen = 255;
			else
				cGreen = (byte)((uint)tmpVar&255);

			blue = Blue;
			tmpVar = (blue*0.25)+blue;
			if (tmpVar>255)
				cBlue = 255;
			else
				cBlue = (byte)((uint)tmpVar&255);
			
			return (uint)((cBlue << 16) | (cGreen << 8) | cRed);
		}

		/// <summary>
		/// Cuts each channel to 75 percent, truncating the result. For example 200 becomes 150, 3
		/// (2.25) becomes 2, and 1 becomes 0. No clamp is needed because the result never exceeds
		/// the input.
		/// </summary>
		private uint DarkenColor(uint crColor)
		{
			double red;
			double green;
			double blue;
			byte cBlue;
			byte cGreen;
			byte cRed;

			byte Red = (byte)(crColor & 0x00ff);
			byte Green = (byte)((crColor & 0x00ff00) >> 8);
			byte Blue = (byte)((crColor & 0xff0000) >> 16);

			// Darken the color by 25%
			red = Red - Red*0.25;
			cRed = (byte)((uint)red&255);

			green = Green - Green*0.25;
			cGreen = (byte)((uint)green&255);

			blue = Blue - Blue*0.25;
			cBlue = (byte)((uint)blue&255);
			
			return (uint)((cBlue << 16) | (cGreen << 8) | cRed);
		}

		/// <summary>
		/// Sound None plays nothing. Custom plays the loaded memory block, and only when one is
		/// loaded. Any other value plays a built-in resource.
		/// </summary>
		unsafe private void PlayMouseInSound()
		{
			if (m_nMouseInSound != PowerButtonEnum.asdClickSound.None)
			{
				if (m_nMouseInSound == PowerButtonEnum.asdClickSound.Custom)
				{
					if (m_hgMouseInSoundMemory != null)
					{
						support.Module.PlaySoundW((ushort*)((nint)Module.GlobalLock(m_hgMouseInSoundMemory)+4),
							0, (uint)0x00000005);
						Module.GlobalUnlock(m_hgMouseInSoundMemory);
					}
				}
				else
				{
					// Built-in sounds are played as resources whose ID is the enum value plus 100,
					// loaded from the module instance g_hInstance.
					support.Module.PlaySoundW
						((ushort)((int)m_nMouseInSound+100), support.Module.g_hInstance, (uint)0x00040005);
				}
			}
		}
		
		/// <summary>
		/// True only for the translucent style All when the level is 0 or m_bWin2k is 0. Other
		/// translucent styles, and All with a nonzero level on a system where m_bWin2k is set,
		/// count as not transparent.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		private bool IsButtonTransparent()
		{
			if (m_nTranslucentStyle != PowerButtonEnum.asdTranslucentStyle.None)
			{
				if ((m_nTranslucentStyle == PowerButtonEnum.asdTranslucentStyle.All) &&
					((m_nTranslucentLevel == 0) || (m_bWin2k == 0)))
				{
					return true;
				}
			}
			return false;
		}

		/// <summary>
		/// True when any of the four corner style fields parses to nonzero. With the default
		/// 0;0;0;0 it returns false.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		unsafe private bool IsRoundedStyleApplied()
		{
			for ( int nIndex = 0; nIndex < 4; nIndex++)
			{
				if(ParseIndexData(*m_strCornerStyle, (short)nIndex) != 0)
				{
					return true;
				}
			}

			return false;
		}

		/// <summary>
		/// True when, for the same corner index, both the style field and the rounding level field
		/// parse to nonzero. Example: a style of 0;1;0;0 with levels 1;1;1;1 matches at index 1;
		/// with levels 1;0;1;1 nothing matches.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		unsafe private bool IsRoundedAndLevel2()
		{
			for (int nIndex = 0; nIndex < 4; nIndex++)
			{
				if (ParseIndexData(*m_strCornerStyle, (short)nIndex) != 0)
				{
					if(ParseIndexData(*m_strCornerRoundingLevel, (short)nIndex) != 0)
					{
						return true;
					}
				}
			}

			return false;
		}

		/// <summary>
		/// Returns a bool rather than the level itself: false when the corner's rounding field
		/// parses to 0, true otherwise.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		unsafe private bool GetCornerRoundingLevel(short sCornerIndex)
		{
			if (ParseIndexData(*m_strCornerRoundingLevel, sCornerIndex) == 0)
			{
				return false;
			}
			
			return true;
		}

		/// <summary>
		/// Switches the live fields to a preset look with gradients and borders chosen from the
		/// current XP color scheme, then repaints. It overwrites the fields that
		/// SaveOldValuesBeforeOffice2003Look snapshots, so that save has to run first for
		/// LoadOldValuesBeforeOffice2003Look to restore the prior look.
		/// </summary>
		private void SetOffice2003LookDefaults()
		{
			uint crGradientColor1, crGradientColor2, crMouseInBorderColor;
            m_bEnableDownProperties = true;
			m_bEnableMouseInProperties = true;
			PowerButtonEnum.asdXPColorScheme nXPColorScheme = GetXPColorScheme();

			// Color values depend on the XP scheme. Schemes other than Blue, OliveGreen and Silver
			// get 0 for both gradient colors and for the mouse-in border.
			switch(nXPColorScheme)
			{
				case PowerButtonEnum.asdXPColorScheme.Blue:
				{
					crGradientColor1 = (uint)((252 << 16) | (225 << 8) | (203));
					crGradientColor2 = (uint)((224 << 16) | (165 << 8) | (125));
					crMouseInBorderColor = (uint)((128 << 16) | (0 << 8) | (0));
					break;
				}

				case PowerButtonEnum.asdXPColorScheme.OliveGreen:
				{
					crGradientColor1 = (uint)((207 << 16) | (240 << 8) | (234));
					crGradientColor2 = (uint)((140 << 16) | (192 << 8) | (177));
					crMouseInBorderColor = (uint)((56 << 16) | (93 << 8) | (63));
					break;
				}

				case PowerButtonEnum.asdXPColorScheme.Silver:
				{
					crGradientColor1 = (uint)((236 << 16) | (226 << 8) | (225));
					crGradientColor2 = (uint)((177 << 16) | (147 << 8) | (149));
					crMouseInBorderColor = (uint)((11 << 16) | (75 << 8) | (75));
					break;
				}

				default:
				{
					crGradientColor1 = 0;
					crGradientColor2 = 0;
					crMouseInBorderColor = 0;
					break;
				}
			}

			// The normal, mouse-in and down gradients are switched on with horizontal styles; the
			// down gradient uses variant 2, while the other two use variant 1.
			m_bGradient = true;
			m_nGradientStyle = PowerButtonEnum.asdGradientFillStyle.GradientStyleHorizontal;
			m_nGradientStyleVariant = PowerButtonEnum.asdGradientStyleVariant.GradientStyleVariant1;
			m_crGradientColor1 = crGradientColor1;
			m_crGradientColor2 = crGradientColor2;

			m_bMouseInGradient = true;
			m_nMouseInGradientStyle = PowerButtonEnum.asdGradientFillStyle.GradientStyleHorizontal;
			m_nMouseInGradientStyleVariant = PowerButtonEnum.asdGradientStyleVariant.GradientStyleVariant1;
			m_crMouseInGradientColor1 = (uint)((220 << 16) | (255 << 8) | (255));
			m_crMouseInGradientColor2 = (uint)((91 << 16) | (192 << 8) | (247));

			m_bDownGradient = true;
			m_nDownGradientStyle = PowerButtonEnum.asdGradientFillStyle.GradientStyleHorizontal;
			m_nDownGradientStyleVariant = PowerButtonEnum.asdGradientStyleVariant.GradientStyleVariant2;
			m_crDownGradientColor1 = (uint)((124 << 16) | (218 << 8) | (247));
			m_crDownGradientColor2 = (uint)((8 << 16) | (127 << 8) | (232));

			// The normal border is removed, and solid borders are shown on hover and press, both
			// using the scheme's border color.
			m_nBorderStyle = PowerButtonEnum.asdBorderStyle.None;
			m_nMouseInBorderStyle = PowerButtonEnum.asdBorderStyle.Solid;
			m_crMouseInBorderColor = crMouseInBorderColor;
			m_nDownBorderStyle = PowerButtonEnum.asdBorderStyle.Solid;
			m_crDownBorderColor = crMouseInBorderColor;

			// The disabled gradient is switched on, but its colors and style are left as they
			// were.
			m_bEnableDisabledProperties = true;
			m_bDisabledGradient = true;
			
			DrawTheButton();
		}

		/// <summary>
		/// True only at run time for an enabled XPPopup button under the pointer. The gradient and
		/// focus code then treats it like XPStyle.
		/// </summary>
		[return: MarshalAs( UnmanagedType.U1)]
		private bool IsXPPopupApplicable()
		{
			if ((m_nFlatStyle == PowerButtonEnum.asdFlatStyle.XPPopup) && (m_bMouseIn))
			{
				if ((!DesignMode) && (Enabled))
				{
					return true;
				}
			}
			return false;
		}

		/// <summary>
		/// With Down properties on, this draws the down gradient if DownGradient is set and
		/// otherwise returns false, with no fallback. With Down properties off, non-XP styles fall
		/// back to the mouse-in gradient.
		/// </summary>
		[return: MarshalAs( UnmanagedType.U1)]
		unsafe private bool DrawDownGradient(CDC * pcdc, CRect Bounds)
		{
			// Paint Gradient backgrounds
			if (m_bEnableDownProperties)
			{
				if (m_bDownGradient)
				{
					int nFlatStyle; 
				if(m_nFlatStyle == PowerButtonEnum.asdFlatStyle.System)
				{
					if(SystemIsStandard() != true)
					{
						nFlatStyle = (int)(PowerButtonEnum.asdFlatStyle.XPStyle);
					}
					else
					{
						nFlatStyle = (int)(PowerButtonEnum.asdFlatStyle.Standard);
					}				
				}
				else
				{
					nFlatStyle = (int)m_nFlatStyle;
				}

					Module.FillGradient(pcdc, Bounds,  (short)m_nDownGradientStyle,
						(short)m_nDownGradientStyleVariant,	m_crDownGradientColor1, m_crDownGradientColor2,
						m_hDll, m_bWin2k, 1,(short)nFlatStyle, false);
					return true;
				}
			}
			else
			{
				// XPStyle, and System when it resolves to XP, get no fallback and return false.
				if (m_nFlatStyle != PowerButtonEnum.asdFlatStyle.XPStyle)
				{
					if (m_nFlatStyle != PowerButtonEnum.asdFlatStyle.System || SystemIsStandard())
					{
						return DrawMouseInGradient(pcdc, Bounds);
					}
				}
			}
			
			return false;
		}

		/// <summary>
		/// With MouseIn properties on, this draws only when MouseInGradient is set and the pointer
		/// is over the button, and otherwise returns false. With them off, non-XP styles fall back
		/// to DrawGradient, which completes the chain from down to mouse-in to normal.
		/// </summary>
		[return: MarshalAs( UnmanagedType.U1)]
		unsafe private bool DrawMouseInGradient(CDC * pcdc, CRect Bounds)
		{
			if (m_bEnableMouseInProperties)
			{
				if ((m_bMouseInGradient)&&(m_bMouseIn == true))
				{
					int nFlatStyle; 
					if(m_nFlatStyle == PowerButtonEnum.asdFlatStyle.System)
					{
						if(SystemIsStandard() != true)
						{
							nFlatStyle = (int)(PowerButtonEnum.asdFlatStyle.XPStyle);
						}
						else
						{
							nFlatStyle = (int)(PowerButtonEnum.asdFlatStyle.Standard);
						}				
					}
					else
					{
						nFlatStyle = (int)m_nFlatStyle;
					}

					Module.FillGradient(pcdc, Bounds,
						(short)m_nMouseInGradientStyle, (short)m_nMouseInGradientStyleVariant, 
						m_crMouseInGradientColor1, m_crMouseInGradientColor2, m_hDll,
						m_bWin2k, 2,(short)nFlatStyle, false);
					return true;
				}
			}
			else
			{
				if (m_nFlatStyle != PowerButtonEnum.asdFlatStyle.XPStyle)
				{
					if (m_nFlatStyle != PowerButtonEnum.asdFlatStyle.System || SystemIsStandard())
					{
						return DrawGradient(pcdc, Bounds);
					}
				}
			}
			
			return false;
		}
		
		[return: MarshalAs( UnmanagedType.U1)]
		unsafe private bool DrawGradient(CDC * pcdc, CRect Bounds)
		{
			// Draws the normal gradient whenever the Gradient flag is set, whatever the state, and
			// returns false otherwise.
			if (IsGradientEnabled())
			{
				int nFlatStyle; 
				if(m_nFlatStyle == PowerButtonEnum.asdFlatStyle.System)
				{
					if(SystemIsStandard() != true)
					{
						nFlatStyle = (int)(PowerButtonEnum.asdFlatStyle.XPStyle);
					}
					else
					{
						nFlatStyle = (int)(PowerButtonEnum.asdFlatStyle.Standard);
					}				
				}
				else
				{
					nFlatStyle = (int)m_nFlatStyle;
				}

				Module.FillGradient(pcdc, Bounds,  (short)m_nGradientStyle,
					(short)m_nGradientStyleVariant,	 m_crGradientColor1,
					m_crGradientColor2, m_hDll, m_bWin2k, 0,(short)nFlatStyle, false);

				return true;
			}

			return false;
		}

		[return: MarshalAs( UnmanagedType.U1)]
		private bool IsXPBorderColorCustom()
		{
			// Reports whether the border color for the current state was set by the user. A
			// disabled control always reports true. A pressed bush-style menu reports the normal
			// flag; a press or pressed toggle reports the down flag; hovering reports the mouse-in
			// flag; otherwise the normal flag is reported.
			if( !Enabled )
			{
				return true;
			}
			else
			{
				if(m_bMenuPressed == true && IsMenuStyleBushDropEnabled() == true)
				{
					return m_bBorderColorCustom;
				}
				else
				{
				if ((!m_bMousePressed)&&(!m_bTogglePressed))
				{
					if (m_bMouseIn)
					{
						return m_bMouseInBorderColorCustom;
					}
					else
					{
						return m_bBorderColorCustom;
					}
				}
				else
				{
					return m_bDownBorderColorCustom;
				}
				}
			}
		}
		
		/// <summary>
		/// Border style by priority, similar to GetButtonBorderColor but with no disabled case and
		/// no dropdown-menu case. A pressed bush-style menu with Down properties on keeps the
		/// normal style.
		/// </summary>
		private PowerButtonEnum.asdBorderStyle GetBorderStyle()
		{
			if(m_bMenuPressed == true && IsMenuStyleBushDropEnabled() == true &&
				m_bEnableDownProperties == true)
			{	
				return m_nBorderStyle;
			}
		
			if((m_bMousePressed == true)||(m_bTogglePressed==true))
			{
				if (m_bEnableDownProperties)
				{
					return m_nDownBorderStyle;
				}
			}
			if ((m_bMouseIn==true)&&(m_bEnableMouseInProperties==true))
			{
				return m_nMouseInBorderStyle;
			}

			return m_nBorderStyle;
		}
		
		[return: MarshalAs( UnmanagedType.U1)]
		private bool IsPopupApplicable()
		{
			// Same test as IsXPPopupApplicable, but for the Popup flat style.
			if ((m_nFlatStyle == PowerButtonEnum.asdFlatStyle.Popup) && (m_bMouseIn))
				{
					if ((!DesignMode) && (Enabled))
					{
						return true;
					}
				}
			
			return false;
		}

		private void SaveOldValuesBeforeOffice2003Look()
		{
			// Copies the flags, gradient settings, border styles and border colors that
			// SetOffice2003LookDefaults changes, plus the disabled fore color, into the m_*Old*
			// fields.
			m_bOldEnableDownProperties = m_bEnableDownProperties;
			m_bOldEnableMouseInProperties = m_bEnableMouseInProperties;
		
			m_bOldGradient = m_bGradient;
			m_nOldGradientStyle = m_nGradientStyle;
			m_nOldGradientStyleVariant = m_nGradientStyleVariant;
			m_crOldGradientColor1 = m_crGradientColor1;
			m_crOldGradientColor2 = m_crGradientColor2;

			m_bOldMouseInGradient = m_bMouseInGradient;
			m_nOldMouseInGradientStyle = m_nMouseInGradientStyle;
			m_nOldMouseInGradientStyleVariant = m_nMouseInGradientStyleVariant;
			m_crOldMouseInGradientColor1 = m_crMouseInGradientColor1;
			m_crOldMouseInGradientColor2 = m_crMouseInGradientColor2;
		
			m_bOldDownGradient = m_bDownGradient;
			m_nOldDownGradientStyle = m_nDownGradientStyle;
			m_nOldDownGradientStyleVariant = m_nDownGradientStyleVariant;
			m_crOldDownGradientColor1 = m_crDownGradientColor1;
			m_crOldDownGradientColor2 = m_crDownGradientColor2;

			m_bOldDisabledGradient = m_bDisabledGradient;
			m_nOldDisabledGradientStyle = m_nDisabledGradientStyle;
			m_nOldDisabledGradientStyleVariant = m_nDisabledGradientStyleVariant;
			m_crOldDisabledGradientColor1 = m_crDisabledGradientColor1;
			m_crOldDisabledGradientColor2 = m_crDisabledGradientColor2;

			m_nOldBorderStyle = m_nBorderStyle;
			m_nOldMouseInBorderStyle = m_nMouseInBorderStyle;
			m_crOldMouseInBorderColor = m_crMouseInBorderColor;
			m_nOldDownBorderStyle = m_nDownBorderStyle;
			m_crOldDownBorderColor = m_crDownBorderColor;

			m_bOldEnableDisabledProperties = m_bEnableDisabledProperties;
			m_bOldDisabledGradient = m_bDisabledGradient;
			m_crOldDisabledForeColor = m_crDisabledForeColor;
		}

		/// <summary>
		/// Copies hBitmap pixel by pixel into a new bitmap compatible with the screen DC and
		/// returns the copy, which the caller owns, or null on failure. The cleanup and ordering
		/// follow CreateDarkerOrLighterBitmap.
		/// </summary>
		unsafe private HBITMAP__ * CreateCompatibleBitmapForNET(HBITMAP__ * hBitmap
									,uint dwWidth, uint dwHeight)
		{
			HDC__ * hDC;
			HDC__ * hdcCompatible;
			HDC__ * hdcSource;
			HBITMAP__ * hbmpOld;
			HBITMAP__ * hbmpCopy;
			HBITMAP__ * hbmpCopyOld;
			int nColumn;
			int nRow;
			uint dwColor;

			// Compatible device context
			hDC= Module.GetDC(0);

			if (hDC == null)
			{
				return null;
			}
			hdcCompatible = Module.CreateCompatibleDC(hDC);
			if (hdcCompatible == null)
			{
				Module.ReleaseDC(0,hDC);
				return null;
			}
			hdcSource = Module.CreateCompatibleDC(hDC);
			if (hdcSource == null)
			{
				Module.DeleteDC(hdcCompatible);
				Module.ReleaseDC(0,hDC);
				return null;
			}
	
			// Create Bitmaps
			hbmpCopy = Module.CreateCompatibleBitmap(hDC, (int)dwWidth, (int)dwHeight);
			if (hbmpCopy != null)
			{
				hbmpCopyOld = (HBITMAP__*) Module.SelectObject(hdcCompatible, hbmpCopy);
				hbmpOld = (HBITMAP__*)Module.SelectObject( hdcSource, hBitmap);
				
				// Copy the bitmap
				for (nRow=0; nRow<dwHeight; nRow++)
				{
					for (nColumn=0; nColumn<dwWidth; nColumn++)
					{
						// Get the color of a single pixel
						dwColor = Module.GetPixel(hdcSource, nColumn, nRow);
						
						Module.SetPixel(hdcCompatible, nColumn, nRow,dwColor);
					}
				}
											
				Module.SelectObject(hdcCompatible, hbmpCopyOld);
				Module.SelectObject(hdcSource, hbmpOld);
			}
			
			// Releases the device context
			Module.DeleteDC(hdcCompatible);
			Module.DeleteDC(hdcSource);
			Module.ReleaseDC(0,hDC);

			return hbmpCopy;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		private bool IsMenuStyleBushDropEnabled()
		{
			// Menu mode with the bush style. This and IsMenuStyleDropEnabled are exclusive,
			// because they test different values of the same enum field.
			if((m_bMenu == true) && (m_nMenuButtonStyle == PowerButtonEnum.asdMenuButtonStyle.BushMenu))
			{
				return true;
			}
			return false;
		}

	    [return: MarshalAs(UnmanagedType.U1)]
		private bool IsMenuStyleDropEnabled()
		{
			if((m_bMenu == true) && (m_nMenuButtonStyle == PowerButtonEnum.asdMenuButtonStyle.DropdownMenu))
			{
				return true;
			}
			return false;
		}

		/// <summary>
		/// Back color by priority: the disabled color when disabled with Disabled properties on;
		/// the control's BackColor while a bush-style menu is pressed; the down color for a press
		/// or pressed toggle with Down properties on; the mouse-in color while hovering with
		/// MouseIn properties on; otherwise BackColor. All results are packed in blue-green-red
		/// order.
		/// </summary>
		private uint GetCurrentBackColor()
		{
			if((Enabled == false) && (m_bEnableDisabledProperties == true))
			{
				return m_crDisabledBackColor;
			}

			if(m_bMenuPressed == true &&
				IsMenuStyleBushDropEnabled() == true &&
			  (m_bEnableDownProperties == true))
			{	
				Color c = BackColor;
				return (uint)((c.B << 16) | (BackColor.G << 8) |(c.R));
			}

			if((m_bMousePressed == true)||(m_bTogglePressed==true))
			{
				
				if (m_bEnableDownProperties)
				{
					return m_crDownBackColor;
				}
			}
			
			if ((m_bMouseIn==true)&&(m_bEnableMouseInProperties==true))
			{
				return m_crMouseInBackColor;
			}
			else
			{
				Color c = BackColor;
				return (uint)((c.B << 16) | (c.G << 8) |(c.R));
			}
		}
		
		
		private void LoadOldValuesBeforeOffice2003Look()
		{
			// Restores the fields saved by SaveOldValuesBeforeOffice2003Look without repainting,
			// so the caller has to redraw afterwards.
			m_bEnableDownProperties = m_bOldEnableDownProperties;
			m_bEnableMouseInProperties = m_bOldEnableMouseInProperties;
			m_bGradient = m_bOldGradient;
			
			m_bEnableDisabledProperties = m_bOldEnableDisabledProperties;
			m_bDisabledGradient = m_bOldDisabledGradient;
			m_bMouseInGradient = m_bOldMouseInGradient;
			m_bDownGradient = m_bOldDownGradient;
			
			m_nGradientStyle = m_nOldGradientStyle;
			m_nGradientStyleVariant = m_nOldGradientStyleVariant;
			m_nMouseInGradientStyle = m_nOldMouseInGradientStyle;
			m_nMouseInGradientStyleVariant = m_nOldMouseInGradientStyleVariant;
			m_nDownGradientStyle = m_nOldDownGradientStyle;
			m_nDownGradientStyleVariant = m_nOldDownGradientStyleVariant;
			m_nDisabledGradientStyle = m_nOldDisabledGradientStyle;
			m_nDisabledGradientStyleVariant = m_nOldDisabledGradientStyleVariant;

			m_nBorderStyle = m_nOldBorderStyle;
			m_nMouseInBorderStyle = m_nOldMouseInBorderStyle;
			m_nDownBorderStyle = m_nOldDownBorderStyle;

			m_crMouseInGradientColor1 = m_crOldMouseInGradientColor1;
			m_crMouseInGradientColor2 = m_crOldMouseInGradientColor2;
			m_crGradientColor1 = m_crOldGradientColor1;
			m_crGradientColor2 = m_crOldGradientColor2;
			m_crDownGradientColor1 = m_crOldDownGradientColor1;
			m_crDownGradientColor2 = m_crOldDownGradientColor2;
			m_crDisabledGradientColor1 = m_crOldDisabledGradientColor1;
			m_crDisabledGradientColor2 = m_crOldDisabledGradientColor2;
			m_crDisabledForeColor = m_crOldDisabledForeColor;
			m_crMouseInBorderColor = m_crOldMouseInBorderColor;
			m_crDownBorderColor = m_crOldDownBorderColor;
		}
		private void SetTransparentWindow()
		{
			SetTransparentWindow(0);
		}
		/// <summary>
		/// Adjusts the shifts in place: right-aligned text moves 2 pixels left and bottom-aligned
		/// text moves 1 pixel up. BottomRight gets both adjustments, so shifts of 5 and 5 become 3
		/// and 4.
		/// </summary>
		unsafe private void CheckAlignmentSpecialCases(int * iRightAlignmentShift 
								,int * iBottomAlignmentShift)
		{
			// Special case for text aligned to the right edge of the PowerButton object.
			if (m_nTextAlign==ContentAlignment.TopRight ||
				m_nTextAlign==ContentAlignment.MiddleRight ||
				m_nTextAlign==ContentAlignment.BottomRight)
				{
					(*iRightAlignmentShift) -= 2;
				}
			
			// Special case for text aligned to the bottom edge of the PowerButton object.
			if (m_nTextAlign==ContentAlignment.BottomLeft ||
				m_nTextAlign==ContentAlignment.BottomCenter ||
				m_nTextAlign==ContentAlignment.BottomRight)
				{
					(*iBottomAlignmentShift) -= 1;
				}
		}
		private void NonMouseClick(System.EventArgs e) 
		{
			// Marks the click as a non-mouse click, then raises Click with null EventArgs, so
			// handlers must not rely on the args.
			m_bMouseClickType = false;
			OnClick( null );
		}
		/// <summary>
		/// Hides Control.Invalidate(). It does not request a repaint; it only raises the
		/// Invalidated event with the rectangle (-1, -1, 0, 0), and it does nothing while the
		/// button is inactive, disabled or hidden.
		/// </summary>
		private void Invalidate()
		{
			if( m_bActive && Enabled && Visible ) {
				System.Windows.Forms.InvalidateEventArgs args;

				Rectangle invalidArea = new Rectangle(-1, -1, 0, 0);

				args = new System.Windows.Forms.InvalidateEventArgs(invalidArea); 
				base.OnInvalidated( args );
			}
		}

		[return: MarshalAs(UnmanagedType.U1)]
		private bool IsUpImageListApplicable()
		{
			// Also clamps m_nImageIndex as a side effect. With 4 images an index of 9 becomes 3
			// and the method returns true, while a negative index or an empty list returns false.
			if(m_ilImageList != null && m_ilImageList.Images.Count > 0 && m_nImageIndex >= 0)
			{
				int imgListCnt = m_ilImageList.Images.Count;

					if(imgListCnt <= m_nImageIndex)
					{
						m_nImageIndex = imgListCnt - 1;
					}
				
				return (m_nImageIndex >= 0);
			}

			return false;
		}

		private System.Drawing.Image GetActiveUpImage()
		{
			if(IsUpImageListApplicable() == true)
			{
				return m_ilImageList.Images[m_nImageIndex];
			}

			return m_imgUpImage;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		private bool SystemIsStandard()
		{
			// True when GetSystemStyleValue resolves the System flat style to Standard. The
			// drawing code takes the XP path when this is false.
			return(GetSystemStyleValue() == PowerButtonEnum.asdFlatStyle.Standard);
		}

		private Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme GetXPColorScheme()
		{
			// The System flat style, and an explicit AutoDetect setting, both read the scheme from
			// the system; otherwise the stored scheme is used.
			if(m_nFlatStyle == PowerButtonEnum.asdFlatStyle.System)
			{
			   return (Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme)Module.GetSystemXPColorScheme();
			}
			
			if(m_nXPColorScheme == Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme.AutoDetect)
			{
				return (Pelvatra.PowerTouch.PowerButtonEnum.asdXPColorScheme)Module.GetSystemXPColorScheme();
			}

			return m_nXPColorScheme;
		}

		/// <summary>
		/// Depth-first search in the same order as FindMenuItemById. Unlike SearchForMenuItem, it
		/// compares Keys values directly and can match a parent item itself.
		/// </summary>
		private PowerButtonMenuItem FindMenuItemByShortcut(PowerButtonMenuItemCollection pMenuItems,
						System.Windows.Forms.Keys keyData)
		{
			if(pMenuItems == null || pMenuItems.Count == 0)
				return null;

			foreach(object obj in pMenuItems)
			{
				PowerButtonMenuItem item = (PowerButtonMenuItem)obj;
				
				if(item.Shortcut == keyData)
				{
					return item;	
				}
				if(item.IsParent == true)
				{
					PowerButtonMenuItem qItem = FindMenuItemByShortcut(item.MenuItems, keyData);
					if(qItem != null)
					{
						return qItem;
					}
				}
			}

			return null;
		}

		private int CalculateMaxMenuHeight()
		{
			// Sums the heights of the top-level items only: an item whose text is exactly "-"
			// counts as 6 pixels, and each other item counts as whatever CalculateMenuHeight
			// returns. Two 20-pixel items and one separator give 46.
			int nSum = 0;

			foreach(object obj in m_miMenuItems)
			{
				PowerButtonMenuItem item = (PowerButtonMenuItem)obj;
				int nHeight;

				if(String.Compare(item.Text, "-") == 0)
				{
					nHeight = 6;
				}
				else
				{
					nHeight = CalculateMenuHeight(item);
				}
				nSum = nHeight + nSum;
			}

			return nSum;
		}

		/// <summary>
		/// Converts the MenuItem to the new internal class which is necessary for the
		/// new menu handling routines.
		/// </summary>
		/// <param name="pMenuItem"></param>
		/// <returns></returns>
		private InternalMenuItem ConvertMenuItemToNewInternalItem(PowerButtonMenuItem pMenuItem)
		{
			// Passing in PowerButtonMenuItemCollection
			return new InternalMenuItem(pMenuItem.Text,
										pMenuItem.Shortcut,
										pMenuItem.ShowShortcut,
										pMenuItem.Hyperlink,
										pMenuItem.HyperlinkAddress,
										pMenuItem.Enabled,
										pMenuItem.Visible,
										pMenuItem.SidebarImage,
										pMenuItem.MenuItems
										);
		}
	    [return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeBorderColor()
		{
			// When the field holds the packed form of Color.FromArgb(0, 60, 116), the same color
			// is assigned again through the BorderColor setter, which may mark the color as custom
			// and repaint. The method returns true in every case, so the border color is always
			// persisted.
			if(m_crBorderColor == 0x00743C00)
			{
				BorderColor = Color.FromArgb(0,60,116);
			}
			
			return true;
		}
		
		/// <summary>
		/// Designer convention: a ShouldSerialize method named after a property is found by
		/// reflection even when it is private, and returning false omits the value from generated
		/// code. Each method below compares its field with a packed blue-green-red default
		/// constant.
		/// </summary>
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeBevelLowerShade()
		{
			return(m_crBevelLowerShade != 0x00808080);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeBevelUpperShade()
		{
			return(m_crBevelUpperShade != 0x00FFFFFF);
		}
		
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeDisabledBackColor()
		{
			return(m_crDisabledBackColor != 0x00EAF4F5);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeDisabledBorderColor()
		{
			return(m_crDisabledBorderColor != 0x00C8D0D4);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeDisabledForeColor()
		{
			return(m_crDisabledForeColor != 0x0099A8AC);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeDisabledGradientColor1()
		{
			return(m_crDisabledGradientColor1 != 0x00FFFFFF);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeDisabledGradientColor2()
		{
			return(m_crDisabledGradientColor2 != 0x00F9DED6);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeDisabledImageTransparentColor()
		{
			return(m_crDisabledImageTransparentColor != 0x00FFFFFF);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeDownBackColor()
		{
			return(m_crDownBackColor != 0x00E5E5E5);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeDownBorderColor()
		{
			return(m_crDownBorderColor != 0x00743C00);
		}

		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeDownForeColor()
		{
			return(m_crDownForeColor != 0x00FFFFFF);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeDownGradientColor1()
		{
			return(m_crDownGradientColor1 != 0x00FFFFFF);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeDownGradientColor2()
		{
			return(m_crDownGradientColor2 != 0x00F9DED6);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeDownImageTransparentColor()
		{
			return(m_crDownImageTransparentColor != 0x00FFFFFF);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeGradientColor1()
		{
			return(m_crGradientColor1 != 0x00FFFFFF);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeGradientColor2()
		{
			return(m_crGradientColor2 != 0x00F9DED6);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeImageTransparentColor()
		{
			return(m_crImageTransparentColor != 0x00FFFFFF);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMouseInBackColor()
		{
			return(m_crMouseInBackColor != 0x00C2D1D4);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMouseInBorderColor()
		{
			return(m_crMouseInBorderColor != 0x00743C00);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMouseInForeColor()
		{
			return(m_crMouseInForeColor != 0);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMouseInGradientColor1()
		{
			return(m_crMouseInGradientColor1 != 0x00FFFFFF);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMouseInGradientColor2()
		{
			return(m_crMouseInGradientColor2 != 0x00F9DED6);
		}
		
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMouseInImageTransparentColor()
		{
			return(m_crMouseInImageTransparentColor != 0x00FFFFFF);
		}
		// Serialize Methods for the menu colors and fonts
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMenuBackColor()
		{
			// Color equality also compares whether a color is named, so a named color with the
			// same ARGB as this FromArgb default still compares unequal and is serialized.
			return (m_crMenuBackColor != Color.FromArgb(246, 246, 246));
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMenuButtonTriangleColor()
		{
			return(m_crMenuButtonTriangleColor != 0);
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMenuForeColor()
		{
			return(m_crMenuForeColor != Color.FromArgb(0, 0, 0));
		}
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMenuSelectionBackColor()
		{
			return(m_crMenuSelectionBackColor != Color.FromArgb(255, 238, 194));
		}

		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMenuSelectionForeColor()
		{
			return(m_crMenuSelectionForeColor != Color.FromArgb(255, 255, 255));
		}

		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMenuSeparatorColor()
		{
			return(m_crMenuSeparatorColor != Color.FromArgb(106, 140, 203));
		}

		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMenuSidebarColor()
		{
			return(m_crMenuSidebarColor != Color.FromArgb(153, 187, 234));
		}

		/// <summary>
		/// The menu font is treated as default only when its name, size of 8.25, unit of points and
		/// all style flags match. Any difference serializes it. The field has to be non-null here.
		/// </summary>
		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMenuFont()
		{
			if(m_fntMenuFont.Name.Equals("Microsoft Sans Serif") &&
				m_fntMenuFont.Strikeout == false &&
				m_fntMenuFont.Bold == false &&
				m_fntMenuFont.Size == 8.25 &&
				m_fntMenuFont.Underline == false &&
				m_fntMenuFont.Italic == false &&
				m_fntMenuFont.GdiVerticalFont == false &&
				m_fntMenuFont.Unit == GraphicsUnit.Point)
			{
				return false;
			}
			return true;
		}

		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeMouseInFont()
		{
			if(m_fntMouseInFont.Name.Equals("Microsoft Sans Serif") &&
				m_fntMouseInFont.Strikeout == false &&
				m_fntMouseInFont.Bold == false &&
				m_fntMouseInFont.Size == 8.25 &&
				m_fntMouseInFont.Underline == false &&
				m_fntMouseInFont.Italic == false &&
				m_fntMouseInFont.GdiVerticalFont == false &&
				m_fntMouseInFont.Unit == GraphicsUnit.Point)
			{
				return false;
			}
			return true;
		}

		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeDownFont()
		{
			if(m_fntDownFont.Name.Equals("Microsoft Sans Serif") &&
				m_fntDownFont.Strikeout == false &&
				m_fntDownFont.Bold == false &&
				m_fntDownFont.Size == 8.25 &&
				m_fntDownFont.Underline == false &&
				m_fntDownFont.Italic == false &&
				m_fntDownFont.GdiVerticalFont == false &&
				m_fntDownFont.Unit == GraphicsUnit.Point)
			{
				return false;
			}
			return true;
		}

		[return: MarshalAs( UnmanagedType.U1)]
		private bool ShouldSerializeDisabledFont()
		{
			if(m_fntDisabledFont.Name.Equals("Microsoft Sans Serif") &&
				m_fntDisabledFont.Strikeout == false &&
				m_fntDisabledFont.Bold == false &&
				m_fntDisabledFont.Size == 8.25 &&
				m_fntDisabledFont.Underline == false &&
				m_fntDisabledFont.Italic == false &&
				m_fntDisabledFont.GdiVerticalFont == false &&
				m_fntDisabledFont.Unit == GraphicsUnit.Point)
			{	
				return false;
			}
			return true;
		}        
		#endregion Private functions

		#region Private Data Members

		// Window messages
		private const int WM_MOVE = 0x0003;
		/// <summary>
		/// Standard Win32 message identifiers handled in WndProc; OnKeyDown also sends WM_KEYUP to
		/// finish a Space press.
		/// </summary>
		private const int WM_NCPAINT = 0x0085;
		private const int WM_KEYUP = 0x0101;
		private const int WM_CHAR = 0x0102;
		private const int WM_TIMER = 0x0113;
		private const int WM_ENTERMENULOOP = 0x0211;
		private const int WM_EXITMENULOOP = 0x0212;

		// Major Event Handler Information
		private PowerButtonEnum.ButtonToggledEventHandler _pdButtonToggled;
        
		/// <summary>
		/// Backing delegates for the custom events. Each is null until a handler is added, and the
		/// raise_ methods test for null before invoking.
		/// </summary>
		private PowerButtonEnum.WhileMouseDownEventHandler _pdWhileMouseDown;
        
		private PowerButtonEnum.MenuButtonPressedHandler _pdMenuButtonPressed;
        
		private PowerButtonEnum.MenuDroppedHandler _pdMenuDropped;

		#endregion Private Data Members

	} //end of root class PowerButton
} //end of namespace Pelvatra.PowerTouch
