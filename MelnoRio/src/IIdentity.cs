/*
 * Lets a caller read one integer ID from a COM object through an IUnknown-based interface. Such
 * calls are bound by vtable slot, so the DispId is not used to dispatch them.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("60BE2763-350E-462C-BF6C-A3C2CD3E0DCB")]
    [InterfaceType(1)]
    [TypeLibType(64)]
    [ComImport()]
    public interface IIdentity {
        [DispId(10)]
        int ID {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(10)]
            get;
        }
    }
}
