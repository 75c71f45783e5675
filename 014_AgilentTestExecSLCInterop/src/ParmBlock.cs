/*
 * Wraps the native parameter-block functions of utacore.dll as static methods that take and return
 * CyreLinParmBlock and CyreLinParm objects instead of raw pointers. Each public method unwraps its
 * arguments through their Handle property and calls the private extern of the same name. Where the
 * native call returns a parameter pointer, the method wraps it and turns a zero pointer into null.
 * A block comes from Create and is passed back into the later calls, and the class keeps no state
 * of its own.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.CInterop
{
    public class ParmBlock
    {
        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint="_UtaPbDefCreate@0")]
        private static extern IntPtr ParmBlockCreate();

        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaPbDefFindId@8")]

        private static extern int ParmIdGet(IntPtr handle, [MarshalAs(UnmanagedType.LPStr)] string name);

        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaPbDefGetParmName@8")]
        private static extern IntPtr ParmNameGet(IntPtr handle, int index);

        /// <summary>
        /// Lookup by name and lookup by index share the name ParmGet, and the parameter types pick
        /// the entry point; the public overloads below, which take CyreLinParmBlock, are chosen by
        /// the same rule.
        /// </summary>
        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaPbDefFindParm@8")]
        private static extern IntPtr ParmGet(IntPtr handle, [MarshalAs(UnmanagedType.LPStr)] string name);

        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaPbDefGetParm@8")]
        private static extern IntPtr ParmGet(IntPtr handle, int index);

        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaPbDefSetParm@8")]
        private static extern Int32 ParmSet(IntPtr parmblockHandle, IntPtr parmHandle);

        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaPbDefGetSize@4")]
        private static extern int ParmCountGet(IntPtr handle);

        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaPbDefAddParm@8")]
        private static extern int ParmAdd(IntPtr parmblockHandle, IntPtr parmHandle);

        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaPbDefInsertParmAt@12")]
        private static extern int ParmInsert(IntPtr handle, int index, IntPtr parmHandle);

        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaPbDefRemoveParm@8")]
        private static extern IntPtr ParmRemove(IntPtr handle, [MarshalAs(UnmanagedType.LPStr)] string name);

        [DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaPbDefRemoveParmId@8")]
        private static extern IntPtr ParmRemove(IntPtr handle, int index);

        public static CyreLinParmBlock Create()
        {
            return new CyreLinParmBlock( ParmBlockCreate() );
        }

        /// <summary>
        /// MarshalAs on a managed method's parameter has no effect on C# callers; the ANSI
        /// conversion happens only when the string reaches the private extern.
        /// </summary>
        public static int ParmIdGet(CyreLinParmBlock handle, [MarshalAs(UnmanagedType.LPStr)] string name)
        {
            return ParmIdGet(handle.Handle, name);
        }

        public static String ParmNameGet(CyreLinParmBlock handle, int index)
        {
            // Marshal.PtrToStringAnsi returns null for a zero pointer, so a zero result from the
            // native call gives null rather than an exception.
            IntPtr ptr = ParmNameGet(handle.Handle, index);
            return Marshal.PtrToStringAnsi(ptr);
        }

        public static CyreLinParm ParmGet(CyreLinParmBlock handle, [MarshalAs(UnmanagedType.LPStr)] string name)
        {
            IntPtr ptr = ParmGet(handle.Handle,name);
            if (ptr == IntPtr.Zero) return null;

            return new CyreLinParm(ptr);
        }

        public static CyreLinParm ParmGet(CyreLinParmBlock handle, int index)
        {
            IntPtr ptr = ParmGet(handle.Handle, index);
            if (ptr == IntPtr.Zero) return null;

            return new CyreLinParm(ptr);
        }

        /// <summary>
        /// The native status code is passed through unchanged, here and in ParmAdd and ParmInsert;
        /// nothing checks it or throws on failure.
        /// </summary>
        public static int ParmSet(CyreLinParmBlock parmblockHandle, CyreLinParm parmHandle)
        {
            return ParmSet(parmblockHandle.Handle, parmHandle.Handle);
        }

        public static int ParmCountGet(CyreLinParmBlock handle)
        {
            return ParmCountGet(handle.Handle);
        }

        public static int ParmAdd(CyreLinParmBlock parmblockHandle, CyreLinParm parmHandle)
        {
            return ParmAdd(parmblockHandle.Handle, parmHandle.Handle);
        }

        public static int ParmInsert(CyreLinParmBlock parmblockHandle, int index, CyreLinParm parmHandle)
        {
            return ParmInsert(parmblockHandle.Handle, index, parmHandle.Handle);
        }

        public static CyreLinParm ParmRemove(CyreLinParmBlock handle, [MarshalAs(UnmanagedType.LPStr)] string name)
        {
            // The pointer returned by the native removal is wrapped, or becomes null when zero,
            // the same way ParmGet treats its result.
            IntPtr ptr = ParmRemove(handle.Handle, name);
            if (ptr == IntPtr.Zero) return null;
            return new CyreLinParm(ptr);
        }

        public static CyreLinParm ParmRemove(CyreLinParmBlock handle, int index)
        {
            IntPtr ptr = ParmRemove(handle.Handle, index);
            if (ptr == IntPtr.Zero) return null;
            return new CyreLinParm(ptr);
        }
    }
}
