/*
 * Exposes one read-only string, ItemClass, on a COM object through an IUnknown-based interface.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("AB043508-588D-4BCB-86CA-02B3EA98BE42")]
    [InterfaceType(1)]
    [TypeLibType(256)]
    [ComImport()]
    public interface IItemClass {
        [DispId(1610678272)]
        string ItemClass {
            // The runtime turns the returned BSTR into a .NET string and frees the BSTR.
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
    }
}
