/*
 * Wraps two native utacore.dll calls for measurement definitions. Find looks a definition up by
 * name and wraps the pointer it gets back in a CyreLinMeasDef. LibraryNameGet takes that wrapper
 * and reads its library name as a managed string.
 */
using System;
using System.Runtime.InteropServices;
using System.Security;
using System.Security.Permissions;

namespace Agilent.TestExecSL.CInterop
{
    /// <summary>Interop action registry.</summary>
    public class ActionRegistry
    {
        /// <summary>6.1</summary>
        [DllImport("utacore.dll", EntryPoint = "_UtaMDefRegFindMeasDef@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern IntPtr FindMDef(string name, bool matchCase);

        /// <summary>6.2</summary>
        [DllImport("utacore.dll", EntryPoint = "_UtaMDefGetLibraryName@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern IntPtr LibraryNameGet(IntPtr handle);

        /// <summary>6.1</summary>
        static public CyreLinMeasDef Find(String name, bool matchCase)
        {
            IntPtr local = FindMDef(name, matchCase);
            // A zero pointer is handed back as null rather than as an empty wrapper, so callers
            // must test the result for null.
            if (local == IntPtr.Zero)
            {
                return null;
            }
            return new CyreLinMeasDef(local);
        }

        /// <summary>6.2</summary>
        static public String LibraryNameGet(CyreLinMeasDef handle)
        {
            IntPtr local = LibraryNameGet(handle.Handle);
            // PtrToStringAnsi copies the native text up to its terminator and returns null for a
            // zero pointer; the native buffer is not freed here.
            return Marshal.PtrToStringAnsi(local);
        }
    }
}
