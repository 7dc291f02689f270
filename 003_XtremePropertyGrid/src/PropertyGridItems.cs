using System.Runtime.InteropServices;

namespace XtremePropertyGrid
{
    /// <summary>
    /// Coclass interface: it carries the Guid of IPropertyGridItems and names PropertyGridItemsClass as the class that New creates.
    /// </summary>
    [ComImport, Guid("ABA49F02-30A2-44EC-80AB-2ED11DD3D998"), CoClass(typeof(PropertyGridItemsClass))]
    public interface PropertyGridItems : IPropertyGridItems
    {
    }
}
