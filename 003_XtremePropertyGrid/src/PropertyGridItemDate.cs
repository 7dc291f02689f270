using System.Runtime.InteropServices;

namespace XtremePropertyGrid
{
    /// <summary>
    /// Coclass interface: it carries the Guid of IPropertyGridItemDate and names PropertyGridItemDateClass as the class that New creates.
    /// </summary>
    [ComImport, Guid("04DD39EA-6750-4257-A80A-A33F44022395"), CoClass(typeof(PropertyGridItemDateClass))]
    public interface PropertyGridItemDate : IPropertyGridItemDate
    {
    }
}
