/*
 * Passes the login object to a COM object through one vtable-bound call. The interface has no
 * DispIds, so it can only be reached early-bound and never through IDispatch.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("BAEEB477-F54E-4774-89DA-7F480D84CE4A")]
    [InterfaceType(1)]
    [TypeLibType(256)]
    [ComImport()]
    public interface IInitializeLogin {
        
        /// <summary>
        /// Takes the login as an [In] interface pointer, and a failing HRESULT is thrown as a .NET
        /// exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void InitializeLogin(
                    [In()]
                    [MarshalAs(UnmanagedType.Interface)]
                    ILogin pLogin);
    }
}
