/*
 * Read-only COM collection of registered UUTs, shaped like the test plan collection: Count plus a
 * default indexer that returns RegisteredUUT interface pointers.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DorveTor
{
    [Guid("6526F4B6-3468-11D1-B7F6-080009EBC1F8")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDual)]
    [ComImport]
    public interface IRegisteredUUTs
    {
        // Properties that the programs read and write.
        int Count { get; }

        /// <summary>
        /// The object index becomes a VARIANT, so one signature accepts any value the caller boxes;
        /// the COM object decides which kinds it accepts.
        /// </summary>
        [DispId(0)]
        RegisteredUUT this[[MarshalAs(UnmanagedType.Struct)] object index]
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
        }
    }
}
