/*
 * Groups the option values that PowerButton stores and the delegate types of the events it raises.
 */
using System;

namespace Pelvatra.PowerTouch
{
	/// <summary>
	/// The enumerations and delegate types of the PowerButton control.
	/// </summary>
	public class PowerButtonEnum
	{
		public enum asdAppearanceStyle { Custom, Office2003 }

		public enum asdBorderStyle { None, Ridged, Solid }

		/// <summary>Built-in sounds are WAV resources numbered value + 100.</summary>
		public enum asdClickSound { None, Beep, Click, Custom }

		/// <summary>
		/// XPStyle gives the rounded XP face when painting; System and XPPopup depend on checks
		/// made at paint time.
		/// </summary>
		public enum asdFlatStyle { Standard, System, XPStyle, XPPopup, Popup }

		public enum asdGradientFillStyle { LinearGradient, GradientStyleHorizontal, GradientStyleXPStyle1, GradientStyleXPStyle2 }

		public enum asdGradientStyleVariant { GradientStyleVariant1, GradientStyleVariant2 }

		public enum asdImageEffect { None }

		public enum asdImageStyle { Normal }

		public enum asdMenuAlignment { Left, Right }

		public enum asdMenuButtonStyle { BushMenu, DropdownMenu }

		public enum asdTranslucentStyle { None, All, UseMaskPixel }

		/// <summary>The numbers agree with support.Module.GetSystemXPColorScheme.</summary>
		public enum asdXPColorScheme { AutoDetect, Blue, OliveGreen, Silver }

		/// <summary>
		/// State carries the toggle value after the flip, because OnMouseUp changes it before
		/// raising the event.
		/// </summary>
		public delegate void ButtonToggledEventHandler(object sender, bool State);
		public delegate void WhileMouseDownEventHandler(object sender);
		public delegate void MenuButtonPressedHandler(object sender);
		/// <summary>
		/// State is true when the menu opens and false once it has closed.
		/// </summary>
		public delegate void MenuDroppedHandler(object sender, bool State);
	}
}
