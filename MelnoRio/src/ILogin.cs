namespace MelnoRio {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("A92ABF41-5D5A-4A11-8B0B-8EFE5107B133")]
    [TypeLibType(4160)]
    [ComImport()]
    public interface ILogin : MelnoRio.IBaseRoot {
        [DispId(2000)]
        RensaTo.Dictionary Variables {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(2000)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// When C# omits bConfig, the declared default of 0 is passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(3)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ADODB.Connection GetConnection([In()] int bConfig = 0);
        
        /// <summary>
        /// bConfig is Optional with no default, so C# passes 0 when it is left out, matching
        /// GetConnection's default.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(4)]
        void PushBackConnection(
                    [In()]
                    [MarshalAs(UnmanagedType.Interface)]
                    ADODB.Connection pCN, 
                    [In()]
                    [Optional()]
                    [MarshalAs(UnmanagedType.I4)]
                    int bConfig);
        
        /// <summary>
        /// Returns an AdoSession interface pointer, which the runtime wraps for .NET use.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.Interface)]
        MelnoRio.AdoSession CreateSession();
        
        [DispId(6)]
        MelnoRio.IFirm Firm {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(6)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        
        [DispId(8)]
        int OperatorID {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(8)]
            get;
        }
        
        [DispId(9)]
        MelnoRio.Application Application {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(9)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// Creates an object from a class name given as a BSTR. The result comes back as IDispatch,
        /// so callers cast it or use late binding.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(10)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object CreateObject([In()]
                    [MarshalAs(UnmanagedType.BStr)]
                    string sClassName);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(11)]
        void ClearState();
        
        /// <summary>
        /// Returns a double rather than a DateTime, unlike the DateTime properties on other
        /// interfaces, so any conversion is up to the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(12)]
        double DateToday();
        
        [DispId(13)]
        int StanowiskoID {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(13)]
            get;
        }
        
        [DispId(14)]
        MelnoRio.ParametryOperatora OperatorParam {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(14)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// IndexerName makes this indexer appear as Moduly to other .NET languages. Get and set
        /// share DispId 15.
        /// </summary>
        [DispId(15)]
        [IndexerName("Moduly")]
        int this[
                    [In()]
                    int vIndex] {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(15)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(15)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// ConfigValue is an indexed property, and C# cannot declare named indexed properties. Its
        /// get and set are therefore split into two methods that share DispId 16 and the same int
        /// key.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(16)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ConfigValue([In()]
                    int lId);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(16)]
        void set_ConfigValue([In()]
                    int lId, [In()]
                    [MarshalAs(UnmanagedType.BStr)]
                    string pVal);
        
        [DispId(17)]
        int DBSizeLimitExceeded {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(17)]
            get;
        }
        
        [DispId(18)]
        int SQLServerVersion {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(18)]
            get;
        }
        
        [DispId(19)]
        int TablesSize {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(19)]
            get;
        }
        
        [DispId(20)]
        int TablesSizeLimitExceeded {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispId(20)]
            get;
        }
    }
}
