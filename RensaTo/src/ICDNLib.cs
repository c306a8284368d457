/*
 * Declares managed views of COM interfaces so .NET code can call a COM library through
 * runtime-callable wrappers. No member has a managed body: each is marked InternalCall with
 * runtime code, and the CLR forwards the call to the COM object. Object parameters cross as
 * VARIANTs, strings as BSTRs, decimals as CURRENCY, and recordsets and the library's period and
 * month types as interface pointers. In each interface the declaration order fixes the slot an
 * early-bound call uses, so reordering members breaks calls. IPeriod exposes getters and queries,
 * IPeriodObj adds setters, and IPeriods combines sets.
 */
namespace RensaTo
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Collections;
    using System.Reflection;
    using ADODB;

    /// <summary>
    /// Keys and values are VARIANTs, so any COM-compatible value such as a number, string or
    /// interface pointer can be passed. Inside this namespace the name IDictionary resolves to this
    /// interface rather than System.Collections.IDictionary, because a namespace's own types are
    /// looked up before its using directives.
    /// </summary>
    [ComImport, TypeLibType((short)4160), Guid("CD0F088D-91BE-435F-8156-6A2178817629")]
    public interface IDictionary
    {
        /// <summary>
        /// SpecialName plus the get_ prefix mark this as a property-style accessor, but C# still
        /// calls it as a method, get_Key(i). PreserveSig is not set, so a failing HRESULT becomes a
        /// COMException and the returned object is the COM out-retval.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1), SpecialName]
        [return: MarshalAs(UnmanagedType.Struct)]
        object get_Key([In] int iIndex);
        /// <summary>
        /// Delete and Exists return a raw int from COM, not a managed bool, so any conversion to
        /// true or false is left to the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        int Delete([MarshalAs(UnmanagedType.Struct), In] object vKey);
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int Exists([MarshalAs(UnmanagedType.Struct), In] object vKey);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        void Clear();
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Add([MarshalAs(UnmanagedType.Struct), In] object vKey, [MarshalAs(UnmanagedType.Struct), In] object newVal);
    }

    /// <summary>
    /// Inside this namespace this name hides System.Collections.IEnumerator, which is why IMatrix
    /// and IPeriods spell out the framework type in full. MoveNext returns void here, so it gives
    /// no end-of-sequence signal through a return value.
    /// </summary>
    [ComImport, Guid("DE8FD1F1-8447-44B7-83BB-8CB02FB1C4A8"), TypeLibType((short)4160)]
    public interface IEnumerator
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        void MoveNext();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        void MoveFirst();
    }

    [ComImport, Guid("8F63F907-9ADC-411D-9750-D9AE8D0C6025"), TypeLibType((short)4160)]
    public interface ILibrary
    {
        /// <summary>
        /// Decimals use MarshalAs Currency and become a COM CURRENCY, a 64-bit integer scaled by
        /// 10,000. At most four decimal places survive, so 12.34567 crosses as 12.3457, and values
        /// beyond roughly ±922 trillion cannot be converted. DateTime crosses as an OLE Automation
        /// date, a double day count.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        [return: MarshalAs(UnmanagedType.Currency)]
        decimal MulTime([In] DateTime dTime, [In] double dCurrPerTime);
        /// <summary>
        /// The amount goes in as CURRENCY, but the result is a plain double, so it is not limited
        /// to four decimal places.
        /// </summary>
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        double DivTime([In] DateTime dTime, [MarshalAs(UnmanagedType.Currency), In] decimal cKwota);
        /// <summary>
        /// Both arguments and the result are CURRENCY, so each input is rounded to four decimal
        /// places before the COM code compares anything.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        [return: MarshalAs(UnmanagedType.Currency)]
        decimal Min([MarshalAs(UnmanagedType.Currency), In] decimal cKwota1, [MarshalAs(UnmanagedType.Currency), In] decimal cKwota2);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(4)]
        [return: MarshalAs(UnmanagedType.Currency)]
        decimal Max([MarshalAs(UnmanagedType.Currency), In] decimal cKwota1, [MarshalAs(UnmanagedType.Currency), In] decimal cKwota2);
    }

    /// <summary>
    /// DispId(0) on the indexer makes it the COM default member. IndexerName("Value") gives the C#
    /// indexer that name in metadata, so callers using named access see it as Value. The column key
    /// is a VARIANT.
    /// </summary>
    [Guid("05C6902B-ADE7-427C-B70E-087E06423669"), TypeLibType((short)4160), ComImport]
    public interface IMatrixRow
    {
        [IndexerName("Value")]
        [DispId(0)]
        object this[[In, MarshalAs(UnmanagedType.Struct)] object vCol]
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)]
            [param: In, MarshalAs(UnmanagedType.Struct)]
            set;
        }

        [DispId(2000000004)]
        int ID { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2000000004)] get; }
        /// <summary>
        /// Declaring ToString on the interface means a call through an IMatrixRow reference goes to
        /// the COM method. The same call on a variable typed as object reaches Object.ToString on
        /// the wrapper instead.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2000000001)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ToString();
        [DispId(2000000002)]
        int Number { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2000000002)] get; }
        [DispId(2000000003), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Delete();
    }

    /// <summary>
    /// Inheriting IEnumerable lets foreach run over the matrix. The runtime asks the COM object for
    /// its enumerator at DispId -4, the standard new-enum member, and the custom marshaler wraps
    /// the returned IEnumVARIANT as a framework enumerator.
    /// </summary>
    [ComImport, Guid("E4EB0367-7FCB-4B70-B8A6-61B52DD6EA3E"), TypeLibType((short)4160)]
    public interface IMatrix : IEnumerable
    {
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AddColumn([MarshalAs(UnmanagedType.BStr), In] string sName);
        /// <summary>
        /// The six values after the id are optional VARIANTs. For a COM interface, C# passes
        /// Type.Missing for each omitted one, which reaches COM as a missing-parameter VARIANT
        /// rather than null. For example, AddRow(7, "a") supplies only v1.
        /// </summary>
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AddRow([In] int iID, [MarshalAs(UnmanagedType.Struct), In, Optional] object v1, [In, Optional, MarshalAs(UnmanagedType.Struct)] object v2, [In, MarshalAs(UnmanagedType.Struct), Optional] object v3, [Optional, In, MarshalAs(UnmanagedType.Struct)] object v4, [Optional, MarshalAs(UnmanagedType.Struct), In] object v5, [MarshalAs(UnmanagedType.Struct), Optional, In] object v6);
        [return: MarshalAs(UnmanagedType.Struct)]
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName]
        object get_ItemByID([In] int iID, [MarshalAs(UnmanagedType.Struct), Optional, In] object vCol);
        /// <summary>
        /// The ADODB Recordset is passed as an interface pointer to the caller's object. vFieldID
        /// is a required VARIANT, unlike the optional column arguments elsewhere.
        /// </summary>
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void LoadRecordset([In, MarshalAs(UnmanagedType.Interface)] Recordset pRS, [In, MarshalAs(UnmanagedType.Struct)] object vFieldID);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(6)]
        void Clear();
        /// <summary>
        /// The first two VARIANT arguments are required; the third is optional and arrives as a
        /// missing VARIANT when left out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), SpecialName, DispId(7)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object get_ItemByCol([In, MarshalAs(UnmanagedType.Struct)] object vKeyCol, [In, MarshalAs(UnmanagedType.Struct)] object vColValue, [MarshalAs(UnmanagedType.Struct), Optional, In] object vCol);
        /// <summary>
        /// The returned Recordset comes back wrapped in a runtime-callable wrapper, and the caller
        /// decides when to release it, for example with Marshal.ReleaseComObject.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(10), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        Recordset MakeRecordset();
    }

    [ComImport, TypeLibType((short)4160), Guid("F7D5D6AB-1729-4CCC-9DA2-48B884789ABF")]
    public interface IMonthYear
    {
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ToString();
        /// <summary>
        /// The default of 1 is compiled into each calling site, so Next() sends 1 explicitly.
        /// Changing the default here affects callers only after they are recompiled.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        MonthYear Next([In] short iValue = (short)1);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(6)]
        [return: MarshalAs(UnmanagedType.Interface)]
        MonthYear Previous([In] short iValue = (short)1);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(7)]
        void Today();
        /// <summary>
        /// The argument crosses as an interface pointer, and the int result is whatever the COM
        /// comparison returns.
        /// </summary>
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int Compare([MarshalAs(UnmanagedType.Interface), In] MonthYear pVal);
    }

    /// <summary>
    /// DefaultMember("IsEmpty") matches DispId(0) on IsEmpty, so late-bound callers that read the
    /// object's default value get IsEmpty. This interface has only getters and query methods; the
    /// setters live on IPeriodObj.
    /// </summary>
    [ComImport, TypeLibType((short)4160), Guid("69D7E766-DA8A-40EA-9AE0-6D89312C4922"), DefaultMember("IsEmpty")]
    public interface IPeriod
    {
        [DispId(0)]
        int IsEmpty { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)] get; }
        [DispId(1)]
        DateTime From { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)] get; }
        [DispId(2)]
        DateTime To { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)] get; }
        [DispId(3)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        string ToString([MarshalAs(UnmanagedType.BStr), In] string _bstrFormat = "");
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        IPeriod Intersection([MarshalAs(UnmanagedType.Interface), In] IPeriod pPer);
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int Contain([MarshalAs(UnmanagedType.Interface), In] IPeriod pPer);
        [DispId(6)]
        MonthYear MonthYear
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(6)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Periods NewPeriods([In] int bFlat);
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(8)]
        string AdoFilter([In, MarshalAs(UnmanagedType.BStr)] string sField);
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int ContainDate([In] DateTime date);
        [DispId(20)]
        int Dni { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(20)] get; }
    }

    /// <summary>
    /// The new members reuse their IPeriod DispIds (3, 4, 5, 7, 8, 9), so late-bound calls reach
    /// the same COM members, while early-bound calls through IPeriodObj use the slots declared
    /// here. Members not redeclared, such as From and To, bind to IPeriod, and the wrapper queries
    /// for that interface at run time.
    /// </summary>
    [ComImport, TypeLibType((short)4160), Guid("9A2FDD7E-010C-4AF3-9449-3D0071F19AE7"), DefaultMember("IsEmpty")]
    public interface IPeriodObj : IPeriod
    {
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        new string ToString([MarshalAs(UnmanagedType.BStr), In] string _bstrFormat = "");
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        new IPeriod Intersection([In, MarshalAs(UnmanagedType.Interface)] IPeriod pPer);
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        new int Contain([MarshalAs(UnmanagedType.Interface), In] IPeriod pPer);
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        new Periods NewPeriods([In] int bFlat);
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(8), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        new string AdoFilter([In, MarshalAs(UnmanagedType.BStr)] string sField);
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        new int ContainDate([In] DateTime date);
        /// <summary>
        /// These setters return void, so any failure can only come back as a failing HRESULT, which
        /// the runtime raises as an exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(10)]
        void SetMonth([In] int iMonth, [In] int iYear);
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetYear([In] int iYear);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(12)]
        void SetRange([In] DateTime _dOd, [In] DateTime _dDo);
        [DispId(13), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetPeriod([In, MarshalAs(UnmanagedType.Interface)] IPeriod pPer);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(14)]
        void Empty();
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(15)]
        IPeriod Copy();
    }

    [ComImport, TypeLibType((short)4160), Guid("DB0AA46F-F8B9-44D5-A79B-060199E4A2BA")]
    public interface IPeriods : IEnumerable
    {
        /// <summary>
        /// This follows the same enumeration pattern as IMatrix: DispId -4, with the marshaler
        /// wrapping IEnumVARIANT so foreach works over the set.
        /// </summary>
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
        [DispId(10), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Period NewPeriod();
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Periods Copy();
        /// <summary>
        /// Each of these returns a Periods reference, so calls can be chained, as in
        /// p.Add(a).Add(b). Whether that reference is the receiver or a new set is decided on the
        /// COM side.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(12), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        Periods Add([MarshalAs(UnmanagedType.Interface), In] IPeriod pPer);
        [DispId(13)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        Periods AddBreak([In] DateTime _date);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(14)]
        Periods Remove([In] int iIndex);
        /// <summary>
        /// These parameters are marshaled as IDispatch rather than a typed interface, so the
        /// argument must be exposable through IDispatch and its type is not checked at compile
        /// time.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(15)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Periods Delete([MarshalAs(UnmanagedType.IDispatch), In] object pDisp);
        /// <summary>
        /// The hex DispIds 0x10, 0x11, 0x12, 0x13, 0x15 and 0x17 are 16, 17, 18, 19, 21 and 23;
        /// DispId(20) on ToString is written in decimal between them.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x10), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        Periods Union([MarshalAs(UnmanagedType.IDispatch), In] object pDisp);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x11)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Periods Intersection([MarshalAs(UnmanagedType.IDispatch), In] object pDisp);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x12)]
        int Contain([MarshalAs(UnmanagedType.Interface), In] IPeriod pPer);
        [DispId(0x13), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Periods Exclude([MarshalAs(UnmanagedType.IDispatch), In] object pDisp);
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(20)]
        string ToString([MarshalAs(UnmanagedType.BStr), In] string _bstrFormat = "");
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x15), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        Periods BreakByMonths();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x17)]
        int ContainDate([In] DateTime date);
    }

    /// <summary>
    /// InterfaceIsIUnknown makes this a plain vtable interface with no IDispatch and no DispIds.
    /// GetClassInfo's out ITypeInfo is turned into a managed Type by TypeToTypeInfoMarshaler, so
    /// casting a wrapper to this interface lets a caller read the object's class type information.
    /// </summary>
    [Guid("B196B283-BAB4-101A-B69C-00AA00341D07"), ComImport, InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IProvideClassInfo
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetClassInfo([Out, MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.TypeToTypeInfoMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")] out Type ppTI);
    }
}
