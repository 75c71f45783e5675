/*
 * Exposes the action calls of utacore.dll to managed code as static methods that take a
 * CyreLinAction, unwrap its Handle, call the matching StdCall export and wrap the result. Returned
 * pointers become CyreLinParm or CyreLinParmBlock objects, or null when the export returns a zero
 * pointer. Returned ANSI string pointers are copied into managed strings. The name-based ParmGet
 * chains the index lookup into the index-based ParmGet, so a lookup by name costs two native
 * calls.
 */
using System;
using System.Runtime.InteropServices;

/// <summary>
/// Interop
/// </summary>
namespace Agilent.TestExecSL.CInterop
{
    /// <summary>
    /// .NET wrapper interop methods for UtaAction.cs
    /// </summary>
	public class Action
	{
		[DllImport("utacore.dll", EntryPoint = "_UtaActionGetActionEntryName@8", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr NameGet(IntPtr handle, int index);

		[DllImport("utacore.dll", EntryPoint = "_UtaActionGetActualParmBlock@8", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr ParmBlockGet(IntPtr handle, int index);

		[DllImport("utacore.dll", EntryPoint = "_UtaActionSetActualParmBlock@12", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern void ParmBlockSet(IntPtr actionHandle, IntPtr parmblockHandle, int index);

		[DllImport("utacore.dll", EntryPoint = "_UtaActionGetParmCount@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int ParmCount(IntPtr hAction);

		[DllImport("utacore.dll", EntryPoint = "_UtaActionFindParmId@8", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int ParmIndexGet(IntPtr handle, string name);

		[DllImport("utacore.dll", EntryPoint = "_UtaActionGetParm@12", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr ParmGet(IntPtr handle, int index, bool readOnly);

		[DllImport("utacore.dll", EntryPoint = "_UtaActionGetParmName@8", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr ParmNameGet(IntPtr handle, int index);

		[DllImport("utacore.dll", EntryPoint = "_UtaActionGetParmTypeName@8", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr ParmTypeGet(IntPtr handle, int index);

		/// <summary>
		/// Copies the ANSI string the export returns into a managed string; a zero pointer yields
		/// null from Marshal.PtrToStringAnsi.
		/// </summary>
		public static string NameGet(CyreLinAction handle, int index)
		{
			IntPtr namePtr = NameGet(handle.Handle, index);
			return Marshal.PtrToStringAnsi(namePtr);
		}

		/// <summary>
		/// A zero handle from the export becomes null instead of a wrapper around zero.
		/// </summary>
		public static CyreLinParmBlock ParmBlockGet(CyreLinAction handle, int index)
		{
			IntPtr parmBlockHandle = ParmBlockGet(handle.Handle, index);
			if (parmBlockHandle == IntPtr.Zero)
			{
				return null;
			}
			return new CyreLinParmBlock(parmBlockHandle);
		}

		/// <summary>
		/// Dereferences both wrappers for their Handle, so a null action or a null block throws
		/// NullReferenceException before any native call.
		/// </summary>
		public static void ParmBlockSet(CyreLinAction actionHandle, CyreLinParmBlock parmblockHandle, int index)
		{
			ParmBlockSet(actionHandle.Handle, parmblockHandle.Handle, index);
		}

		public static int ParmCount(CyreLinAction handle)
		{
			return ParmCount(handle.Handle);
		}

		public static int ParmIndexGet(CyreLinAction handle, string name)
		{
			return ParmIndexGet(handle.Handle, name);
		}

		/// <summary>
		/// readOnly is forwarded unchanged to the export, and a zero parameter handle comes back as
		/// null.
		/// </summary>
		public static CyreLinParm ParmGet(CyreLinAction handle, int index, bool readOnly)
		{
			IntPtr parmHandle = ParmGet(handle.Handle, index, readOnly);
			if (parmHandle == IntPtr.Zero)
			{
				return null;
			}
			return new CyreLinParm(parmHandle);
		}

		/// <summary>
		/// Looks up the index by name first; an index of 0 from that lookup is treated as not found
		/// and returns null without calling the export a second time.
		/// </summary>
		public static CyreLinParm ParmGet(CyreLinAction handle, string name, bool readOnly)
		{
			int index = ParmIndexGet(handle.Handle, name);
			if (index == 0)
			{
				return null;
			}
			return ParmGet(handle, index, readOnly);
		}

		public static string ParmNameGet(CyreLinAction handle, int index)
		{
			IntPtr namePtr = ParmNameGet(handle.Handle, index);
			return Marshal.PtrToStringAnsi(namePtr);
		}

		/// <summary>
		/// Reads the type name as an ANSI string and maps it through Data.DataTypeFromUtaTypeString
		/// to a Data.Types value.
		/// </summary>
		public static Data.Types ParmTypeGet(CyreLinAction handle, int index)
		{
			IntPtr typePtr = ParmTypeGet(handle.Handle, index);
			string typeName = Marshal.PtrToStringAnsi(typePtr);
			return Data.DataTypeFromUtaTypeString(typeName);
		}
	}
}
