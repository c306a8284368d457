/*
 * Declares a dual reference interface that gives access to the session it belongs to and to the
 * object it points at.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("BF46FEEA-724C-4991-8774-D0153A8DC2DF")]
    [TypeLibType(4160)]
    [ComImport()]
    public interface IReference {
        [DispId(23)]
        MelnoRio.ISession Session {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(23)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// The object is returned as IDispatch, so callers cast it to a known interface or use late
        /// binding.
        /// </summary>
        [DispId(1000000000)]
        object Object {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1000000000)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
    }
}
