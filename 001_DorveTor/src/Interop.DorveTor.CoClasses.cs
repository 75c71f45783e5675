/*
 * Declares the COM interfaces through which managed code reaches the runtime's objects. Most
 * coclass interfaces inherit one interface, add no members, and supply only the coclass name and a
 * Guid. Where the base interface is shown, the Guid repeats the base's, so both names ask the
 * object for the same interface. Runtime combines the automation interface with the event
 * interface. The dispatch-only interfaces after them describe the small objects the collections
 * and properties return, and an empty enum closes the file.
 */
namespace DorveTor
{
    using System;
    using System.Reflection;
    using System.Runtime.InteropServices;

    // The coclass interfaces that the *Class files implement and the members return; each is its
    // default interface under the coclass's name.
    [ComImport, Guid("A9F3F7A4-BDA6-11D0-8798-0800099E134F")]
    public interface Testplan : ITestplan { }
    [ComImport, Guid("47F2FA1A-C244-11D0-879A-0800099E134F")]
    public interface TestplanHistory : ITestplanHistory { }
    [ComImport, Guid("6526F4B0-3468-11D1-B7F6-080009EBC1F8")]
    public interface TestplanVariants : ITestplanVariants { }
    [ComImport, Guid("47F2FA14-C244-11D0-879A-0800099E134F")]
    public interface Test : ITest { }
    [ComImport, Guid("9101DBC4-312D-11D1-B7F6-080009EBC1F8")]
    public interface Tests : ITests { }
    [ComImport, Guid("1352B015-8807-4D90-A895-F888FE85488E")]
    public interface Statement : IStatement { }
    [ComImport, Guid("7E56BACC-9E29-4FF0-BF09-3082E53CF198")]
    public interface Statements : IStatements { }
    [ComImport, Guid("A6AFA910-3E97-11D1-B7F8-080009EBC1F8")]
    public interface Symbol : ISymbol { }
    [ComImport, Guid("A6AFA90A-3E97-11D1-B7F8-080009EBC1F8")]
    public interface Symbols : ISymbols { }
    [ComImport, Guid("8FA149D3-9DE8-4E2F-8BC5-B86801C069AD")]
    public interface SymbolTable : ISymbolTable { }
    [ComImport, Guid("A6AFA8F7-3E97-11D1-B7F8-080009EBC1F8")]
    public interface SymbolTables : ISymbolTables { }
    [ComImport, Guid("47F2FA17-C244-11D0-879A-0800099E134F")]
    public interface Security : ISecurity { }
    [ComImport, Guid("47F2FA1D-C244-11D0-879A-0800099E134F")]
    public interface Preference : IPreference { }
    [ComImport, Guid("6526F4B6-3468-11D1-B7F6-080009EBC1F8")]
    public interface RegisteredUUTs : IRegisteredUUTs { }
    [ComImport, Guid("EE09CCFD-D2C8-11D0-B7EE-080009EBC1F8")]
    public interface RegisteredTestplans : IRegisteredTestplans { }
    /// <summary>
    /// Inheriting DTestCoreRuntimeAutoEvents_Event puts its twenty events on Runtime, so a Runtime
    /// reference can attach handlers directly. The ComEventInterface attribute on that interface
    /// routes those subscriptions to the event provider. Runtime's Guid is the same as
    /// DTestCoreRuntimeAuto's.
    /// </summary>
    [ComImport, Guid("BD0A02E8-B2A9-11D0-8873-080009B1F340")]
    public interface Runtime : DTestCoreRuntimeAuto, DTestCoreRuntimeAutoEvents_Event { }
    /// <summary>
    /// Actions and IActions carry the same Guid, so a QueryInterface for either asks the object for
    /// one identical interface.
    /// </summary>
    [ComImport, Guid("5B51603B-4B0F-40B2-BD69-D93882E81A63")]
    public interface Actions : IActions { }
    [ComImport, Guid("A6AFA906-3E97-11D1-B7F8-080009EBC1F8")]
    public interface Description : IDescription { }
    [ComImport, Guid("4C2C1134-8196-4A6D-80CD-E12FEFB5DEA8")]
    public interface Limits : ILimits { }
    [ComImport, Guid("4948A7F1-FB17-401C-BCFE-4BD6D2801639")]
    public interface MultiUUTPaths : IMultiUUTPaths { }
    [ComImport, Guid("B8160AE7-92A4-4E55-90FC-BC39E51B3A89")]
    public interface PathCategories : IPathCategories { }
    [ComImport, Guid("A3F0CEEB-8DE8-46CB-BA89-9E3FCFBD797B")]
    public interface Paths : IPaths { }
    [ComImport, Guid("B8F40C04-1994-11D1-8880-080009B1F340")]
    public interface TopologyFiles : ITopologyFiles { }
    [ComImport, Guid("47730DF1-AB61-4574-B812-009782DBFBB2")]
    public interface CyreLinPointArray : ICyreLinPointArray { }
    [ComImport, Guid("A1EDFFB0-FB37-4EA8-8536-ED5025D39B83")]
    public interface CyreLinRangeArray : ICyreLinRangeArray { }
    [ComImport, Guid("F12F9B80-B82A-11CF-B60F-0800091ACA4D")]
    public interface LabView : ITCLabviewServer { }

    // Objects the collections and properties hand out that have no interface of their own in the
    // files. Their Guids are this project's own, not the type library's.
    [ComImport, Guid("A64D6543-4970-4969-B473-80B970B99C2C"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Action
    {
        /// <summary>
        /// Name can be written, but Symbols and Limits are get-only. Callers change their contents
        /// through the returned collections rather than replacing them.
        /// </summary>
        string Name { get; set; }
        Symbols Symbols { get; }
        Limits Limits { get; }
    }
    /// <summary>
    /// Both members are get-only, so a Limit cannot be renamed or re-pointed through this
    /// interface.
    /// </summary>
    [ComImport, Guid("0674ECEE-8464-4A09-9DA2-8F98176BC711"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Limit
    {
        string OutputName { get; }
        Symbols Symbols { get; }
    }
    [ComImport, Guid("371B4DDF-2A3F-4C44-A172-1BD63B9C8719"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface TopologyFile
    {
        string Name { get; }
        string FileName { get; set; }
    }
    [ComImport, Guid("5F36639C-E98B-4B83-A95F-A051F56CCEE0"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface RegisteredUUT
    {
        /// <summary>
        /// Both properties are get-only. TestplanIndex is a plain int position, not a reference to
        /// a plan object.
        /// </summary>
        string Description { get; }
        int TestplanIndex { get; }
    }
    [ComImport, Guid("90080474-8BA5-4F95-BE18-9760C1C1377D"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface RegisteredTestplan
    {
        string Path { get; }
        string DefaultVariant { get; }
    }
    /// <summary>
    /// IMultiUUTPaths has only Count and an indexer, no Add or Remove. Entries can therefore be
    /// altered only through these setters, never added or removed.
    /// </summary>
    [ComImport, Guid("7C34379E-C04C-40D8-9001-864724B81921"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface MultiUUTPath
    {
        string Name { get; set; }
        bool XOut { get; set; }
    }
    [ComImport, Guid("12B33791-7592-412E-81F5-DEF90D2C058C"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Revision
    {
        string Comment { get; set; }
        string CurrentVersion { get; set; }
    }
    [ComImport, Guid("9FC882BB-4156-4D72-B203-D026DABB65E7"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface CyreLinComplex
    {
        double RealVal { get; set; }
        double ImagVal { get; set; }
    }
    [ComImport, Guid("678C4F49-37C6-4C54-9C61-DF3FB3D4DA67"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface CyreLinPoint
    {
        double X { get; set; }
        double Y { get; set; }
    }
    [ComImport, Guid("1C696D51-0BEE-456B-96B0-AC2A02285A6B"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface CyreLinRange
    {
        double Start { get; set; }
        double Stop { get; set; }
        int NumPoints { get; set; }
    }

    /// <summary>
    /// With no members, the only value this enum names by itself is its default of 0. Any other
    /// value has to be cast in from an integer.
    /// </summary>
    public enum TextTerminatorCodes
    {
    }
}
