/*
 * Hands an ADODB Recordset to a COM object through one method on an IUnknown-based interface,
 * which is called by vtable slot rather than by its DispId.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("439D2FDA-9C13-469F-9130-3314EE8056A1")]
    [InterfaceType(1)]
    [TypeLibType(64)]
    [ComImport()]
    public interface IInitializeClone {
        
        /// <summary>
        /// The recordset crosses as an [In] interface pointer, and a failing HRESULT from the
        /// object is thrown as a .NET exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(12)]
        void InitializeClone(
                    [In()]
                    [MarshalAs(UnmanagedType.Interface)]
                    ADODB.Recordset _rs);
    }
}
