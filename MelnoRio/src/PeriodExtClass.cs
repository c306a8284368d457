/*
 * Runtime-callable wrapper for a native COM period object. It has the same member set, DispIds and
 * interface list as the month-year wrapper, and differs only in its Guid. Callers hand it an
 * ISession, an ADODB recordset with a reason and prefix, save stages and collection-delete
 * notifications. Verification, read-only save mode and state are reached through explicit
 * interface members.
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
    [Guid("4BCF2844-2BAD-40B8-A520-742A939F85A6")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComImport, ClassInterface(ClassInterfaceType.None)]
    public class PeriodExtClass : IPeriodExt, PeriodExt, RensaTo.IProvideClassInfo, RensaTo.IProvideClassInfo2, RensaTo.ISupportErrorInfo, IInitializeSession, IInitializeRS, ISessionable, ISaveable, IStateable, IVerifiable, IOnDeleteObject
    {
        /// <summary>
        /// The public Verify (DispId 9) and the explicit IVerifiable.Verify are distinct slots.
        /// Casting to IVerifiable selects the second one.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(9)]
        public virtual extern void Verify();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(14)]
        public virtual extern void InitializeParent([In, MarshalAs(UnmanagedType.IDispatch)] object _rParent);
        /// <summary>
        /// DispId 0x2724 is the dispatch number late-bound callers must use. bReadOnly is passed as
        /// an int, not a bool.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2724)]
        public virtual extern void Init([In] int bReadOnly);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetClassInfo([MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.TypeToTypeInfoMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), Out] out Type ppTI);
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void RensaTo.IProvideClassInfo2.GetClassInfo([MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.TypeToTypeInfoMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), Out] out Type ppTI);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetGUID([In] uint dwGuidKind, out Guid pGUID);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void InterfaceSupportsErrorInfo([In] ref Guid riid);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern SessionType InitializeSession([In, MarshalAs(UnmanagedType.Interface)] ISession pSession);
        /// <summary>
        /// _iReason is passed as the integer value of InitializeType, and _sPrefix as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void InitializeRS([In, MarshalAs(UnmanagedType.Interface)] ADODB.Recordset pRS, [In] InitializeType _iReason, [In, MarshalAs(UnmanagedType.BStr)] string _sPrefix);
        /// <summary>
        /// _iAction carries one of the SaveType stage numbers, for example stBeforeUpdate as 1 and
        /// stComplete as 4.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void OnSave([In] SaveType _iAction);
        /// <summary>
        /// WillDelete and DeleteCompleted both receive the collection as a bare IDispatch pointer,
        /// not a typed interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void WillDelete([In, MarshalAs(UnmanagedType.IDispatch)] object pCollection);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeleteCompleted([In, MarshalAs(UnmanagedType.IDispatch)] object pCollection);
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void IVerifiable.Verify();

        /// <summary>
        /// Visible only through an ISaveable reference; the value is a plain int in both
        /// directions.
        /// </summary>
        extern int ISaveable.ROSaveMode { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In] set; }

        /// <summary>
        /// Visible only through an IStateable reference; setting and getting both marshal the
        /// object as IDispatch.
        /// </summary>
        extern object IStateable.State { [MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.IDispatch)] set; [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
    }
}
