/*
 * A named symbol table exposed by COM: Symbols returns its symbol collection, while ReleaseTable
 * and Save act on the whole table through dispatch IDs 5 and 6.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DorveTor
{
    [Guid("8FA149D3-9DE8-4E2F-8BC5-B86801C069AD")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDual)]
    [ComImport]
    public interface ISymbolTable
    {
        // Properties that the programs read and write.
        string Name { get; set; }
        Symbols Symbols { get; }

        /// <summary>
        /// Calls go out by dispatch ID 5, not by name, so renaming this method here changes nothing
        /// at runtime.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ReleaseTable();
        
        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Save();
    }
}
