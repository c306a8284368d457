/*
 * Declares an IUnknown-based interface with an int ROSaveMode property that can be read and set,
 * plus OnSave, which takes a SaveType action.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("E367BAA6-44B1-4385-810F-093167EE3C44")]
    [InterfaceType(1)]
    [TypeLibType(64)]
    [ComImport()]
    public interface ISaveable {
        /// <summary>
        /// Both accessors share DispId 1991, but calls bind by vtable order, so the getter and
        /// setter must stay ahead of OnSave.
        /// </summary>
        [DispId(1991)]
        int ROSaveMode {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1991)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1991)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// The action is passed by value as the enum's integer, and a failing HRESULT is thrown as
        /// an exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(6)]
        void OnSave(
                    [In()]
                    MelnoRio.SaveType _iAction);
    }
}
