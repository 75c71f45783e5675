#pragma warning disable 1591

namespace DorveTor
{
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ITestplan Interface
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("A9F3F7A4-BDA6-11D0-8798-0800099E134F")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.ComImport()]
    public interface ITestplan
    {
        // Properties that the programs read and write.
        Statements Statements { get; }
        /// <summary>
        /// Members of a ComImport dual interface are called by vtable slot in declaration order.
        /// Inserting, removing or reordering these properties shifts every later slot, and calls
        /// then land on the wrong server function. These getters carry no PreserveSig, so a failing
        /// HRESULT from the server is raised as an exception here, unlike the methods declared
        /// further down.
        /// </summary>
        Tests Tests { get; }
        /// <summary>
        /// Its type, Preference, is one of the interfaces PreferenceClass implements; the extern
        /// properties on that class show the data-log, failure, loop, multi-UUT and threading
        /// settings.
        /// </summary>
        Preference Preference { get; }
        /// <summary>
        /// The returned object is indexed by a PathCategory value, as PathCategoriesClass shows,
        /// and yields a Paths list for that category.
        /// </summary>
        PathCategories PathCategories { get; }
        /// <summary>
        /// Declared read-only, as is every property of this interface except Name.
        /// </summary>
        TestplanHistory History { get; }
        Revision Revision { get; }
        /// <summary>
        /// Without a MarshalAs attribute, a bool on a COM interface marshals as VARIANT_BOOL, where
        /// true is -1 and false is 0; MultiUutTestplan is read the same way.
        /// </summary>
        bool Threading { get; }
        bool MultiUutTestplan { get; }
        /// <summary>
        /// Each count is its own COM call. Reading ExecutableTestCount and then CurrentTestCount
        /// takes two round trips, with nothing tying both values to the same moment of server
        /// state.
        /// </summary>
        int ExecutableTestCount { get; }
        int CurrentTestCount { get; }
        /// <summary>
        /// Strings on COM interfaces default to BSTR marshalling. The server allocates the BSTR,
        /// and the interop layer copies it into a managed string and frees it.
        /// </summary>
        string CurrentTestExecuting { get; }
        /// <summary>
        /// SelectSequence takes its index as an object marshalled to a VARIANT, so a boxed int or a
        /// string can be passed alongside this count.
        /// </summary>
        int SequenceCount { get; }
        /// <summary>
        /// Returned as a BSTR, copied into a managed string in the same way as
        /// CurrentTestExecuting.
        /// </summary>
        string SelectedSequenceName { get; }
        /// <summary>
        /// The only settable property on ITestplan; the setter hands the new value to the server as
        /// a BSTR allocated for the call.
        /// </summary>
        string Name { get; set; }
        /// <summary>
        /// The TestplanState value crosses the boundary as its underlying integer, with no range
        /// check on the managed side.
        /// </summary>
        TestplanState State { get; }

        
        /// <summary>
        /// SelectVariant Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool SelectVariant([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name);
        
        /// <summary>
        /// Run Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Run();
        
        /// <summary>
        /// Stop Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Stop();
        
        /// <summary>
        /// Pause Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Pause();
        
        /// <summary>
        /// Step Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Step();
        
        /// <summary>
        /// Continue Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(18)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Continue();
        
        /// <summary>
        /// Abort Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Abort();
        
        /// <summary>
        /// SendReportMessage Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SendReportMessage([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Message);
        
        /// <summary>
        /// ClearReport Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ClearReport();
        
        /// <summary>
        /// Save Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(25)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool Save([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Path);
        
        /// <summary>
        /// CreateSequence Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(26)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool CreateSequence([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string seqName);
        
        /// <summary>
        /// SelectSequence Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(27)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool SelectSequence([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object index);
        
        /// <summary>
        /// AddExternalSymbolTable Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(31)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool AddExternalSymbolTable([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name);
        
        /// <summary>
        /// RemoveExternalSymbolTable Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(32)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool RemoveExternalSymbolTable([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name);
        
        /// <summary>
        /// RemoveVariant Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(34)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool RemoveVariant([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name);
        
        /// <summary>
        /// AddVariant Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(35)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool AddVariant([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string BaseName);
        
        /// <summary>
        /// SaveAsPreviousVersion Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(36)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool SaveAsPreviousVersion([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Path, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object schemaVersion);
    }

    /// <summary>
    /// ITestplanHistory Interface
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("47F2FA1A-C244-11D0-879A-0800099E134F")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.ComImport()]
    public interface ITestplanHistory
    {
        // Properties that the programs read and write.
        int PassedUUTCount { get; }
        /// <summary>
        /// PassedUUTCount, FailedUUTCount and TestedUUTCount are separate vtable calls, so reading
        /// all three does not give one snapshot. ClearHistory is the only method this interface
        /// declares.
        /// </summary>
        int FailedUUTCount { get; }
        int TestedUUTCount { get; }

        
        /// <summary>
        /// ClearHistory Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ClearHistory();
    }

    /// <summary>
    /// ITestplanVariants Interface
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.GuidAttribute("6526F4B0-3468-11D1-B7F6-080009EBC1F8")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    [System.Runtime.InteropServices.ComImport()]
    public interface ITestplanVariants
    {
        
        /// <summary>
        /// Item Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        string this[[System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object index]
        {
            // DispId 0 is DISPID_VALUE, which makes this indexer the default member for late-bound
            // callers. The string comes back as a BSTR, and because of PreserveSig a failing
            // HRESULT is not turned into an exception.
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }
    }

    /// <summary>
    /// ITests Interface
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("9101DBC4-312D-11D1-B7F6-080009EBC1F8")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.ComImport()]
    public interface ITests
    {
        // Properties that the programs read and write.
        int Count { get; }

        
        /// <summary>
        /// Item Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        Test this[[System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object index]
        {
            // Interface marshalling wraps the returned COM pointer in a runtime callable wrapper
            // typed as Test. The index reaches the server as a VARIANT, so a boxed int or a string
            // can be passed, whereas Add below takes its position as a plain int.
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }
        
        /// <summary>
        /// Add Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        Test Add(int index, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string testName, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// Remove Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Remove([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object index);
    }

    /// <summary>
    /// ITopologyFiles Interface
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("B8F40C04-1994-11D1-8880-080009B1F340")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.ComImport()]
    public interface ITopologyFiles
    {
        // Properties that the programs read and write.
        int Count { get; }

        
        /// <summary>
        /// Item Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        TopologyFile this[[System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object index]
        {
            // Same shape as the ITests indexer: DispId 0 default member, VARIANT index, and the
            // returned interface pointer wrapped as a TopologyFile.
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }
    }

    /// <summary>
    /// ICyreLinPointArray Interface
    /// </summary>
    [System.Reflection.DefaultMemberAttribute("Size")]
    [System.Runtime.InteropServices.GuidAttribute("47730DF1-AB61-4574-B812-009782DBFBB2")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.ComImport()]
    public interface ICyreLinPointArray
    {
        // Properties that the programs read and write.
        short Size { get; set; }

        
        /// <summary>
        /// Point Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        CyreLinPoint Point(short index);
    }

    /// <summary>
    /// ICyreLinRangeArray Interface
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("A1EDFFB0-FB37-4EA8-8536-ED5025D39B83")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    [System.Reflection.DefaultMemberAttribute("Size")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.ComImport()]
    public interface ICyreLinRangeArray
    {
        // Properties that the programs read and write.
        short Size { get; set; }

        
        /// <summary>
        /// Range Method
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        CyreLinRange Range(short index);
    }

    /// <summary>
    /// LabViewClass Coclass
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("F12F9B82-B82A-11CF-B60F-0800091ACA4D")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ComImport()]
    public class LabViewClass : ITCLabviewServer, LabView
    {
        /// <summary>
        /// ClassInterfaceType.None gives this coclass no generated class interface. Each extern
        /// member is reached through ITCLabviewServer or LabView, and its DispId must match the one
        /// on that interface. Constructing the class with new creates the COM object named by the
        /// class GUID. This method sends its message text as a BSTR and returns nothing.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void RaiseLabviewException([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string lpctstrMessage);

        /// <summary>
        /// Returns a plain Int32 rather than an interface, so the value is opaque to .NET and gets
        /// no wrapper or lifetime tracking. PbFindData's hParmBlock parameter has this same Int32
        /// type.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int GetParmBlockHandle(int lConv);

        /// <summary>
        /// Takes an Int32 and a name passed as a BSTR, and returns an Int32, which is the type
        /// every Data* method below takes as hData.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int PbFindData(int hParmBlock, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string lpctstrName);

        /// <summary>
        /// Takes and returns an Int32 of the hData kind, and DataRelease takes the same type.
        /// Because these values are plain ints and not wrapped objects, the garbage collector never
        /// releases anything on their behalf.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int DataCopy(int hData);

        /// <summary>
        /// With PreserveSig and a void return, whatever status the native call returns is dropped
        /// rather than raised.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void DataRelease(int hData);

        /// <summary>
        /// DataGetInt32Value, DataGetReal64Value and DataGetStringValue each read one value by
        /// hData and differ only in return type. Nothing on the managed side converts between them,
        /// so the caller must pick the one matching the data.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int DataGetInt32Value(int hData);

        /// <summary>
        /// Returned as an 8-byte IEEE double, which passes between native and managed code without
        /// conversion.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern double DataGetReal64Value(int hData);

        /// <summary>
        /// The returned BSTR is copied into a managed string and freed by the interop layer.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern string DataGetStringValue(int hData);

        /// <summary>
        /// The setters mirror the getters by type. Values are copied into the call, so changing a
        /// managed variable afterwards does not reach the server.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void DataSetInt32Value(int hData, int lValue);

        [System.Runtime.InteropServices.DispIdAttribute(10)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void DataSetReal64Value(int hData, double dValue);

        /// <summary>
        /// The string value is passed as a BSTR allocated for this call only.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void DataSetStringValue(int hData, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string lpctstrValue);

        /// <summary>
        /// Takes an Int32 hPath of the type PathCreate returns, and a node name passed as a BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PathAddNode(int hPath, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string lpctstrNodeName);

        /// <summary>
        /// bWait is an Int32, not a bool, so no VARIANT_BOOL conversion happens and the exact
        /// integer passed reaches the server.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PathConnect(int hPath, int bWait);

        /// <summary>
        /// Same signature as PathConnect, so the same hPath value and the same integer flag rules
        /// apply.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PathDisconnect(int hPath, int bWait);

        /// <summary>
        /// Takes no arguments and returns an Int32, the type that PathAddNode, PathConnect and
        /// PathDisconnect take as hPath.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int PathCreate();

        /// <summary>
        /// Returns a 16-bit short, so this declaration cannot carry a size above 32767.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern short ArrayGetSize(int hArray);

        /// <summary>
        /// Also a short; the element methods below take nIndex as a short too, so the size, the
        /// lower bound and any index share the same 16-bit range.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern short ArrayGetLowerBound(int hArray);

        /// <summary>
        /// nIndex is a short, so an int index must be cast. In an unchecked context, casting 40000
        /// wraps to -25536.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(18)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int I32ArrGetAt1(int hArray, short nIndex);

        /// <summary>
        /// The same indexing as I32ArrGetAt1, returning an 8-byte double.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern double R64ArrGetAt1(int hArray, short nIndex);

        /// <summary>
        /// The returned BSTR element is copied into a managed string, so later edits to it do not
        /// change the array on the server.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern string StrArrGetAt1(int hArray, short nIndex);

        /// <summary>
        /// Writes an Int32 element and mirrors I32ArrGetAt1; value and index are both passed by
        /// value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void I32ArrSetAt1(int hArray, short nIndex, int lValue);

        [System.Runtime.InteropServices.DispIdAttribute(22)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void R64ArrSetAt1(int hArray, short nIndex, double dValue);

        /// <summary>
        /// The string element is sent as a BSTR, matching how StrArrGetAt1 returns one.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void StrArrSetAt1(int hArray, short nIndex, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string lpctstrValue);
    }

    /// <summary>
    /// LimitType Enumeration
    /// </summary>
    public enum LimitType
    {
        
        /// <summary>
        /// LimitMinMax Member
        /// </summary>
        LimitMinMax = 0,
        
        /// <summary>
        /// LimitNominalTolerance Member
        /// </summary>
        LimitNominalTolerance = 1,
        
        /// <summary>
        /// LimitEquivalence Member
        /// </summary>
        LimitEquivalence = 2,
        // The names the programs use for these members.
        tpLimitTypeMinMax = LimitMinMax,
        /// <summary>
        /// Alias members reuse existing values. LimitType.Numeric equals
        /// LimitType.LimitNominalTolerance, and both have the underlying value 1, so parsing either
        /// name gives the same value.
        /// </summary>
        tpLimitTypeNominalTolerance = LimitNominalTolerance, Numeric = LimitNominalTolerance,
        /// <summary>
        /// Four names share the value 2: LimitEquivalence, tpLimitTypeEquivalence, StringEqual and
        /// DataType_Int32. When several names share a value, Enum.ToString does not promise which
        /// name it returns, so compare values rather than printed names.
        /// </summary>
        tpLimitTypeEquivalence = LimitEquivalence, StringEqual = LimitEquivalence, DataType_Int32 = LimitEquivalence,
    }

    /// <summary>
    /// LimitsClass Coclass
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("09F9F0A3-DCD6-4B54-8488-00741D02F680")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ComImport()]
    public class LimitsClass : ILimits, Limits
    {
        /// <summary>
        /// An extern property with no DispId attribute, reached through the ILimits or Limits
        /// interface like the other members of this class.
        /// </summary>
        public virtual extern int Count { get; }

        /// <summary>
        /// DispId 0 makes this indexer the default member, and its index travels as a VARIANT.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        public virtual extern Limit this[[System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object index]
        {
            // Interface marshalling wraps the returned pointer in a runtime callable wrapper typed
            // as Limit.
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// OutputName marshals as LPWStr, a null-terminated UTF-16 pointer, rather than the BSTR
        /// used elsewhere, so the server sees no text after an embedded null character. LimitType
        /// passes as its Int32 value, for example 1 for Numeric.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern Limit Add([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string OutputName, DorveTor.LimitType LimitType);

        /// <summary>
        /// The single parameter is marshalled as a VARIANT, so either a string or a boxed int fits
        /// in it, as its name suggests.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Remove([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object outputNameOrLimitIndex);
    }

    /// <summary>
    /// LockingMode Enumeration
    /// </summary>
    public enum LockingMode
    {
        
        /// <summary>
        /// LockNone Member
        /// </summary>
        LockNone = 0,
        
        /// <summary>
        /// LockSwitch Member
        /// </summary>
        LockSwitch = 1,
        
        /// <summary>
        /// LockInstrument Member
        /// </summary>
        LockInstrument = 2,
        
        /// <summary>
        /// LockAction Member
        /// </summary>
        LockAction = 4,
        
        /// <summary>
        /// LockRefParam Member
        /// </summary>
        LockRefParam = 8,
        
        /// <summary>
        /// LockAll Member
        /// </summary>
        LockAll = 15,
        // The names the programs use for these members.
        ltmNone = LockNone, tlmNoAutoLocking = LockNone, lmSwitching = LockSwitch, lmHandlers = LockInstrument,
        /// <summary>
        /// LockSwitch 1, LockInstrument 2, LockAction 4 and LockRefParam 8 are single bits, and
        /// LockAll is 15, which is 1|2|4|8. The enum has no Flags attribute, so LockSwitch |
        /// LockInstrument is the value 3, and ToString prints it as "3".
        /// </summary>
        lmAction = LockAction, tlmLockCallingTestIfItIsNotCurrentTestOrEitherObject = LockAction, lmReferenceParameter = LockRefParam,
        /// <summary>
        /// All three names here equal LockAll, 15; like the other aliases, they add names, not
        /// values.
        /// </summary>
        lmAll = LockAll, ltmAllResources = LockAll, tlmAutoLockAllExceptAlreadyCalledByTestOrUutPositionThread = LockAll,
    }
    
    /// <summary>
    /// MultiUUTPathsClass Coclass
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("BFDE9807-8597-4CB9-841A-692BEFF4E5B7")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ComImport()]
    public class MultiUUTPathsClass : IMultiUUTPaths, MultiUUTPaths
    {
        /// <summary>
        /// An extern getter with no DispId attribute, reached through IMultiUUTPaths or
        /// MultiUUTPaths.
        /// </summary>
        public virtual extern int Count { get; }

        /// <summary>
        /// DispId 0 default member with a VARIANT index, the same pattern as the other collections
        /// in this file.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        public virtual extern MultiUUTPath this[[System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object index]
        {
            // The returned interface pointer is wrapped as a MultiUUTPath.
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }
    }

    /// <summary>
    /// PathCategoriesClass Coclass
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("C489079D-A0EC-4679-AFEC-4569AFFAD3AD")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ComImport()]
    public class PathCategoriesClass : IPathCategories, PathCategories
    {
        /// <summary>
        /// The index is a PathCategory, not a VARIANT, so it marshals as its Int32 value. Indexing
        /// with PathCategory.Instrument sends 7, the same as TopologyFileCat.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        public virtual extern Paths this[PathCategory category]
        {
            // The returned pointer is wrapped as a Paths object; PathsClass, which implements
            // Paths, holds its entries as strings.
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }
    }

    /// <summary>
    /// PathCategory Enumeration
    /// </summary>
    public enum PathCategory
    {
        
        /// <summary>
        /// VEELibCat Member
        /// </summary>
        VEELibCat = 0,
        
        /// <summary>
        /// LabViewLibCat Member
        /// </summary>
        LabViewLibCat = 1,
        
        /// <summary>
        /// DLLCat Member
        /// </summary>
        DLLCat = 2,
        
        /// <summary>
        /// VBACat Member
        /// </summary>
        VBACat = 3,
        
        /// <summary>
        /// JADECat Member
        /// </summary>
        JADECat = 4,
        
        /// <summary>
        /// ActionDefCat Member
        /// </summary>
        ActionDefCat = 5,
        
        /// <summary>
        /// SymTableCat Member
        /// </summary>
        SymTableCat = 6,
        
        /// <summary>
        /// TopologyFileCat Member
        /// </summary>
        TopologyFileCat = 7,
        
        /// <summary>
        /// TestDefCat Member
        /// </summary>
        TestDefCat = 8,
        
        /// <summary>
        /// SequenceLibCat Member
        /// </summary>
        SequenceLibCat = 9,
        // The names the programs use for these members.
        DotNetActions = ActionDefCat, tpTestActions = ActionDefCat, DotNetReferences = DLLCat, tpLibrary = DLLCat,
        /// <summary>
        /// DotNetActions and tpTestActions are 5, DotNetReferences and tpLibrary are 2, Source and
        /// tpLocalFiles are 8, and Instrument is 7. VEELibCat, LabViewLibCat, VBACat, JADECat,
        /// SymTableCat and SequenceLibCat have no alias.
        /// </summary>
        Source = TestDefCat, tpLocalFiles = TestDefCat, Instrument = TopologyFileCat,
    }

    /// <summary>
    /// PathLayer Enumeration
    /// </summary>
    public enum PathLayer
    {
        
        /// <summary>
        /// TestplanLayer Member
        /// </summary>
        TestplanLayer = 0,
        
        /// <summary>
        /// SystemLayer Member
        /// </summary>
        SystemLayer = 1,
    }
    
    /// <summary>
    /// PathsClass Coclass
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("844F47EB-7C17-47BD-ADED-9B4799CF38F4")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ComImport()]
    public class PathsClass : IPaths, Paths
    {
        /// <summary>
        /// Count comes from the server on each read; it is not cached by this class.
        /// </summary>
        public virtual extern int Count { get; }

        /// <summary>
        /// DispId 0 default member; each entry is returned as a BSTR and copied into a managed
        /// string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        public virtual extern string this[[System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object index]
        {
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Sends the search path as a BSTR and gets a string back from the server, not a bool or an
        /// index.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern string Add([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string searchPath);

        /// <summary>
        /// The index is a VARIANT, so entries can be named by a boxed int or by a string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Remove([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object index);
    }

    /// <summary>
    /// PreferenceClass Coclass
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("47F2FA1F-C244-11D0-879A-0800099E134F")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ComImport()]
    public class PreferenceClass : IPreference, Preference
    {
        /// <summary>
        /// Each property is an extern get/set pair reached through IPreference or Preference. Every
        /// read or write is its own COM call, so changing several settings costs one round trip
        /// each.
        /// </summary>
        public virtual extern bool DataLogCaptureReport { get; set; }
        /// <summary>
        /// Passed both ways as a BSTR string.
        /// </summary>
        public virtual extern string DataLogDirectory { get; set; }
        public virtual extern bool DataLogEnabled { get; set; }
        /// <summary>
        /// The DataLogLevel enum passes as its underlying integer value.
        /// </summary>
        public virtual extern DataLogLevel DataLogLevel { get; set; }
        public virtual extern int DataLogSampleRate { get; set; }
        /// <summary>
        /// A plain Int32 setting; no range is enforced on the managed side.
        /// </summary>
        public virtual extern int FailCountLimit { get; set; }
        public virtual extern bool HaltOnFailure { get; set; }
        public virtual extern bool IgnoreFailures { get; set; }
        /// <summary>
        /// A plain int, not an enum, so no named values for the loop mode exist here.
        /// </summary>
        public virtual extern int LoopMode { get; set; }
        public virtual extern bool MultiUUTEnabled { get; set; }
        /// <summary>
        /// Can be set directly, and ConfigureMultiUUT and ConfigureMultiUUTEx also take a
        /// numPositions argument.
        /// </summary>
        public virtual extern int MultiUUTNumPositions { get; set; }
        /// <summary>
        /// Read-only; it returns the collection that MultiUUTPathsClass implements, indexed by a
        /// VARIANT.
        /// </summary>
        public virtual extern MultiUUTPaths MultiUUTPaths { get; }
        public virtual extern bool ReportExceptions { get; set; }
        public virtual extern bool ReportFail { get; set; }
        public virtual extern bool ReportPass { get; set; }
        public virtual extern bool ThreadingForceSequentialMode { get; set; }
        public virtual extern bool ThreadingMarkNonThreadSafe { get; set; }
        /// <summary>
        /// The TimeoutMode enum passes as its underlying integer value.
        /// </summary>
        public virtual extern TimeoutMode ThreadingTimeoutBehavior { get; set; }
        /// <summary>
        /// Read-only collection whose items are TopologyFile objects, as ITopologyFiles shows.
        /// </summary>
        public virtual extern TopologyFiles TopologyFiles { get; }

        /// <summary>
        /// numPositions is passed as a plain Int32, and the void return under PreserveSig drops any
        /// status the call reports.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ConfigureMultiUUT(int numPositions);

        /// <summary>
        /// Takes no arguments; like the other Configure methods, it runs entirely in the server.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(18)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ConfigureTestplanForMultiUUTDefaults();

        /// <summary>
        /// bSameParameters and bSameLimits are Int32 rather than bool, so the integers passed reach
        /// the server without VARIANT_BOOL conversion.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ConfigureMultiUUTEx(int numPositions, int bSameParameters, int bSameLimits);

        /// <summary>
        /// This method, ConfigureTestplanForMultiUUTSameLimits and
        /// ConfigureTestplanForMultiUUTSameParametersAndLimits take no arguments and return
        /// nothing.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ConfigureTestplanForMultiUUTSameParameters();

        [System.Runtime.InteropServices.DispIdAttribute(21)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ConfigureTestplanForMultiUUTSameLimits();

        [System.Runtime.InteropServices.DispIdAttribute(22)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ConfigureTestplanForMultiUUTSameParametersAndLimits();
    }

    /// <summary>
    /// RegisteredTestplansClass Coclass
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("EE09CCFF-D2C8-11D0-B7EE-080009EBC1F8")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ComImport()]
    public class RegisteredTestplansClass : IRegisteredTestplans, RegisteredTestplans
    {
        /// <summary>
        /// Extern getter reached through IRegisteredTestplans or RegisteredTestplans; each read is
        /// a COM call.
        /// </summary>
        public virtual extern int Count { get; }

        /// <summary>
        /// DispId 0 default member; the index travels as a VARIANT, so a boxed int or a string can
        /// be passed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        public virtual extern RegisteredTestplan this[[System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object index]
        {
            // The returned interface pointer is wrapped as a RegisteredTestplan, and PreserveSig
            // keeps a failing HRESULT from being raised as an exception.
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }
    }
}
#pragma warning restore 1591
