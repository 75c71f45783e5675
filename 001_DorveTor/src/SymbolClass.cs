/*
 * Wraps one COM symbol with a name, a VARIANT value, a SymbolDataType, a description, and
 * reference data that is read back through IsReference, ReferenceName and ReferenceTable.
 */
namespace DorveTor
{
    [global::System.Runtime.InteropServices.ComImport()]
    [global::System.Runtime.InteropServices.GuidAttribute("A6AFA912-3E97-11D1-B7F8-080009EBC1F8")]
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class SymbolClass : ISymbol, Symbol
    {
        public virtual extern Description Description { get; }
        public virtual extern bool IsReference { get; }
        public virtual extern string Name { get; set; }
        public virtual extern string ReferenceName { get; }
        public virtual extern string ReferenceTable { get; }
        public virtual extern SymbolDataType TypeEnum { get; }
        public virtual extern object Value { get; set; }

        /// <summary>
        /// This is the only writer for the reference data. It sets refName and tableName together,
        /// because the three reference properties above are get-only.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(7)]
        public virtual extern void SetReference([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string refName, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string tableName);
    }
}
