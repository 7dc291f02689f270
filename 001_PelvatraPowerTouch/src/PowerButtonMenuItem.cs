/*
 * Holds the data for a drop-down menu: each PowerButtonMenuItem stores its text, shortcut, link,
 * enabled and visible flags, sidebar image and a lazily created child collection, and having
 * children makes it a submenu. InternalMenuItem is a WinForms MenuItem whose constructor takes
 * those same values. A static counter gives each instance its own id, and its OnClick passes that
 * id to the owning PowerButton's OnMenuItemChosen. The collection keeps a reference to its parent
 * item and to its owner, both set from outside.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Pelvatra.PowerTouch
{
	/// <summary>
	/// One entry of a PowerButton menu. An item with child items is a parent (a submenu); "-" is a separator.
	/// </summary>
	[ToolboxItem(false), DesignTimeVisible(false)]
	public class PowerButtonMenuItem : Component
	{
		/// <summary>
		/// Never null, because both the initial value and the setter map missing text to "".
		/// </summary>
		private string m_strText = "";
		private Keys m_kShortcut = Keys.None;
		private bool m_bShowShortcut = true;
		private bool m_bHyperlink;
		private string m_strHyperlinkAddress = "";
		private bool m_bEnabled = true;
		private bool m_bVisible = true;
		private Image m_imgSidebarImage;
		private PowerButtonMenuItemCollection m_miMenuItems;
		private IntPtr m_hHandle;
		/// <summary>
		/// Stays 0 until SetMenuID is called. InternalMenuItem ids start at 1, so 0 never equals
		/// one of them.
		/// </summary>
		private int m_nMenuID;

		public event EventHandler Click;

		public PowerButtonMenuItem() { }

		public PowerButtonMenuItem(string text) { m_strText = text; }

		[DefaultValue("")]
		public string Text { get { return m_strText; } set { m_strText = value ?? ""; } }

		[DefaultValue(Keys.None)]
		public Keys Shortcut { get { return m_kShortcut; } set { m_kShortcut = value; } }

		[DefaultValue(true)]
		public bool ShowShortcut { get { return m_bShowShortcut; } set { m_bShowShortcut = value; } }

		[DefaultValue(false)]
		public bool Hyperlink { get { return m_bHyperlink; } set { m_bHyperlink = value; } }

		[DefaultValue("")]
		public string HyperlinkAddress { get { return m_strHyperlinkAddress; } set { m_strHyperlinkAddress = value ?? ""; } }

		[DefaultValue(true)]
		public bool Enabled { get { return m_bEnabled; } set { m_bEnabled = value; } }

		[DefaultValue(true)]
		public bool Visible { get { return m_bVisible; } set { m_bVisible = value; } }

		[DefaultValue(null)]
		public Image SidebarImage { get { return m_imgSidebarImage; } set { m_imgSidebarImage = value; } }

		/// <summary>
		/// Reads the field rather than MenuItems, so asking does not create an empty collection. A
		/// never-created collection and an empty one both give false.
		/// </summary>
		[Browsable(false)]
		public bool IsParent { get { return m_miMenuItems != null && m_miMenuItems.Count > 0; } }

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public PowerButtonMenuItemCollection MenuItems
		{
			get
			{
				// The collection is created on first read. The parent link is then set again on
				// every read.
				if (m_miMenuItems == null)
				{
					m_miMenuItems = new PowerButtonMenuItemCollection();
				}
				m_miMenuItems.SetParentMenuItem(this);
				return m_miMenuItems;
			}
		}

		public void SetHandle(IntPtr hHandle) { m_hHandle = hHandle; }
		public void SetMenuID(int nMenuID) { m_nMenuID = nMenuID; }
		public int GetMenuID() { return m_nMenuID; }
		public bool GetIsParent() { return IsParent; }

		/// <summary>Raises Click, as choosing the item in the dropped menu does.</summary>
		public void PerformClick()
		{
			// Click is null when nothing has subscribed, so raising it unchecked would throw.
			if (Click != null)
			{
				Click(this, EventArgs.Empty);
			}
		}
	}

	/// <summary>The items of a PowerButton menu or submenu.</summary>
	public class PowerButtonMenuItemCollection : CollectionBase
	{
		private PowerButtonMenuItem m_pbmiParent;
		private PowerButton m_Owner;

		public PowerButtonMenuItem this[int index]
		{
			get { return (PowerButtonMenuItem)List[index]; }
			set { List[index] = value; }
		}

		public int Add(PowerButtonMenuItem item) { return List.Add(item); }
		/// <summary>
		/// Adds the items in array order. A null array throws at the foreach.
		/// </summary>
		public void AddRange(PowerButtonMenuItem[] items) { foreach (PowerButtonMenuItem item in items) List.Add(item); }
		public void Remove(PowerButtonMenuItem item) { List.Remove(item); }

		public void SetParentMenuItem(PowerButtonMenuItem pParent) { m_pbmiParent = pParent; }
		public void SetOwner(PowerButton pOwner) { m_Owner = pOwner; }
	}

	/// <summary>
	/// The WinForms menu entry built from a PowerButtonMenuItem when the menu drops. Choosing it hands its
	/// id back to the owner, which finds the source item.
	/// </summary>
	public class InternalMenuItem : MenuItem
	{
		/// <summary>
		/// One counter is shared by every instance, so ids are unique across all menus, not just
		/// within one.
		/// </summary>
		private static int s_nNextMenuItemID = 1;

		internal PowerButtonMenuItem m_pbmiMenuItem;
		/// <summary>
		/// When this is null, a click still runs the MenuItem's own Click handlers but reports
		/// nothing to an owner.
		/// </summary>
		internal PowerButton m_Owner;
		public readonly int MenuItemID;

		public InternalMenuItem(string text, Keys shortcut, bool showShortcut, bool hyperlink, string hyperlinkAddress,
			bool enabled, bool visible, Image sidebarImage, PowerButtonMenuItemCollection items) : base(text)
		{
			// The first instance gets 1, the next gets 2, and so on.
			MenuItemID = s_nNextMenuItemID++;
			// Only Keys values that match a Shortcut member are applied. For example, Control|S is
			// 0x20000 + 0x53 = 131155, which is CtrlS. Any other combination leaves Shortcut
			// unset.
			if (Enum.IsDefined(typeof(Shortcut), (int)shortcut))
			{
				Shortcut = (Shortcut)shortcut;
			}
			ShowShortcut = showShortcut;
			Enabled = enabled;
			Visible = visible;
		}

		/// <summary>The text of a shortcut key combination, e.g. "Ctrl+S".</summary>
		public static string KeyToString(Keys keys)
		{
			return TypeDescriptor.GetConverter(typeof(Keys)).ConvertToString(keys);
		}

		protected override void OnClick(EventArgs e)
		{
			// The base call comes first, so handlers on this MenuItem run before the owner is told
			// which id was chosen.
			base.OnClick(e);
			if (m_Owner != null)
			{
				m_Owner.OnMenuItemChosen(MenuItemID);
			}
		}
	}
}
