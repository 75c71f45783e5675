/*
 * Gives managed code a COM-created collection of RegisteredUUT objects, with a count and an
 * indexer. Every member is extern, so the runtime forwards each call to the COM object behind the
 * class and no managed logic runs.
 */
namespace DorveTor
{
    [global::System.Runtime.InteropServices.ComImport()]
    [global::System.Runtime.InteropServices.GuidAttribute("6526F4B8-3468-11D1-B7F6-080009EBC1F8")]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    public class RegisteredUUTsClass : IRegisteredUUTs, RegisteredUUTs
    {
        public virtual extern int Count { get; }

        /// <summary>
        /// DispId 0 makes this indexer the default member for late-bound callers. The index is
        /// marshaled as a VARIANT, so whatever type the caller boxes is what the COM side receives.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(0)]
        public virtual extern RegisteredUUT this[[global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object index]
        {
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
    }
}
