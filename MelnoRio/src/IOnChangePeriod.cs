/*
 * Sends a PeriodExt to an object through one vtable-bound call, OnChangePeriod, on an
 * IUnknown-based interface.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("78C0CE59-A957-418F-B391-ABA2F2DFA0BF")]
    [InterfaceType(1)]
    [TypeLibType(256)]
    [ComImport()]
    public interface IOnChangePeriod {
        
        /// <summary>
        /// The period arrives as an [In] interface pointer, and a failing HRESULT is thrown as an
        /// exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnChangePeriod(
                    [In()]
                    [MarshalAs(UnmanagedType.Interface)]
                    MelnoRio.PeriodExt pPeriodExt);
    }
}
