using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System.Collections;

namespace XtremePropertyGrid
{
    /// <summary>
    /// Dispatch-only collection interface; Clear is DispId 3 here but 4 on IItemConstraints, so the
    /// two interfaces do not share a numbering.
    /// </summary>
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), GuidAttribute("ABA49F02-30A2-44EC-80AB-2ED11DD3D998"), ComImport]
    public interface IPropertyGridItems
    {
        [DispIdAttribute(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Remove([In] int Index);
        [DispIdAttribute(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Clear();
        /// <summary>
        /// DispId -4 is the enumerator member; the marshaler makes foreach work over the items.
        /// </summary>
        [DispIdAttribute(-4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), TypeLibFuncAttribute(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalTypeRef = typeof(System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler))] 
        IEnumerator GetEnumerator();
        /// <summary>
        /// Item is the default member (DispId 0); the COM object counts from 1. Count's DispId is
        /// not known here.
        /// </summary>
        [DispIdAttribute(0)]
        PropertyGridItem this[[In] int Index] { [return: MarshalAs(UnmanagedType.Interface)] get; }
        [DispIdAttribute(1)]
        int Count { get; }
    }
}
