/*
 * Declares a dual interface on a month-and-year value object with three calls: Verify,
 * InitializeParent for wiring in a parent, and Init taking a read-only flag. The layout matches
 * IPeriodExt, with the same DispIds, but under its own GUID.
 */
namespace MelnoRio {
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("9BE1537F-39D6-4D61-9129-8236C3E54EA2")]
    [TypeLibType(4160)]
    [DefaultMember("IsEmpty")]
    [ComImport()]
    public interface IMonthYearExt {
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(9)]
        void Verify();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(14)]
        void InitializeParent([In()] [MarshalAs(
                        UnmanagedType.IDispatch)] object _rParent);
        
        /// <summary>
        /// bReadOnly is marshalled as a 32-bit integer, not a bool, so the exact value the caller
        /// passes reaches the object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(10020)]
        void Init([In()]
                    [MarshalAs(UnmanagedType.I4)]
                    int bReadOnly);
    }
}
