/*
 * An older dispatch-only view of a symbol table, with FilePath, Name, Symbols and Description
 * properties plus Release and Save. Unlike ISymbolTable, every property here has a fixed dispatch
 * ID, and Symbols and Description can be set as well as read. The extra FDispatchable flag marks
 * it as callable through IDispatch in type library metadata.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DorveTor
{
    [Guid("A6AFA900-3E97-11D1-B7F8-080009EBC1F8")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [ComImport]
    public interface ISymbolTableDeprecated
    {
        /// <summary>
        /// The getter and setter share dispatch ID 1; IDispatch tells them apart by the
        /// property-get or property-put flag on the call. Both accessors must therefore keep the
        /// same number.
        /// </summary>
        [DispId(1)]
        string FilePath
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            [DispId(1)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            [DispId(1)]
            set;
        }
        
        [DispId(2)]
        string Name
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            [DispId(2)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            [DispId(2)]
            set;
        }
        
        [DispId(3)]
        Symbols Symbols
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            [DispId(3)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            [DispId(3)]
            set;
        }
        
        [DispId(4)]
        Description Description
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            [DispId(4)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            [DispId(4)]
            set;
        }
        
        /// <summary>
        /// Uses dispatch ID 5, like ReleaseTable in ISymbolTable, and Save below uses 6 in both.
        /// These numbers, not the method names, decide which member the server runs.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Release();
        
        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Save();
    }
}
