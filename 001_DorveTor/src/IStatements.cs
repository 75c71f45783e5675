/*
 * Collection of statements behind IDispatch: Count, a default indexer, Add to insert a statement
 * at a position and get it back, and Remove by VARIANT index.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DorveTor
{
    [Guid("7E56BACC-9E29-4FF0-BF09-3082E53CF198")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDual)]
    [ComImport]
    public interface IStatements
    {
        // Properties that the programs read and write.
        int Count { get; }

        [DispId(0)]
        Statement this[[MarshalAs(UnmanagedType.Struct)] object index]
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
        }
        
        /// <summary>
        /// FileName is optional in C#: the compiler writes the declared default into each call site
        /// that omits it, so changing the default here affects only code compiled afterwards. The
        /// new statement is returned as an interface pointer.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        Statement Add(int index, [MarshalAs(UnmanagedType.BStr)] string testName, [MarshalAs(UnmanagedType.BStr)] string FileName = "");
        
        /// <summary>
        /// The index is a VARIANT, matching the indexer, so the same kind of value that reads a
        /// statement can remove it.
        /// </summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Remove([MarshalAs(UnmanagedType.Struct)] object index);
    }
}
