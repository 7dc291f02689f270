/*
 * Wraps a COM collection of property-grid items, and the runtime forwards each extern member to
 * the COM object. The collection can be counted, indexed by number, enumerated with foreach, or
 * emptied one item at a time or all at once.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace XtremePropertyGrid
{
    [ComImport, Guid("A7AB62BF-2D10-412D-9C62-7BADC3142A14"), ClassInterface(ClassInterfaceType.None)]
    public class PropertyGridItemsClass : IPropertyGridItems, PropertyGridItems, IEnumerable
    {
        // Methods
        [DispId(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void Remove([In] int Index);
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void Clear();
        /// <summary>
        /// Dispatch ID -4 is the standard new-enumerator ID. The custom marshaler turns the COM
        /// enumerator into an IEnumerator so foreach works, and FHidden keeps the method out of
        /// type browsers.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(-4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
        /// <summary>
        /// Dispatch ID 0 makes this read-only indexer the collection's default member.
        /// </summary>
        [DispId(0)]
        public virtual extern PropertyGridItem this[[In] int Index] { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0)] get; }
        [DispId(1)]
        public virtual extern int Count { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)] get; }
    }
}
