/*
 * Declares a dual interface with one parameterless call, ResetParam. Its shape and DispId match
 * IParametryOperatora, but it has a separate GUID.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("FF3A4D70-9CD2-4D44-9A9F-6D4E8025450B")]
    [TypeLibType(4160)]
    [ComImport()]
    public interface IParametryAutoWykonFunDod {
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1999)]
        void ResetParam();
    }
}
