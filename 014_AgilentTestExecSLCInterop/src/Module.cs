/*
 * Exposes hardware-module operations from utacore.dll through CyreLinModule wrappers. A module is
 * reached by name through Find, or by position through CountGet and Get. The wrapper is then
 * passed back into the other methods, which read its Handle and hand the raw pointer to the
 * matching native import. Most lookups wrap the returned pointer in a CyreLinModule, CyreLinData,
 * CyreLinInst or CyreLinParmBlock object and turn a zero pointer into null, and NameGet copies
 * native ANSI text into a managed string. DeclareParm pairs a module with a parameter block, such
 * as one obtained from ParmBlockGet.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.CInterop
{
    /// <summary>Interop module.</summary>
    public class Module
    {
        /// <summary>7.1</summary>
        [DllImport("utacore.dll", EntryPoint = "_UtaTopRegFindModule@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern IntPtr FindUta(string name, bool matchCase);

        /// <summary>7.2</summary>
        [DllImport("utacore.dll", EntryPoint = "_UtaHwModDeclareChannel@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static  internal extern ushort UtaHwModDeclareChannel(IntPtr hModule, string channelName);

        /// <summary>7.3</summary>
        [DllImport("utacore.dll", EntryPoint = "_UtaHwModGetChannel@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static  internal extern IntPtr UtaHwModGetChannel(IntPtr hModule, Int32 channelID);

        /// <summary>7.4</summary>
        [DllImport("utacore.dll", EntryPoint = "_UtaHwModDeclareParm@20", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static  internal extern IntPtr UtaHwModDeclareParm(IntPtr hModule,
            IntPtr hPB,
            string name,
            string type,
            string desc);

        /// <summary>7.5</summary>
        [DllImport("utacore.dll", EntryPoint = "_UtaHwModIsChannel@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static  internal extern int UtaHwModIsChannel(IntPtr hModule);

        /// <summary>7.6</summary>
        [DllImport("utacore.dll", EntryPoint = "_UtaHwModGetMasterModule@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static  internal extern IntPtr UtaHwModGetMasterModule(IntPtr hModule);

        /// <summary>7.7</summary>
        [DllImport("utacore.dll", EntryPoint = "_UtaHwModGetName@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static  internal extern IntPtr UtaHwModGetName(IntPtr hModule);

        /// <summary>7.8</summary>
        [DllImport("utacore.dll", EntryPoint = "_UtaHwModGetInst@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static internal extern IntPtr UtaHwModGetInst(IntPtr hModule);

        /// <summary>7.9</summary>
        [DllImport("utacore.dll", EntryPoint = "_UtaTopRegGetModule@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern IntPtr GetUta(Int32 index);

        /// <summary>7.10</summary>
        [DllImport("utacore.dll", EntryPoint = "_UtaTopRegGetModuleCount@0", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Int32 CountGetUta();

        /// <summary>7.12</summary>
        [DllImport("utacore.dll", EntryPoint = "_UtaHwModGetParmBlock@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern IntPtr ParmBlockGet(IntPtr handle);

		/// <summary>7.14</summary>
		[DllImport("utacore.dll", EntryPoint = "_UtaHwModInit@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
		static private extern void Init(IntPtr handle);

		/// <summary>7.15</summary>
		[DllImport("utacore.dll", EntryPoint = "_UtaTopRegGetTopology@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
		static private extern IntPtr TopologyGet(Int32 index);

        /// <summary>7.1</summary>
        static public CyreLinModule Find(string name, bool matchCase)
        {
            // A zero pointer from the native lookup becomes null, so a failed search never
            // produces a wrapper around a zero pointer.
            IntPtr local = FindUta(name, matchCase);
            if (local == IntPtr.Zero)
            {
                return null;
            }
            return new CyreLinModule(local);
        }

        /// <summary>7.2</summary>
        static public UInt16 DeclareChannel(CyreLinModule handle, string channelName)
        {
            // The 16-bit value from the native declaration is returned untouched; no failure value
            // is interpreted here.
            return UtaHwModDeclareChannel(handle.Handle, channelName);
        }

        /// <summary>7.3</summary>
        static public IntPtr ChannelGet(CyreLinModule handle, Int32 channelID)
        {
            // Unlike the other lookups, the raw pointer is returned unwrapped and a zero result is
            // not turned into null, so callers must compare it with IntPtr.Zero themselves.
            return UtaHwModGetChannel(handle.Handle, channelID);
        }

        /// <summary>7.4</summary>
        static public CyreLinData DeclareParm(CyreLinModule handle,
            CyreLinParmBlock parmBlock,
            string parmName,
            string parmType,
            string parmDescription)
        {
            // Both wrappers are dereferenced before the call, so a null module or parameter block
            // throws NullReferenceException; the three strings go out as ANSI text.
            IntPtr local = UtaHwModDeclareParm(handle.Handle,
                parmBlock.Handle,
                parmName,
                parmType,
                parmDescription);
            // A zero result becomes null; any other pointer is wrapped as CyreLinData.
            if (local == IntPtr.Zero)
            {
                return null;
            }
            return new CyreLinData(local);
        }

        /// <summary>7.5</summary>
        static public Boolean IsChannel(CyreLinModule handle)
        {
            // Only an exact 1 counts as a channel: 0 gives false, and so does any other nonzero
            // value, for example 2.
            return UtaHwModIsChannel(handle.Handle) == 1;
        }

        /// <summary>7.6</summary>
        static public CyreLinModule MasterModuleGet(CyreLinModule handle)
        {
            // A zero pointer is returned as null, so the result must be tested before it is used
            // as a module.
            IntPtr local = UtaHwModGetMasterModule(handle.Handle);
            if (local == IntPtr.Zero)
            {
                return null;
            }
            return new CyreLinModule(local);
        }

        /// <summary>7.7</summary>
        static public string NameGet(CyreLinModule handle)
        {
            IntPtr local = UtaHwModGetName(handle.Handle);
            // The native name is copied into a managed string; a zero pointer yields null, and the
            // native buffer is left as is.
            return Marshal.PtrToStringAnsi(local);
        }

        /// <summary>7.8</summary>
        static public CyreLinInst InstrumentGet(CyreLinModule handle)
        {
            // As with the other wrapping lookups, zero maps to null and any other pointer is
            // wrapped in a CyreLinInst.
            IntPtr local = UtaHwModGetInst(handle.Handle);
            if (local == IntPtr.Zero)
            {
                return null;
            }
            return new CyreLinInst(local);
        }

        /// <summary>7.9</summary>
        static public CyreLinModule Get(Int32 index)
        {
            // Works with CountGet for access by position; an index for which the native side
            // returns zero gives null instead of an exception.
            IntPtr local = GetUta(index);
            if (local == IntPtr.Zero)
            {
                return null;
            }
            return new CyreLinModule(local);
        }

        /// <summary>7.10</summary>
        static public Int32 CountGet()
        {
            // The count is read from the native side on every call and is not cached in this
            // class.
            return CountGetUta();
        }

        /// <summary>7.12</summary>
        static public CyreLinParmBlock ParmBlockGet(CyreLinModule handle)
        {
            // The argument type selects the private ParmBlockGet(IntPtr) overload, not this
            // method; a zero result is turned into null.
            IntPtr ret = ParmBlockGet(handle.Handle);
            if (ret == IntPtr.Zero)
            {
                return null;
            }
            return new CyreLinParmBlock(ret);
        }

		/// <summary>7.14</summary>
		static public void Init(CyreLinModule handle)
		{
			// Because handle.Handle is an IntPtr, this calls the private Init(IntPtr) import
			// rather than recursing; nothing is returned, so success cannot be checked here.
			Init(handle.Handle);
		}
	}
}
