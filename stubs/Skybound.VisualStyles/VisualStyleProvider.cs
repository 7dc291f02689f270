// Stands in for Skybound.VisualStyles' VisualStyleProvider: .NET's Application.EnableVisualStyles does the work.
using System.ComponentModel;
using System.Windows.Forms;

namespace Skybound.VisualStyles
{
    public class VisualStyleProvider : Component
    {
        public static void EnableVisualStyles() => Application.EnableVisualStyles();

        // Designer only: the controls keep the look the framework gives them.
        public void SetVisualStyleSupport(Control control, bool value) { }
    }
}
