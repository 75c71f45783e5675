/*
 * A COM collection of symbols behind IDispatch, with Count, a default indexer, Add and Remove.
 * Indexing and removal both take a VARIANT index.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DorveTor
{
    [Guid("A6AFA90A-3E97-11D1-B7F8-080009EBC1F8")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDual)]
    [ComImport]
    public interface ISymbols
    {
        // Properties that the programs read.
        int Count { get; }

        [DispId(0)]
        Symbol this[[MarshalAs(UnmanagedType.Struct)] object index]
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
        }
        
        /// <summary>
        /// Add takes the name, a SymbolDataType and an optional position. The C# default of 0 is
        /// compiled into each call site that omits it. The new symbol is returned as an interface
        /// pointer.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        Symbol Add([MarshalAs(UnmanagedType.BStr)] string symbolName, SymbolDataType symbolType, int index = 0);
        
        /// <summary>
        /// Takes the same VARIANT index as the indexer, so the value used to read a symbol can also
        /// remove it.
        /// </summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Remove([MarshalAs(UnmanagedType.Struct)] object index);
    }
}
