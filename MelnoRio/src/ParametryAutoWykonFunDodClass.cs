/*
 * Creatable COM wrapper for a parameter object whose only member of its own is ResetParam. The
 * other members come from class-info and error-info interfaces. Every call is forwarded to the
 * native object that has this Guid as its CLSID.
 */
namespace MelnoRio
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("CA8EFEDD-833F-469F-AA7A-232E649D30F5")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComImport, ClassInterface(ClassInterfaceType.None)]
    public class ParametryAutoWykonFunDodClass : IParametryAutoWykonFunDod, ParametryAutoWykonFunDod, RensaTo.IProvideClassInfo, RensaTo.IProvideClassInfo2, RensaTo.ISupportErrorInfo
    {
        /// <summary>
        /// DispId 0x7cf is also used by ResetParam on the operator-parameter wrapper, so a
        /// late-bound caller reaches either reset through the same dispatch number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x7cf)]
        public virtual extern void ResetParam();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetClassInfo([MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.TypeToTypeInfoMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), Out] out Type ppTI);
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void RensaTo.IProvideClassInfo2.GetClassInfo([MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.TypeToTypeInfoMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), Out] out Type ppTI);
        /// <summary>
        /// pGUID is an out parameter and holds a value only when no COMException was thrown.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetGUID([In] uint dwGuidKind, out Guid pGUID);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void InterfaceSupportsErrorInfo([In] ref Guid riid);
    }
}
