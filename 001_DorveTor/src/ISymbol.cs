/*
 * A single named value from a symbol table, reached through IDispatch. Value is carried as a
 * VARIANT and its kind is reported by TypeEnum. SetReference is the only member that writes the
 * reference fields, which are otherwise get-only.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DorveTor
{
    [Guid("A6AFA910-3E97-11D1-B7F8-080009EBC1F8")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDual)]
    [ComImport]
    public interface ISymbol
    {
        // Properties that the programs read and write.
        string Name { get; set; }
        object Value { get; set; }
        Description Description { get; }
        SymbolDataType TypeEnum { get; }
        bool IsReference { get; }
        string ReferenceTable { get; }
        string ReferenceName { get; }

        /// <summary>
        /// The reference name comes first and the table name second; both are strings, so a swapped
        /// pair compiles.
        /// </summary>
        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void SetReference([MarshalAs(UnmanagedType.BStr)] string refName, [MarshalAs(UnmanagedType.BStr)] string tableName);
    }
}
