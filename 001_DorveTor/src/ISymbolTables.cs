/*
 * Read-only COM collection of symbol tables: Count gives the number of tables, and a default
 * indexer with dispatch ID 0 returns SymbolTable interface pointers. Unlike ISymbols, it has no
 * Add or Remove.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DorveTor
{
    [Guid("A6AFA8F7-3E97-11D1-B7F8-080009EBC1F8")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDual)]
    [ComImport]
    public interface ISymbolTables
    {
        // Properties that the programs read.
        int Count { get; }

        [DispId(0)]
        SymbolTable this[[MarshalAs(UnmanagedType.Struct)] object index]
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
        }
    }
}
