/*
 * Creatable COM wrapper for a print tool. Code text goes in through AddCode, and Execute takes a
 * ProgID string, a VARIANT vWhere and a command string and returns a VARIANT. The tool can also be
 * bound to an ISession through InitializeSession. Each member forwards directly to the native
 * object with this Guid.
 */
namespace MelnoRio
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("05A36B55-5D43-49F7-BAAE-37BE8A688B02")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComImport, ClassInterface(ClassInterfaceType.None)]
    public class PrintToolClass : IPrintTool, PrintTool, IInitializeSession, RensaTo.IProvideClassInfo, RensaTo.IProvideClassInfo2, RensaTo.ISupportErrorInfo, ISessionable
    {
        /// <summary>
        /// szCode is marshalled as a BSTR, and a null string crosses as a null BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2711)]
        public virtual extern void AddCode([In, MarshalAs(UnmanagedType.BStr)] string szCode);
        /// <summary>
        /// vWhere is marshalled as a VARIANT, so a boxed number, a string or a COM object can all
        /// be passed. The result comes back as a VARIANT boxed in object, which the caller must
        /// cast.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2712)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object Execute([In, MarshalAs(UnmanagedType.BStr)] string szProgId, [In, MarshalAs(UnmanagedType.Struct)] object vWhere, [In, MarshalAs(UnmanagedType.BStr)] string szCmd);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetClassInfo([MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.TypeToTypeInfoMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), Out] out Type ppTI);
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void RensaTo.IProvideClassInfo2.GetClassInfo([MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.TypeToTypeInfoMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), Out] out Type ppTI);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetGUID([In] uint dwGuidKind, out Guid pGUID);
        /// <summary>
        /// A failing HRESULT from this check is thrown as a COMException rather than returned.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void InterfaceSupportsErrorInfo([In] ref Guid riid);
        /// <summary>
        /// The SessionType value is produced by the native object from the given session.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern SessionType InitializeSession([In, MarshalAs(UnmanagedType.Interface)] ISession pSession);
    }
}
