/*
 * Declares the XML exporter of trade documents from the import/export library: it is handed a
 * login and writes one document, chosen by its id, to an XML file.
 */
namespace OP_DBIMPLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;


    [Guid("10C3D3F7-ACB9-4E9B-B829-3FDE9AD05480")]
    [TypeLibType(4160)]
    [ComImport()]
    public interface IDokumentHaMagXml {

        [DispId(1)]
        MelnoRio.ILogin Login {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(1)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(2)]
        void ZapiszXml([In()] int lTrNID, [In()] [MarshalAs(UnmanagedType.BStr)] string sPlik, [In()] [MarshalAs(UnmanagedType.BStr)] string sOpcje);
    }

    [Guid("10C3D3F7-ACB9-4E9B-B829-3FDE9AD05480")]
    [ComImport()]
    public interface DokumentHaMagXml : IDokumentHaMagXml {
    }
}
