using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System.Collections;

namespace XtremePropertyGrid
{
    /// <summary>
    /// COM class wrapper; members marked InternalCall are forwarded to the COM object rather than
    /// having a managed body.
    /// </summary>
    [ComImport, ClassInterfaceAttribute(ClassInterfaceType.None), GuidAttribute("17AB62BF-2D10-412D-9C62-7BADC3142A14")]
    public class ItemConstraintsClass : IItemConstraints, ItemConstraints, IEnumerable
    {
        /// <summary>
        /// The meaning of Index, including whether it starts at zero or one, is set by the COM
        /// object.
        /// </summary>
        [DispIdAttribute(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void Remove([In] int Index);
        [DispIdAttribute(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void Add([In, MarshalAs(UnmanagedType.BStr)] string Constraint);
        [DispIdAttribute(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void Clear();
        /// <summary>
        /// DispId -4 is the standard COM enumerator member; the marshaler turns the returned
        /// enumerator into an IEnumerator so foreach works.
        /// </summary>
        [DispIdAttribute(-4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), TypeLibFuncAttribute(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalTypeRef = typeof(System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler))]
        public virtual extern IEnumerator GetEnumerator();
    }
}
