using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System.Collections;

namespace XtremePropertyGrid
{
    /// <summary>
    /// InterfaceIsIDispatch makes this a dispatch-only interface, so calls go through IDispatch by
    /// DispId and the DispIds must match the type library.
    /// </summary>
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable), ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), GuidAttribute("1BA49F02-30A2-44EC-80AB-2ED11DD3D998")]
    public interface IItemConstraints
    {
        [DispIdAttribute(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Remove([In] int Index);
        [DispIdAttribute(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Add([In, MarshalAs(UnmanagedType.BStr)] string Constraint);
        [DispIdAttribute(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Clear();

        /// <summary>
        /// Wraps the COM enumerator as an IEnumerator; FRestricted marks the member as restricted in
        /// the type library.
        /// </summary>
        [DispIdAttribute(-4), TypeLibFuncAttribute(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalTypeRef = typeof(System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler))]
        IEnumerator GetEnumerator();
    }
}
