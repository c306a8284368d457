/*
 * The library's creatable types as the interop assembly names them, each a coclass interface that
 * shares the Guid of its default interface, and the interfaces and enums that the other
 * declarations pass around. Only the members that the program and these declarations use.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;


    /// <summary>
    /// Has no named members, so a value of this type crosses only as its underlying int.
    /// </summary>
    public enum SessionType {
    }

    public enum InitializeType {
    }

    /// <summary>
    /// TypeLibType 4160 is FDual with FDispatchable, so the interface can be called through its
    /// vtable or late-bound through IDispatch. With no InterfaceType attribute, the runtime also
    /// treats it as dual. It has no members, so managed code only holds and passes these pointers.
    /// </summary>
    [Guid("D42BA328-863B-4CCD-8F4B-5DED4E1A1088")]
    [TypeLibType(4160)]
    [ComImport()]
    public interface IBaseRoot {
    }

    [Guid("D55C5CD1-F20F-474F-AA3E-C197E1E8C475")]
    [TypeLibType(4160)]
    [ComImport()]
    public interface IFirm {
    }

    [Guid("45ECAE9A-4327-4E10-8ACC-B2880ECFFF5E")]
    [TypeLibType(4160)]
    [ComImport()]
    public interface IAdoCollection {
    }

    [Guid("FC04DABC-467B-4BB4-8AA0-512FE8A93865")]
    [TypeLibType(4160)]
    [ComImport()]
    public interface ISession {

        /// <summary>
        /// Getter only, so managed code can read the session's login but not set it; DispId 1 is
        /// the number used when the call is late-bound.
        /// </summary>
        [DispId(1)]
        MelnoRio.ILogin Login {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
    }

    /// <summary>
    /// InterfaceType 1 is InterfaceIsIUnknown and TypeLibType 256 is FOleAutomation: calls go by
    /// vtable slot in declaration order, with no IDispatch path.
    /// </summary>
    [Guid("9BD770B3-E5C9-4426-BD89-963448911400")]
    [InterfaceType(1)]
    [TypeLibType(256)]
    [ComImport()]
    public interface ISessionable {
    }

    [Guid("B4B83027-1353-4683-A206-A3D69BE2DE6D")]
    [InterfaceType(1)]
    [TypeLibType(256)]
    [ComImport()]
    public interface IVerifiable {

        /// <summary>
        /// Being void, it hides the HRESULT, so a failing HRESULT reaches the caller as an
        /// exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Verify();
    }

    [Guid("09523A8E-4653-4B8D-9B0D-67CC7E7C58C3")]
    [InterfaceType(1)]
    [TypeLibType(256)]
    [ComImport()]
    public interface IStateable {

        object State {
            // The setter is declared before the getter, so it takes the earlier vtable slot;
            // swapping the accessors would make each one call the other method.
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.IDispatch)]
            set;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
    }

    [Guid("F649AC14-2C42-4990-8E4A-76B27DA4F24B")]
    [TypeLibType(4160)]
    [ComImport()]
    public interface IScriptRunner {
    }

    [Guid("467620A9-010B-4BAD-B012-0CF2386ADDC4")]
    [TypeLibType(4160)]
    [ComImport()]
    public interface Application {

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1)]
        void LockApp([In()] int lFlags, [In()] int lTimeout);

        /// <summary>
        /// The strings go in as BSTRs, and the login comes back as an interface pointer wrapped for
        /// managed use.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(2)]
        [return: MarshalAs(UnmanagedType.Interface)]
        MelnoRio.ILogin Login([In()] [MarshalAs(UnmanagedType.BStr)] string sOperator, [In()] [MarshalAs(UnmanagedType.BStr)] string sPassword, [In()] [MarshalAs(UnmanagedType.BStr)] string sCompany);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(3)]
        void UnlockApp();
    }

    /// <summary>
    /// Without a CoClass attribute this interface cannot be instantiated with new; it only types
    /// objects that come back from the library.
    /// </summary>
    [Guid("FC04DABC-467B-4BB4-8AA0-512FE8A93865")]
    [ComImport()]
    public interface AdoSession : ISession {
    }

    [Guid("F649AC14-2C42-4990-8E4A-76B27DA4F24B")]
    [ComImport()]
    public interface ScriptRunner : IScriptRunner {
    }

    [Guid("98D8A669-9D9A-4582-86D2-2148F075AA78")]
    [ComImport()]
    public interface PrintTool : IPrintTool {
    }

    [Guid("989C2EFE-D47F-4FC1-9496-B55E8EBA3518")]
    [ComImport()]
    public interface PeriodExt : IPeriodExt {
    }

    [Guid("9BE1537F-39D6-4D61-9129-8236C3E54EA2")]
    [ComImport()]
    public interface MonthYearExt : IMonthYearExt {
    }

    [Guid("A5809F3B-F2B9-4F6D-B66E-A5A7377B3CB4")]
    [ComImport()]
    public interface ParametryOperatora : IParametryOperatora {
    }

    [Guid("FF3A4D70-9CD2-4D44-9A9F-6D4E8025450B")]
    [ComImport()]
    public interface ParametryAutoWykonFunDod : IParametryAutoWykonFunDod {
    }
}
