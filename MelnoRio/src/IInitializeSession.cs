/*
 * Hands a session to a COM object and gets a SessionType back through one vtable-bound call.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("FB2FD88A-D36D-4345-92F8-4A1EEB084B11")]
    [InterfaceType(1)]
    [TypeLibType(256)]
    [ComImport()]
    public interface IInitializeSession {
        /// <summary>
        /// The SessionType result comes from the COM method's retval, and a failing HRESULT is
        /// thrown as an exception rather than returned.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        SessionType InitializeSession(
                    [In()]
                    [MarshalAs(UnmanagedType.Interface)]
                    ISession pSession);
    }
}
