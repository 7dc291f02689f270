using System.Runtime.InteropServices;

namespace XtremePropertyGrid
{
    /// <summary>
    /// Coclass interface: it carries the Guid of IItemConstraints and names ItemConstraintsClass as the class that New creates.
    /// </summary>
    [ComImport, Guid("1BA49F02-30A2-44EC-80AB-2ED11DD3D998"), CoClass(typeof(ItemConstraintsClass))]
    public interface ItemConstraints : IItemConstraints
    {
    }
}
