using System.Runtime.InteropServices;

namespace XtremePropertyGrid
{
    /// <summary>
    /// Coclass interface: it carries the Guid of _DPropertyGrid, adds the grid's events and names
    /// PropertyGridClass as the class that New creates.
    /// </summary>
    [ComImport, Guid("FAE19CEB-F160-4F93-8988-2566B29C7D4F"), CoClass(typeof(PropertyGridClass))]
    public interface PropertyGrid : _DPropertyGrid, _DPropertyGridEvents_Event
    {
    }
}
