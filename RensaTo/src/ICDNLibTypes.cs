/*
 * The library's creatable types as the interop assembly names them, each a coclass interface that
 * shares the Guid of its default interface, and the two standard OLE interfaces its classes list.
 */
namespace RensaTo
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("CD0F088D-91BE-435F-8156-6A2178817629")]
    public interface Dictionary : IDictionary
    {
    }

    [ComImport, Guid("F7D5D6AB-1729-4CCC-9DA2-48B884789ABF")]
    public interface MonthYear : IMonthYear
    {
    }

    [ComImport, Guid("9A2FDD7E-010C-4AF3-9449-3D0071F19AE7")]
    public interface Period : IPeriodObj
    {
    }

    [ComImport, Guid("DB0AA46F-F8B9-44D5-A79B-060199E4A2BA")]
    public interface Periods : IPeriods
    {
    }

    /// <summary>
    /// Passed only as an interface pointer; the library's callers here use none of its members.
    /// </summary>
    [ComImport, TypeLibType((short)4160), Guid("4E1C2B57-3D0A-4F59-9B8E-6B0C1A7D2E34")]
    public interface Trace
    {
    }

    [Guid("A6BC3AC0-DBAA-11CE-9DE3-00AA004BB851"), ComImport, InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IProvideClassInfo2 : IProvideClassInfo
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        new void GetClassInfo([Out, MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.TypeToTypeInfoMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")] out Type ppTI);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetGUID([In] uint dwGuidKind, out Guid pGUID);
    }

    [Guid("DF0B3D60-548F-101B-8E65-08002B2BD119"), ComImport, InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface ISupportErrorInfo
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void InterfaceSupportsErrorInfo([In] ref Guid riid);
    }
}
