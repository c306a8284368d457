/*
 * Stand-in for the ADODB COM interop assembly (Microsoft ActiveX Data Objects), which no
 * package registry serves. Declarations only: the interop files pass these interfaces
 * through and nothing here calls a member of them.
 */
namespace ADODB {
    using System.Runtime.InteropServices;

    [ComImport, Guid("00000550-0000-0010-8000-00AA006D2EA4")]
    public interface Connection {
    }

    [ComImport, Guid("00000535-0000-0010-8000-00AA006D2EA4")]
    public interface Recordset {
    }
}
