/*
 * Wraps a read-only COM collection of symbol tables. It has a count and a default indexer but no
 * add or remove.
 */
namespace DorveTor
{
    [global::System.Runtime.InteropServices.ComImport()]
    [global::System.Runtime.InteropServices.GuidAttribute("A6AFA8F9-3E97-11D1-B7F8-080009EBC1F8")]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    public class SymbolTablesClass : ISymbolTables, SymbolTables
    {
        public virtual extern int Count { get; }

        /// <summary>
        /// DispId 0 makes this the default member. Whatever boxed value the caller passes as the
        /// index is sent as a VARIANT.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(0)]
        public virtual extern SymbolTable this[[global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object index]
        {
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
    }
}
