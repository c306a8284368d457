/*
 * Starts a COM object from an ADODB recordset with three inputs: the recordset, an InitializeType
 * reason and a string prefix.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("888457DA-A298-4658-BF46-F08CA7086C0D")]
    [InterfaceType(1)]
    [TypeLibType(64)]
    [ComImport()]
    public interface IInitializeRS {
        
        /// <summary>
        /// The reason is passed by value as the enum's integer, and the prefix goes out as a BSTR
        /// that the runtime frees after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(7)]
        void InitializeRS(
                    [In()]
                    [MarshalAs(UnmanagedType.Interface)]
                    ADODB.Recordset pRS, 
                    [In()]
                    InitializeType _iReason, 
                    [In()]
                    [MarshalAs(UnmanagedType.BStr)]
                    string _sPrefix);
    }
}
