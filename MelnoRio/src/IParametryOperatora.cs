/*
 * Declares a dual interface with one parameterless call, ResetParam. Its shape and DispId match
 * IParametryAutoWykonFunDod, but it has a separate GUID.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("A5809F3B-F2B9-4F6D-B66E-A5A7377B3CB4")]
    [TypeLibType(4160)]
    [ComImport()]
    public interface IParametryOperatora {
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1999)]
        void ResetParam();
    }
}
