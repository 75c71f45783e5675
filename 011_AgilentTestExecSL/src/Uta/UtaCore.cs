/*
 * Declares calls into utacore.dll that find a table by name and walk a path registry from category
 * to layer to its directories, each returned handle feeding the next call. Native strings come
 * back as pointers, which two wrappers turn into managed ANSI strings.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Uta
{
	/// <summary>
	/// Summary description for UtaCore.
	/// </summary>
	internal class UtaCore
	{
		[DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaTableRegFindTable@8")]
		internal static extern IntPtr UtaTableRegFindTable(string tableName, bool bMatchCase);

		[DllImport("utacore.dll", EntryPoint = "_UtaFPathRegFindCategoryByType@4")]

		internal static extern IntPtr UtaFPathRegFindCategoryByType(int type);

		[DllImport("utacore.dll", EntryPoint = "_UtaFPathCategoryFindLayerByType@8")]

		internal static extern IntPtr UtaFPathCategoryFindLayerByType(IntPtr hCategory,
																	  int type);
		
		[DllImport("utacore.dll", EntryPoint = "_UtaFPathLayerGetSize@4")]
		internal static extern int UtaFPathLayerGetSize(IntPtr hLayer);

		[DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaFPathLayerGetDir@8")]
		private static extern IntPtr _UtaFPathLayerGetDir(IntPtr hLayer, int idDirectory);

		[DllImport("utacore.dll", CharSet = CharSet.Ansi , EntryPoint = "_UtaFPathExpandPath@4")]
		private static extern IntPtr _UtaFPathExpandPath(string path);

		[DllImport("utacore.dll", CharSet = CharSet.Ansi, EntryPoint = "_UtaFPathLayerAddDir@8")]
		internal static extern void UtaFPathLayerAddDir(IntPtr hLayer,
														string directoryName);

		[DllImport("utacore.dll",CharSet=CharSet.Ansi, EntryPoint="_UtaFPathLayerAddHeadDir@8")]
		internal static extern void UtaFPathLayerAddHeadDir(IntPtr hLayer,
															string directoryName);
		internal static string UtaFPathLayerGetDir(IntPtr hLayer,int idDirectory)
		{
			// PtrToStringAnsi yields null for a zero pointer, so callers get null rather than an
			// exception.
			return Marshal.PtrToStringAnsi(_UtaFPathLayerGetDir(hLayer, idDirectory));
		}

		internal static string UtaFPathExpandPath(string path)
		{
			return Marshal.PtrToStringAnsi(_UtaFPathExpandPath(path));
		}
	}
}
