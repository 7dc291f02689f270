/*
 * Declares the dispatch-only interface of the property-grid control, together with the enums used
 * for item flags, item types, sort order and visual theme.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace XtremePropertyGrid
{
	/// <summary>
	/// InterfaceIsIDispatch means calls go through late binding by dispatch ID, so these IDs must
	/// match those on PropertyGridClass.
	/// </summary>
	[ComImport, Guid("FAE19CEB-F160-4F93-8988-2566B29C7D4F"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface _DPropertyGrid
	{
		// Methods
		[DispId(-552), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void AboutBox();
		[DispId(100), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		PropertyGridItem AddCategory([In, MarshalAs(UnmanagedType.BStr)] string Title);
		[DispId(0x65), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		PropertyGridItem FindItem([MarshalAs(UnmanagedType.Struct), In] object CaptionOrTag);
	}


	[Guid("D280FA2F-4700-44D7-844A-8E77479A1000")]
	public enum PropertyItemFlags
	{
		/// <summary>
		/// Flag values are powers of two so they can be ORed together.
		/// </summary>
		ItemHasEdit = 1,
		ItemHasExpandButton = 2,
		ItemHasComboButton = 4
	}

	[Guid("D280FA2F-4700-44D7-844A-8E77479A1EE0")]
	public enum PropertyItemType
	{
		/// <summary>
		/// These numbers are passed as the Type argument of AddChildItem and AddChildItemBinded.
		/// </summary>
		PropertyItemString = 0,
		PropertyItemNumber = 1,
		PropertyItemBool = 2,
		PropertyItemColor = 3,
		PropertyItemFont = 4,
		PropertyItemDouble = 5,
		PropertyItemDate = 6,
		PropertyItemPicture = 7
	}

	[Guid("D280FA2F-4700-44D7-844A-8E77479A1FF0")]
	public enum PropertySort
	{
		/// <summary>
		/// These are the orders the grid can sort by, and a change of order raises
		/// PropertySortChanged.
		/// </summary>
		Categorized = 0,
		Alphabetical = 1,
		NoSort = 2
	}

	[Guid("123B566B-5DA5-48E6-AA90-854969926E69")]
	public enum XTPPropertyGridVisualTheme
	{
		xtpGridThemeDefault = 0,
		xtpGridThemeNativeWinXP = 1,
		xtpGridThemeOffice2003 = 2,
		xtpGridThemeCool = 3,
		xtpGridThemeSimple = 4,
		xtpGridThemeDelphi = 5
	}
}
