// Stands in for the user32/gdi32 functions of UserNativeMethods and GdiNativeMethods that ColorPicker.GetColorAt calls, with System.Drawing.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
namespace BrataRex
{
	internal partial class UserNativeMethods
	{
		/// <summary>
		/// A device context: the screen (or a window on it) when Screen is set, else a memory DC
		/// with the handle of the bitmap selected into it.
		/// </summary>
		internal class DeviceContext
		{
			public bool Screen;
			public Point Origin;
			public IntPtr Selected;
		}

		/// <summary>
		/// Handles given out: device contexts, and bitmaps under their GDI+ image pointer, which is
		/// what Image.FromHbitmap takes as an HBITMAP here.
		/// </summary>
		internal static readonly Dictionary<IntPtr, object> Handles = new Dictionary<IntPtr, object>();
		static int lastHandle = 0x1000;

		internal static IntPtr AddHandle(object value)
		{
			IntPtr handle = new IntPtr(++lastHandle);
			Handles[handle] = value;
			return handle;
		}

		public static IntPtr GetDC(IntPtr hWnd)
		{
			DeviceContext dc = new DeviceContext();
			dc.Screen = true;
			if (hWnd != IntPtr.Zero)
			{
				dc.Origin = Control.FromHandle(hWnd).PointToScreen(Point.Empty);
			}
			return AddHandle(dc);
		}

		public static int ReleaseDC(int hWnd, IntPtr hDC)
		{
			return Handles.Remove(hDC) ? 1 : 0;
		}
	}

	internal partial class GdiNativeMethods
	{
		static readonly FieldInfo imagePointer = typeof(Image).GetField("nativeObject", BindingFlags.NonPublic | BindingFlags.Instance);

		public static int DeleteDC(IntPtr hDC)
		{
			return UserNativeMethods.Handles.Remove(hDC) ? 1 : 0;
		}

		public static IntPtr BitBlt(IntPtr hdcDest, int xDest, int yDest, int wDest, int hDest, IntPtr hdcSrc, int xSrc, int ySrc, int rop)
		{
			UserNativeMethods.DeviceContext target = (UserNativeMethods.DeviceContext)UserNativeMethods.Handles[hdcDest];
			UserNativeMethods.DeviceContext source = (UserNativeMethods.DeviceContext)UserNativeMethods.Handles[hdcSrc];
			if (!source.Screen || target.Selected == IntPtr.Zero)
			{
				return IntPtr.Zero;
			}
			using (Graphics g = Graphics.FromImage((Bitmap)UserNativeMethods.Handles[target.Selected]))
			{
				g.CopyFromScreen(source.Origin.X + xSrc, source.Origin.Y + ySrc, xDest, yDest, new Size(wDest, hDest), (CopyPixelOperation)rop);
			}
			return new IntPtr(1);
		}

		public static IntPtr CreateCompatibleBitmap(IntPtr hDC, int nWidth, int nHeight)
		{
			Bitmap bitmap = new Bitmap(nWidth, nHeight);
			IntPtr handle = (IntPtr)imagePointer.GetValue(bitmap);
			UserNativeMethods.Handles[handle] = bitmap;
			return handle;
		}

		public static IntPtr CreateCompatibleDC(IntPtr hDC)
		{
			return UserNativeMethods.AddHandle(new UserNativeMethods.DeviceContext());
		}

		public static IntPtr SelectObject(IntPtr hDC, IntPtr hObj)
		{
			UserNativeMethods.DeviceContext dc = (UserNativeMethods.DeviceContext)UserNativeMethods.Handles[hDC];
			IntPtr old = dc.Selected;
			dc.Selected = hObj;
			return old;
		}

		public static bool DeleteObject(IntPtr hObj)
		{
			object value;
			if (!UserNativeMethods.Handles.TryGetValue(hObj, out value))
			{
				return false;
			}
			UserNativeMethods.Handles.Remove(hObj);
			(value as IDisposable)?.Dispose();
			return true;
		}
	}
}
