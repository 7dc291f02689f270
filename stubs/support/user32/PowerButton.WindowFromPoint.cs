// Stands in for user32.dll WindowFromPoint, declared in PowerButton; compiled into Pelvatra.PowerTouch.
using System.Drawing;
using System.Windows.Forms;
using support;

namespace Pelvatra.PowerTouch
{
	unsafe public partial class PowerButton
	{
		/// <summary>The handle of the deepest visible window of this program under a screen point, 0 if none.</summary>
		public static int WindowFromPoint(tagPOINT pt)
		{
			Point p = new Point(pt.x, pt.y);
			for (int i = Application.OpenForms.Count - 1; i >= 0; i--)
			{
				Control c = Application.OpenForms[i];
				if (!c.Visible || !c.Bounds.Contains(p))
				{
					continue;
				}
				Control child;
				while ((child = c.GetChildAtPoint(c.PointToClient(p), GetChildAtPointSkip.Invisible)) != null)
				{
					c = child;
				}
				return c.Handle.ToInt32();
			}
			return 0;
		}
	}
}
