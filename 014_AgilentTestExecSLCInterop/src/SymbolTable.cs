/*
 * Exposes the native table registry of utacore.dll: counting and fetching tables, finding one by
 * name, reading a table's name, and looking up a symbol inside a named table. Tables come back as
 * CyreLinParmBlock wrappers and symbols as CyreLinData or CyreLinParm, with any zero pointer
 * mapped to null. Nothing is cached, so each call goes to the native registry again.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.CInterop
{
    public class SymbolTable
    {
        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaTableRegGetSize@0")]
        private static extern int CountGetUta();

        /// <summary>
        /// UnmanagedType.Bool sends matchCase as a 4-byte Win32 BOOL, which with the 4-byte string
        /// pointer gives the 8 bytes in the entry name.
        /// </summary>
        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaTableRegFindTable@8")]
        private static extern IntPtr FindUta([MarshalAs(UnmanagedType.LPStr)] string name,[MarshalAs(UnmanagedType.Bool)]  bool matchCase);

        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaTableRegGetTable@4")]
        private static extern IntPtr GetUta(int index);

        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaTableGetName@4")]
        private static extern IntPtr NameGet(IntPtr handle);

        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaTableRegFindData@16")]
        private static extern IntPtr DataFindUta(
            [MarshalAs(UnmanagedType.LPStr)] string symbolName,
            [MarshalAs(UnmanagedType.Bool)]  bool symbolMatchCase,
            [MarshalAs(UnmanagedType.LPStr)] string tableName,
            [MarshalAs(UnmanagedType.Bool)]  bool tableMatchCase);

        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaTableRegFindParm@16")]
        private static extern IntPtr ParmFindUta(
            [MarshalAs(UnmanagedType.LPStr)] string symbolName,
            [MarshalAs(UnmanagedType.Bool)]  bool symbolMatchCase,
            [MarshalAs(UnmanagedType.LPStr)] string tableName,
            [MarshalAs(UnmanagedType.Bool)]  bool tableMatchCase);

        /// <summary>
        /// Together with Get, this lets a caller walk the registry by reading the count, fetching
        /// each table by index and calling NameGet on it; the index range the native side accepts
        /// is not checked here.
        /// </summary>
        public static int CountGet()
        {
            return CountGetUta();
        }

        /// <summary>
        /// A registry table is returned as a CyreLinParmBlock wrapper, so the ParmBlock methods apply
        /// to it. A zero pointer means no match and yields null.
        /// </summary>
        public static CyreLinParmBlock Find(string name, bool matchCase)
        {
            IntPtr resPtr = FindUta(name, matchCase);
            if (resPtr == IntPtr.Zero) return null;

            return new CyreLinParmBlock(resPtr);
        }

        public static CyreLinParmBlock Get(int index)
        {
            IntPtr resPtr = GetUta(index);
            if (resPtr == IntPtr.Zero) return null;

            return new CyreLinParmBlock(resPtr);
        }

        public static string NameGet(CyreLinParmBlock handle)
        {
            // A table from Find or Get is passed back through its Handle, and PtrToStringAnsi
            // turns a zero name pointer into null.
            IntPtr resPtr = NameGet(handle.Handle);
            return Marshal.PtrToStringAnsi(resPtr);
        }

        /// <summary>
        /// The MarshalAs attributes on this managed signature do not affect callers; marshaling
        /// happens only in DataFindUta.
        /// </summary>
        public static CyreLinData DataFind(
            [MarshalAs(UnmanagedType.LPStr)] string symbolName,
            [MarshalAs(UnmanagedType.Bool)]  bool symbolMatchCase,
            [MarshalAs(UnmanagedType.LPStr)] string tableName,
            [MarshalAs(UnmanagedType.Bool)]  bool tableMatchCase)
        {
            // The four arguments go in order to the native lookup, and each name has its own case
            // flag.
            IntPtr resPtr = DataFindUta(symbolName, symbolMatchCase, tableName, tableMatchCase);
            if (resPtr == IntPtr.Zero) return null;

            return new CyreLinData(resPtr);
        }

        /// <summary>
        /// This matches DataFind except that it calls the parameter lookup and wraps the result as
        /// CyreLinParm. Null means either the symbol or the table was not found.
        /// </summary>
        public static CyreLinParm ParmFind(string symbolName, bool symbolMatchCase, string tableName, bool tableMatchCase)
        {
            IntPtr resPtr = ParmFindUta(symbolName, symbolMatchCase, tableName, tableMatchCase);
            if (resPtr == IntPtr.Zero) return null;

            return new CyreLinParm(resPtr);
        }
    }
}
