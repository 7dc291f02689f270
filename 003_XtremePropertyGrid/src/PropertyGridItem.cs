using System.Runtime.InteropServices;

namespace XtremePropertyGrid
{
    /// <summary>
    /// Coclass interface: it carries the Guid of IPropertyGridItem and names PropertyGridItemClass as the class that New creates.
    /// </summary>
    [ComImport, Guid("FBA49F02-30A2-44EC-80AB-2ED11DD3D998"), CoClass(typeof(PropertyGridItemClass))]
    public interface PropertyGridItem : IPropertyGridItem
    {
    }
}
