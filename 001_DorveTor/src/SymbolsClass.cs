/*
 * Wraps the COM collection of symbols. Entries are read through a VARIANT-indexed default member,
 * and the collection grows and shrinks through Add and Remove. Every member is extern, so the
 * collection lives on the COM side.
 */
namespace DorveTor
{
    [global::System.Runtime.InteropServices.ComImport()]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.GuidAttribute("A6AFA90C-3E97-11D1-B7F8-080009EBC1F8")]
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    public class SymbolsClass : ISymbols, Symbols
    {
        public virtual extern int Count { get; }

        /// <summary>
        /// The index is marshaled as a VARIANT, so the boxed type of the argument is what the COM
        /// side receives.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(0)]
        public virtual extern Symbol this[[global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object index]
        {
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }

        /// <summary>
        /// Creates a symbol named symbolName of type symbolType and returns it; index defaults to 0
        /// when omitted. Pass a named SymbolDataType member, because 0 has no name in that enum.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(3)]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern Symbol Add([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string symbolName, SymbolDataType symbolType, int index = 0);

        /// <summary>
        /// Takes its index as a VARIANT, the same way the indexer does.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(4)]
        public virtual extern void Remove([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object index);
    }
}
