/*
 * Shows a message box through an IDispatch-only interface that takes a number and a text and
 * returns an int result.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("385DAD36-858F-4F1B-AAB8-742B1B1E04E6")]
    [InterfaceType(2)]
    [TypeLibType(4096)]
    [ComImport()]
    public interface IOPMessageBox {
        
        /// <summary>
        /// Calls go through IDispatch by DispId 180. PreserveSig keeps the signature as written, so
        /// the int comes back to the caller as is.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(180)]
        int Show([In()] int Number, [In()] [MarshalAs(UnmanagedType.BStr)] string Text);
    }
}
