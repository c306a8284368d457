/*
 * Declares two vtable-bound calls, WillDelete and DeleteCompleted, that each receive a collection
 * as an IDispatch pointer.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("EE1768A8-909B-4975-A175-D6B1B80C3241")]
    [InterfaceType(1)]
    [TypeLibType(64)]
    [ComImport()]
    public interface IOnDeleteObject {
        
        /// <summary>
        /// Early-bound calls go by declaration order, so WillDelete must stay before
        /// DeleteCompleted whatever their DispIds are.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1146)]
        void WillDelete([In()]
                    [MarshalAs(UnmanagedType.IDispatch)]
                    object pCollection);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1145)]
        void DeleteCompleted([In()]
                    [MarshalAs(UnmanagedType.IDispatch)]
                    object pCollection);
    }
}
