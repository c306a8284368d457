/*
 * Runtime-callable wrapper for a native COM month-year object. Every member is an extern
 * InternalCall, so the CLR forwards each call to the COM object whose CLSID is the Guid below, and
 * none of the logic is in C#. Besides its own Verify, InitializeParent and Init, the object
 * accepts an ISession and an ADODB recordset with a reason and prefix. It also receives save
 * stages through OnSave, is notified before and after a collection delete, and has a save mode and
 * a state object.
 */
namespace MelnoRio
{
    using System;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Reflection and late-bound default-member lookups on this type resolve to IsEmpty.
    /// </summary>
    [DefaultMember("IsEmpty")]
    [Guid("FD962FBC-319C-43FC-AC4E-B3667A953E0A")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComImport, ClassInterface(ClassInterfaceType.None)]
    public class MonthYearExtClass : IMonthYearExt, MonthYearExt, RensaTo.IProvideClassInfo, RensaTo.IProvideClassInfo2, RensaTo.ISupportErrorInfo, IInitializeSession, IInitializeRS, ISessionable, ISaveable, IStateable, IVerifiable, IOnDeleteObject
    {
        /// <summary>
        /// DispId 9 must match the type library for late-bound calls. The public Verify and the
        /// explicit IVerifiable.Verify below are separate interface slots, so which one runs
        /// depends on the reference type the caller holds.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(9)]
        public virtual extern void Verify();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(14)]
        public virtual extern void InitializeParent([In, MarshalAs(UnmanagedType.IDispatch)] object _rParent);
        /// <summary>
        /// bReadOnly crosses as a plain 32-bit int rather than a bool, so the caller's value
        /// reaches the native side unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2724)]
        public virtual extern void Init([In] int bReadOnly);
        /// <summary>
        /// The custom marshaler turns the returned ITypeInfo into a System.Type. This public method
        /// and the explicit IProvideClassInfo2 version below occupy separate interface slots.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetClassInfo([MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.TypeToTypeInfoMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), Out] out Type ppTI);
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void RensaTo.IProvideClassInfo2.GetClassInfo([MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.TypeToTypeInfoMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), Out] out Type ppTI);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetGUID([In] uint dwGuidKind, out Guid pGUID);
        /// <summary>
        /// Without PreserveSig the HRESULT is not returned: a failing code is thrown as a
        /// COMException, and any success code simply returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void InterfaceSupportsErrorInfo([In] ref Guid riid);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern SessionType InitializeSession([In, MarshalAs(UnmanagedType.Interface)] ISession pSession);
        /// <summary>
        /// pRS is passed as its COM interface pointer and _sPrefix as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void InitializeRS([In, MarshalAs(UnmanagedType.Interface)] ADODB.Recordset pRS, [In] InitializeType _iReason, [In, MarshalAs(UnmanagedType.BStr)] string _sPrefix);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void OnSave([In] SaveType _iAction);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void WillDelete([In, MarshalAs(UnmanagedType.IDispatch)] object pCollection);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeleteCompleted([In, MarshalAs(UnmanagedType.IDispatch)] object pCollection);
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void IVerifiable.Verify();

        /// <summary>
        /// ROSaveMode and State are explicit implementations, so code must cast to ISaveable or
        /// IStateable to read or set them. State travels as an IDispatch pointer.
        /// </summary>
        extern int ISaveable.ROSaveMode { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In] set; }

        extern object IStateable.State { [MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.IDispatch)] set; [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
    }
}
