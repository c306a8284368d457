/*
 * Declares a dual interface on a period value object with three calls: Verify, InitializeParent
 * for wiring in a parent, and Init taking a read-only flag. The layout matches IMonthYearExt, with
 * the same DispIds, but under its own GUID.
 */
namespace MelnoRio {
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("989C2EFE-D47F-4FC1-9496-B55E8EBA3518")]
    [TypeLibType(4160)]
    [DefaultMember("IsEmpty")]
    [ComImport()]
    public interface IPeriodExt {
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(9)]
        void Verify();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(14)]
        void InitializeParent([In()] [MarshalAs(
                        UnmanagedType.IDispatch)] object _rParent);
        
        /// <summary>
        /// bReadOnly is marshalled as a 32-bit integer, not a bool, so the exact value passed
        /// reaches the object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(10020)]
        void Init([In()]
                    [MarshalAs(UnmanagedType.I4)]
                    int bReadOnly);
    }
}
