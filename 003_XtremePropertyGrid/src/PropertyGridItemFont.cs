using System.Runtime.InteropServices;

namespace XtremePropertyGrid
{
    /// <summary>
    /// Coclass interface: it carries the Guid of IPropertyGridItemFont and names PropertyGridItemFontClass as the class that New creates.
    /// </summary>
    [ComImport, Guid("C0F773A5-62A8-4D96-B165-EE284F8AB188"), CoClass(typeof(PropertyGridItemFontClass))]
    public interface PropertyGridItemFont : IPropertyGridItemFont
    {
    }
}
