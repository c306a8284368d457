/*
 * Creatable COM wrapper for a native script engine. AddObject and GetObject both key objects by a
 * string name, AddCode loads code text, and ExecuteStatment runs a statement. Eval and EvalTrace
 * take an expression with an optional context and return a VARIANT, while Reset takes no
 * arguments. The object can also be bound to an ISession, and every call goes straight to the COM
 * object with this Guid.
 */
namespace MelnoRio
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("DB7FAD44-950A-410A-A9FF-510D98FE0F49")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComImport, ClassInterface(ClassInterfaceType.None)]
    public class ScriptRunnerClass : IScriptRunner, ScriptRunner, RensaTo.IProvideClassInfo, RensaTo.IProvideClassInfo2, RensaTo.ISupportErrorInfo, IInitializeSession, ISessionable
    {
        /// <summary>
        /// vContext may be omitted. C# then passes Type.Missing, which COM receives as a
        /// missing-parameter VARIANT, and the result is a VARIANT boxed in object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object Eval([In, MarshalAs(UnmanagedType.BStr)] string sExpr, [In, MarshalAs(UnmanagedType.Struct), Optional] object vContext);
        /// <summary>
        /// sCode crosses as a BSTR. These DispIds must match the type library so that late-bound
        /// callers reach the same members.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x18)]
        public virtual extern void AddCode([In, MarshalAs(UnmanagedType.BStr)] string sCode);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x19)]
        public virtual extern void Reset();
        /// <summary>
        /// pObj is passed as an IDispatch pointer, so it must be a COM-visible object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1a)]
        public virtual extern void AddObject([In, MarshalAs(UnmanagedType.BStr)] string sName, [In, MarshalAs(UnmanagedType.IDispatch)] object pObj);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1b)]
        public virtual extern void ExecuteStatment([In, MarshalAs(UnmanagedType.BStr)] string sCode);
        /// <summary>
        /// Takes the same sExpr and optional vContext as Eval, with a RensaTo.Trace interface
        /// pointer passed first.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1d)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object EvalTrace([In, MarshalAs(UnmanagedType.Interface)] RensaTo.Trace pTrace, [In, MarshalAs(UnmanagedType.BStr)] string sExpr, [In, MarshalAs(UnmanagedType.Struct), Optional] object vContext);
        /// <summary>
        /// The object returned for sName comes back as IDispatch typed only as object, so callers
        /// cast it or use dynamic.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(30)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object GetObject([In, MarshalAs(UnmanagedType.BStr)] string sName);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetClassInfo([MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.TypeToTypeInfoMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), Out] out Type ppTI);
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void RensaTo.IProvideClassInfo2.GetClassInfo([MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.TypeToTypeInfoMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"), Out] out Type ppTI);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetGUID([In] uint dwGuidKind, out Guid pGUID);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void InterfaceSupportsErrorInfo([In] ref Guid riid);
        /// <summary>
        /// Returns the SessionType the native engine reports for the given session.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern SessionType InitializeSession([In, MarshalAs(UnmanagedType.Interface)] ISession pSession);
    }
}
