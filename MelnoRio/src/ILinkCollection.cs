/*
 * Declares a dual COM collection that an add-on walks with foreach and changes by adding,
 * deleting, soft-deleting, resyncing and reloading items, or by detaching objects from their
 * session. Filters and elements travel as VARIANTs or IDispatch pointers, so the collection
 * decides how to read them. For early-bound calls, the vtable is laid out from the members
 * declared here, in this order, after the IDispatch slots; members of the base interface add no
 * slots. Reordering or dropping a member therefore shifts every later call.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("BF65E084-3CC0-465F-BB59-77AEF1AC2B6B")]
    [TypeLibType(4160)]
    [ComImport()]
    public interface ILinkCollection : MelnoRio.IAdoCollection {
        
        /// <summary>
        /// DispId -4 is the standard enumerator id, hidden by the restricted flag. The custom
        /// marshaler wraps the returned IEnumVARIANT as an IEnumerator, so foreach works.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(1)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler" +
            ", CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
        
        /// <summary>
        /// If C# omits vClone, Type.Missing is passed, and it reaches the collection as a missing
        /// VARIANT argument.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(2)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object AddNew([In()]
                    [Optional()]
                    [MarshalAs(UnmanagedType.Struct)]
                    object vClone);
        
        /// <summary>
        /// vWhere is a VARIANT with no Optional marker, so a C# caller must always supply it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(3)]
        void Delete([In()]
                    [MarshalAs(UnmanagedType.Struct)]
                    object vWhere);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(4)]
        void Resync([In()]
                    [Optional()]
                    [MarshalAs(UnmanagedType.Struct)]
                    object vWhere);
        
        /// <summary>
        /// One method detaches every object in the collection from its session, and
        /// RemoveObjectFromSession below detaches a single IDispatch object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(55)]
        void RemoveObjectsFromSession();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(56)]
        void RemoveObjectFromSession([In()]
                    [MarshalAs(UnmanagedType.IDispatch)]
                    object __MIDL__ICollection0000);
        
        /// <summary>
        /// This parameterised property is surfaced as a method: it takes an object as a VARIANT and
        /// returns that object's bookmark as a VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(11)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object get_Bookmark([In()]
                    [MarshalAs(UnmanagedType.Struct)]
                    object vObject);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(51)]
        void DeleteSoft([In()]
                    [MarshalAs(UnmanagedType.Struct)]
                    object vWhere);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(52)]
        void Reload();
    }
}
