// Stands in for the MFC/Win32 native layer of PowerButton's mixed build (CWnd, CDC, CString, GDI and user32 calls), drawing through System.Drawing.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace support
{
	// Opaque handle targets: a handle is a small id, never dereferenced.
	public struct HDC__ { public int unused; }
	public struct HBITMAP__ { public int unused; }
	public struct HINSTANCE__ { public int unused; }
	public struct HFONT__ { public int unused; }
	public struct CBitmap { public int unused; }
	public struct _OSVERSIONINFOW { public int dwOSVersionInfoSize, dwMajorVersion, dwMinorVersion, dwBuildNumber, dwPlatformId; }
	public struct tagPOINT { public int x, y; }

	/// <summary>MFC window object: the window handle lies at byte offset 28.</summary>
	[StructLayout(LayoutKind.Explicit, Size = 32)]
	public struct CWnd { [FieldOffset(28)] public int m_hWnd; }

	/// <summary>MFC device context: the HDC lies at byte offset 4.</summary>
	[StructLayout(LayoutKind.Explicit, Size = 8)]
	public struct CDC { [FieldOffset(4)] public int m_hDC; }

	public struct CRect
	{
		public int left, top, right, bottom;
		public CRect(int l, int t, int r, int b) { left = l; top = t; right = r; bottom = b; }
		public int Width() { return right - left; }
		public int Height() { return bottom - top; }
		public Rectangle ToRectangle() { return Rectangle.FromLTRB(left, top, right, bottom); }
	}

	/// <summary>MFC CString: offset 0 holds a NUL-terminated UTF-16 buffer.</summary>
	public unsafe struct _String { public char* m_pchData; }

	public static unsafe class CString
	{
		public static _String* New(string s)
		{
			_String* p = (_String*)Marshal.AllocHGlobal(sizeof(_String));
			p->m_pchData = null;
			fixed (char* c = s ?? "") op_Assignment(p, (ushort*)c, (s ?? "").Length);
			return p;
		}

		public static void Delete(_String* p)
		{
			if (p == null) return;
			if (p->m_pchData != null) Marshal.FreeHGlobal((IntPtr)p->m_pchData);
			Marshal.FreeHGlobal((IntPtr)p);
		}

		public static void op_Assignment(_String* dst, ushort* src, int len)
		{
			if (src == null) len = 0;
			char* buf = (char*)Marshal.AllocHGlobal((len + 1) * 2);
			for (int i = 0; i < len; i++) buf[i] = (char)src[i];
			buf[len] = '\0';
			if (dst->m_pchData != null) Marshal.FreeHGlobal((IntPtr)dst->m_pchData);
			dst->m_pchData = buf;
		}
	}

	public static unsafe class BaseModule
	{
		public static uint wcslen(ushort* s)
		{
			uint n = 0;
			while (s[n] != 0) n++;
			return n;
		}
	}

	public static unsafe class Module
	{
		class DC { public Graphics G; public Bitmap Selected; public Control Owner; public bool OwnsGraphics = true; }

		static readonly Dictionary<int, object> handles = new Dictionary<int, object>();
		static readonly Dictionary<int, IntPtr> cwnds = new Dictionary<int, IntPtr>();
		static readonly Dictionary<int, IntPtr> cdcs = new Dictionary<int, IntPtr>();
		static int nextId = 1;
		static int capture;

		public static HINSTANCE__* g_hInstance = (HINSTANCE__*)0x400000;

		/// <summary>The last sound handed to PlaySoundW: a resource id, or the WAV bytes given.</summary>
		public static object LastSound;

		static int Add(object o) { handles[nextId] = o; return nextId++; }
		static DC Dc(HDC__* h) { object o; return handles.TryGetValue((int)h, out o) ? o as DC : null; }

		public static CWnd* FromHandle(int hWnd)
		{
			if (hWnd == 0) return null;
			IntPtr p;
			if (!cwnds.TryGetValue(hWnd, out p))
			{
				p = Marshal.AllocHGlobal(sizeof(CWnd));
				((CWnd*)p)->m_hWnd = hWnd;
				cwnds[hWnd] = p;
			}
			return (CWnd*)p;
		}

		public static CDC* FromHandle(HDC__* hDC)
		{
			if (hDC == null) return null;
			IntPtr p;
			if (!cdcs.TryGetValue((int)hDC, out p))
			{
				p = Marshal.AllocHGlobal(sizeof(CDC));
				((CDC*)p)->m_hDC = (int)hDC;
				cdcs[(int)hDC] = p;
			}
			return (CDC*)p;
		}

		/// <summary>Wraps a Graphics (e.g. of a paint event) as a DC that the caller releases with ReleaseDC.</summary>
		public static CDC* FromGraphics(Graphics g)
		{
			return FromHandle((HDC__*)Add(new DC { G = g, OwnsGraphics = false }));
		}

		public static Graphics GraphicsOf(CDC* pdc)
		{
			DC dc = pdc == null ? null : Dc((HDC__*)pdc->m_hDC);
			return dc == null ? null : dc.G;
		}

		public static HDC__* GetDC(int hWnd)
		{
			if (hWnd == 0)
			{
				Bitmap b = new Bitmap(1, 1);
				return (HDC__*)Add(new DC { Selected = b, G = Graphics.FromImage(b) });
			}
			Control c = Control.FromHandle(new IntPtr(hWnd));
			if (c == null) return null;
			return (HDC__*)Add(new DC { Owner = c, G = c.CreateGraphics() });
		}

		public static int ReleaseDC(int hWnd, int hDC) { return DeleteDC((HDC__*)hDC); }
		public static int ReleaseDC(int hWnd, HDC__* hDC) { return DeleteDC(hDC); }

		public static HDC__* CreateCompatibleDC(HDC__* hDC)
		{
			Bitmap b = new Bitmap(1, 1);
			return (HDC__*)Add(new DC { Selected = b, G = Graphics.FromImage(b) });
		}

		public static int DeleteDC(HDC__* hDC)
		{
			DC dc = Dc(hDC);
			if (dc == null) return 0;
			if (dc.OwnsGraphics) dc.G.Dispose();
			handles.Remove((int)hDC);
			IntPtr p;
			if (cdcs.TryGetValue((int)hDC, out p)) { Marshal.FreeHGlobal(p); cdcs.Remove((int)hDC); }
			return 1;
		}

		public static HBITMAP__* CreateCompatibleBitmap(HDC__* hDC, int w, int h)
		{
			if (w <= 0 || h <= 0) return null;
			return (HBITMAP__*)Add(new Bitmap(w, h));
		}

		/// <summary>Registers a managed bitmap as an HBITMAP.</summary>
		public static HBITMAP__* FromBitmap(Bitmap b) { return (HBITMAP__*)Add(b); }

		public static Bitmap BitmapOf(HBITMAP__* h)
		{
			object o;
			return handles.TryGetValue((int)h, out o) ? o as Bitmap : null;
		}

		public static int DeleteObject(void* h)
		{
			Bitmap b = BitmapOf((HBITMAP__*)h);
			if (b == null) return 0;
			handles.Remove((int)h);
			return 1;
		}

		public static void* SelectObject(HDC__* hDC, void* obj)
		{
			DC dc = Dc(hDC);
			Bitmap b = BitmapOf((HBITMAP__*)obj);
			if (dc == null || b == null) return null;
			int old = 0;
			foreach (KeyValuePair<int, object> kv in handles)
				if (kv.Value == dc.Selected) { old = kv.Key; break; }
			if (old == 0 && dc.Selected != null) old = Add(dc.Selected);
			dc.Selected = b;
			dc.G.Dispose();
			dc.G = Graphics.FromImage(b);
			return (void*)old;
		}

		static uint ToColorRef(Color c) { return (uint)((c.B << 16) | (c.G << 8) | c.R); }
		static Color FromColorRef(uint cr) { return Color.FromArgb((int)(cr & 0xFF), (int)((cr >> 8) & 0xFF), (int)((cr >> 16) & 0xFF)); }

		public static uint GetPixel(HDC__* hDC, int x, int y)
		{
			DC dc = Dc(hDC);
			if (dc == null || dc.Selected == null || x >= dc.Selected.Width || y >= dc.Selected.Height) return 0xFFFFFFFF;
			return ToColorRef(dc.Selected.GetPixel(x, y));
		}

		public static uint SetPixel(HDC__* hDC, int x, int y, uint cr)
		{
			DC dc = Dc(hDC);
			if (dc == null || dc.Selected == null || x >= dc.Selected.Width || y >= dc.Selected.Height) return 0xFFFFFFFF;
			dc.Selected.SetPixel(x, y, FromColorRef(cr));
			return cr;
		}

		/// <summary>The window stays as it is: the control checks its own Active state for input.</summary>
		public static int EnableWindow(int hWnd, int bEnable) { return 0; }

		public static int GetCapture()
		{
			Control c = capture == 0 ? null : Control.FromHandle(new IntPtr(capture));
			if (c == null || !c.Capture) capture = 0;
			return capture;
		}

		public static int SetCapture(int hWnd)
		{
			int old = GetCapture();
			Control c = Control.FromHandle(new IntPtr(hWnd));
			if (c != null) { c.Capture = true; capture = hWnd; }
			return old;
		}

		public static int ReleaseCapture()
		{
			Control c = capture == 0 ? null : Control.FromHandle(new IntPtr(capture));
			if (c != null) c.Capture = false;
			capture = 0;
			return 1;
		}

		public static int SendMessageW(int hWnd, uint msg, int wParam, int lParam)
		{
			Control c = Control.FromHandle(new IntPtr(hWnd));
			if (c == null) return 0;
			Message m = Message.Create(new IntPtr(hWnd), (int)msg, new IntPtr(wParam), new IntPtr(lParam));
			typeof(Control).GetMethod("WndProc", BindingFlags.Instance | BindingFlags.NonPublic)
				.Invoke(c, new object[] { m });
			return m.Result.ToInt32();
		}

		static readonly Dictionary<long, Timer> timers = new Dictionary<long, Timer>();

		/// <summary>Sends WM_TIMER (wParam nIDEvent) to the window every uElapse ms until KillTimer.</summary>
		public static uint SetTimer(int hWnd, uint nIDEvent, uint uElapse)
		{
			KillTimer(hWnd, nIDEvent);
			Timer t = new Timer();
			t.Interval = Math.Max(1, (int)uElapse);
			t.Tick += delegate { SendMessageW(hWnd, 0x0113, (int)nIDEvent, 0); };
			timers[((long)hWnd << 32) | nIDEvent] = t;
			t.Start();
			return nIDEvent;
		}

		public static int KillTimer(int hWnd, uint nIDEvent)
		{
			Timer t;
			long key = ((long)hWnd << 32) | nIDEvent;
			if (!timers.TryGetValue(key, out t)) return 0;
			t.Dispose();
			timers.Remove(key);
			return 1;
		}

		/// <summary>Sound device stand-in: keeps what it was given and plays nothing.</summary>
		public static int PlaySoundW(ushort* pszSound, int hmod, uint fdwSound)
		{
			LastSound = new IntPtr(pszSound);
			return 1;
		}

		public static int PlaySoundW(ushort resId, HINSTANCE__* hmod, uint fdwSound)
		{
			LastSound = (int)resId;
			return 1;
		}

		public static void* GlobalLock(void* h) { return h; }
		public static int GlobalUnlock(void* h) { return 1; }

		/// <summary>
		/// Fills the rectangle with a two-colour gradient. style: 0 linear (left to right), 1 horizontal
		/// bands (top to bottom), 2 XP style 1 (top to bottom, darker lower edge), 3 XP style 2 (colour 1
		/// at both edges, colour 2 in the middle). variant 1 swaps the colours. Colours are 0x00BBGGRR.
		/// </summary>
		public static void FillGradient(CDC* pcdc, CRect rc, short style, short variant, uint cr1, uint cr2,
			HINSTANCE__* hDll, int bWin2k, int state, short flatStyle, bool bMenu)
		{
			Graphics g = GraphicsOf(pcdc);
			Rectangle r = rc.ToRectangle();
			if (g == null || r.Width <= 0 || r.Height <= 0) return;
			Color c1 = FromColorRef(cr1), c2 = FromColorRef(cr2);
			if (variant == 1) { Color t = c1; c1 = c2; c2 = t; }
			LinearGradientMode mode = style == 0 ? LinearGradientMode.Horizontal : LinearGradientMode.Vertical;
			using (LinearGradientBrush br = new LinearGradientBrush(r, c1, c2, mode))
			{
				if (style == 2)
				{
					Color edge = Color.FromArgb(c2.R * 7 / 8, c2.G * 7 / 8, c2.B * 7 / 8);
					ColorBlend cb = new ColorBlend();
					cb.Colors = new Color[] { c1, c2, edge };
					cb.Positions = new float[] { 0f, 0.8f, 1f };
					br.InterpolationColors = cb;
				}
				else if (style == 3)
				{
					ColorBlend cb = new ColorBlend();
					cb.Colors = new Color[] { c1, c2, c1 };
					cb.Positions = new float[] { 0f, 0.5f, 1f };
					br.InterpolationColors = cb;
				}
				// Flipped tiling keeps GDI+ from wrapping colour 1 into the last row or column.
				br.WrapMode = WrapMode.TileFlipXY;
				g.FillRectangle(br, r);
			}
		}

		/// <summary>The XP colour scheme in use: 1 blue (also the fallback), 2 olive green, 3 silver.</summary>
		public static int GetSystemXPColorScheme()
		{
			string scheme = "";
			try { scheme = System.Windows.Forms.VisualStyles.VisualStyleInformation.ColorScheme ?? ""; }
			catch (Exception) { }
			if (scheme.Equals("HomeStead", StringComparison.OrdinalIgnoreCase)) return 2;
			if (scheme.Equals("Metallic", StringComparison.OrdinalIgnoreCase)) return 3;
			return 1;
		}
	}
}
