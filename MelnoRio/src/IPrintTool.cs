/*
 * Declares a dual print interface with two calls. AddCode takes a code string. Execute takes a
 * class identifier string, a VARIANT filter and a command string, and returns a VARIANT.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("98D8A669-9D9A-4582-86D2-2148F075AA78")]
    [TypeLibType(4160)]
    [ComImport()]
    public interface IPrintTool {
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(10001)]
        void AddCode([In()]
                    [MarshalAs(UnmanagedType.BStr)]
                    string szCode);
        
        /// <summary>
        /// vWhere and the result are VARIANTs, so the filter's form and the result's type are
        /// decided by the object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(10002)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object Execute([In()]
                    [MarshalAs(UnmanagedType.BStr)]
                    string szProgId, [In()]
                    [MarshalAs(UnmanagedType.Struct)]
                    object vWhere, [In()]
                    [MarshalAs(UnmanagedType.BStr)]
                    string szCmd);
    }
}
