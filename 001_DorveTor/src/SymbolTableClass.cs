/*
 * Wraps a COM symbol table that has a name and a Symbols collection and can be saved or released.
 * It also implements ISymbolTableDeprecated explicitly. As a result, FilePath, Description, a
 * writable Symbols and a second Save are reachable only after casting to that interface. The
 * public and explicit Name and Symbols members are separate extern entries, each bound to its own
 * interface.
 */
namespace DorveTor
{
    [global::System.Runtime.InteropServices.ComImport()]
    [global::System.Runtime.InteropServices.GuidAttribute("A6AFA902-3E97-11D1-B7F8-080009EBC1F8")]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    public class SymbolTableClass : ISymbolTable, SymbolTable, ISymbolTableDeprecated
    {
        public virtual extern string Name { get; set; }
        public virtual extern Symbols Symbols { get; }

        /// <summary>
        /// ReleaseTable and Save carry dispatch IDs 5 and 6, while Release below carries none.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(5)]
        public virtual extern void ReleaseTable();

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(6)]
        public virtual extern void Save();

        /// <summary>
        /// This is an explicit implementation, so a SymbolTableClass reference cannot see FilePath
        /// without a cast to ISymbolTableDeprecated.
        /// </summary>
        extern string ISymbolTableDeprecated.FilePath
        {
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }

        extern string ISymbolTableDeprecated.Name
        {
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }

        /// <summary>
        /// Unlike the public Symbols, which is get-only, this explicit version also has a setter.
        /// </summary>
        extern Symbols ISymbolTableDeprecated.Symbols
        {
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }

        /// <summary>
        /// Description is exposed only here, through the deprecated interface, and it is both
        /// readable and writable.
        /// </summary>
        extern Description ISymbolTableDeprecated.Description
        {
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Release();

        /// <summary>
        /// This is a second Save bound to the deprecated interface. Calling Save on a
        /// SymbolTableClass variable picks the public one with DispId 6.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        extern void ISymbolTableDeprecated.Save();
    }
}
