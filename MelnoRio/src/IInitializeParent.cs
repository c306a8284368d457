/*
 * Passes a parent object to a COM object through one IUnknown-based vtable call. The parent is
 * sent as an IDispatch pointer, so its type is left to the receiver.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("A025EA0A-02A5-4820-A575-A0B0C86242CD")]
    [InterfaceType(1)]
    [TypeLibType(64)]
    [ComImport()]
    public interface IInitializeParent {
        
        /// <summary>
        /// Because the parameter is marshalled as IDispatch, any COM-visible object can be passed
        /// in.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(14)]
        void InitializeParent([In()] [MarshalAs(
                        UnmanagedType.IDispatch)] object _rParent);
    }
}
