/*
 * Exposes read-only details about an object on an IUnknown-based interface: type, subtype, ID,
 * name, description, two dates, a subject type and ID, a value with its currency, To and CC e-mail
 * strings and ModOpeId. Calls bind by vtable slot, so the declaration order fixes which getter
 * each call reaches. Reordering or inserting a property breaks existing callers, and the DispIds
 * play no part.
 */
namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("0B13B89B-0D84-4B5C-8513-68265CDCFF0D")]
    [InterfaceType(1)]
    [TypeLibType(64)]
    [ComImport()]
    public interface IOptimaObjectTypeInfo {
        [DispId(1)]
        int Type {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1)]
            get;
        }
        
        [DispId(2)]
        int SubType {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(2)]
            get;
        }
        
        [DispId(3)]
        int ID {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(3)]
            get;
        }
        
        [DispId(4)]
        string Name {
            // Each string getter here receives a BSTR that the runtime copies into a .NET string
            // and then frees.
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(4)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        
        [DispId(5)]
        string Description {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(5)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        
        /// <summary>
        /// A COM DATE marshals to DateTime by default, so this value and DateLimit arrive already
        /// converted.
        /// </summary>
        [DispId(6)]
        System.DateTime Date {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(6)]
            get;
        }
        
        [DispId(7)]
        System.DateTime DateLimit {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(7)]
            get;
        }
        
        [DispId(8)]
        int SubjectType {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(8)]
            get;
        }
        
        [DispId(9)]
        int SubjectId {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(9)]
            get;
        }
        
        /// <summary>
        /// Value comes back as a double, so callers who need exact decimal amounts must round it
        /// themselves.
        /// </summary>
        [DispId(10)]
        double Value {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(10)]
            get;
        }
        
        [DispId(11)]
        string Currency {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(11)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        
        /// <summary>
        /// EMailTo and EMailCC are single BSTRs, so any list they hold is left for the caller to
        /// split.
        /// </summary>
        [DispId(12)]
        string EMailTo {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(12)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        
        [DispId(13)]
        string EMailCC {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(13)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        
        [DispId(14)]
        int ModOpeId {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(14)]
            get;
        }
    }
}
