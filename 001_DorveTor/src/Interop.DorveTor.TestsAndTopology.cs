/*
 * Binds COM classes, each located by its Guid, to managed classes whose extern members the runtime
 * forwards to the COM object. It also defines two enums of mode values. Each class implements both
 * an interface and its coclass interface, so callers work through those interfaces. Collection
 * indexers take a VARIANT index, and the enums add alias names that share values with the base
 * members.
 */
namespace DorveTor
{
    using System;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ClassInterface 0 is ClassInterfaceType.None, so no class interface is generated and members
    /// are reached through the implemented interfaces.
    /// </summary>
    [ComImport, Guid("6526F4B2-3468-11D1-B7F6-080009EBC1F8"), TypeLibType(2), ClassInterface((short) 0)]
    public class TestplanVariantsClass : ITestplanVariants, TestplanVariants
    {
        public virtual extern string this[[MarshalAs(UnmanagedType.Struct)] object index]
        {
            // DispId 0 makes this getter the default member. InternalCall means the runtime
            // supplies the body, and the BSTR result arrives as a .NET string.
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
    }

    [ComImport, Guid("9101DBC6-312D-11D1-B7F6-080009EBC1F8"), TypeLibType(2), ClassInterface((short) 0)]
    public class TestsClass : ITests, Tests
    {
        public virtual extern int Count { get; }

        /// <summary>
        /// Add takes a plain int position, while the indexer and Remove take a VARIANT index.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(3)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Test Add(int index, [MarshalAs(UnmanagedType.BStr)] string testName, [MarshalAs(UnmanagedType.BStr)] string FileName);
        public virtual extern Test this[[MarshalAs(UnmanagedType.Struct)] object index]
        {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// The index is marshaled as a VARIANT, so any value that fits a VARIANT, such as an int,
        /// can be passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(4)]
        public virtual extern void Remove([MarshalAs(UnmanagedType.Struct)] object index);
    }

    public enum TimeoutMode
    {
        /// <summary>
        /// AbortAllThreadsAndRaiseException shares value 0, so ToString on 0 may print either name;
        /// compare by value, not by name.
        /// </summary>
        TimeoutException = 0,
        TimeoutErrorMessage = 1,
        TimeoutPromptDialog = 2,
        // The names the programs use for these members.
        AbortAllThreadsAndRaiseException = TimeoutException,
    }

    [ComImport, Guid("B8F40C06-1994-11D1-8880-080009B1F340"), TypeLibType(2), ClassInterface((short) 0)]
    public class TopologyFilesClass : ITopologyFiles, TopologyFiles
    {
        public virtual extern int Count { get; }

        public virtual extern TopologyFile this[[MarshalAs(UnmanagedType.Struct)] object index]
        {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
    }

    /// <summary>
    /// DefaultMember makes Size the member used for late-bound default access.
    /// </summary>
    [ComImport, Guid("6A0F54ED-1CA6-489C-A759-FE102A69A252"), DefaultMember("Size"), TypeLibType(2), ClassInterface((short) 0)]
    public class CyreLinPointArrayClass : ICyreLinPointArray, CyreLinPointArray
    {
        /// <summary>
        /// Size is a short, so counts are limited to 32767.
        /// </summary>
        public virtual extern short Size { get; set; }

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CyreLinPoint Point(short index);
    }

    [ComImport, DefaultMember("Size"), Guid("23213FB5-7C7F-42CD-9637-0BAA20D82147"), TypeLibType(2), ClassInterface((short) 0)]
    public class CyreLinRangeArrayClass : ICyreLinRangeArray, CyreLinRangeArray
    {
        public virtual extern short Size { get; set; }

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CyreLinRange Range(short index);
    }

    /// <summary>
    /// Values are declared out of numeric order, and 0 matches no member, so a cast from 0 gives an
    /// undefined value.
    /// </summary>
    public enum UutControl
    {
        UutControlAll = 1,
        UutControlOnce = 3,
        UutControlPosId = 2,
        // The names the programs use for these members.
        ucExecuteAllPositions = UutControlAll, muExecuteAllPositions = UutControlAll, AdjacentPositions = UutControlAll,
        /// <summary>
        /// Every alias on this line equals 2, so a switch can list only one of these names per
        /// case.
        /// </summary>
        ucExecuteUutPosId = UutControlPosId, muExecuteByPosition = UutControlPosId, MultiUUTPositionPerStatement = UutControlPosId,
        ucDontCareWhichPositionRunningOn = UutControlOnce, muExecuteSlaved = UutControlOnce, Virtual = UutControlOnce,
    }
}
