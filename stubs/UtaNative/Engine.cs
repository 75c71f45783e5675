// Replaces the engine's side of its native C API for a host: the stand-in-only calls of
// libUtaNative.so (UtaNative.c) that declare what the engine would hold. No part of the engine's API.
using System;
using System.Runtime.InteropServices;

namespace UtaNative
{
	public static class Engine
	{
		const string Lib = "libUtaNative.so";

		/// <summary>Declares a symbol (type "Int32", "Real64", "String", …) in a named table, e.g. "SequenceLocals".</summary>
		[DllImport(Lib, EntryPoint = "UtaStandInDeclareSymbol")]
		public static extern IntPtr DeclareSymbol(string table, string name, string type);

		/// <summary>Adds a selector (variant) to the loaded testplan's list.</summary>
		[DllImport(Lib, EntryPoint = "UtaStandInAddSelector")]
		public static extern void AddSelector(string name);

		/// <summary>Declares a hardware module; its handle is what the engine hands a handler.</summary>
		[DllImport(Lib, EntryPoint = "UtaStandInDeclareModule")]
		public static extern IntPtr DeclareModule(string name);

		/// <summary>Finds or makes the search-path layer of that type in the category of that type.</summary>
		[DllImport(Lib, EntryPoint = "UtaStandInDeclareLayer")]
		public static extern IntPtr DeclareLayer(int categoryType, int layerType);

		/// <summary>Appends a directory to a search-path layer.</summary>
		[DllImport(Lib, EntryPoint = "UtaFPathLayerAddDir")]
		public static extern void AddLayerDir(IntPtr layer, string directory);

		/// <summary>Sets or clears the operator-abort flag.</summary>
		[DllImport(Lib, EntryPoint = "UtaStandInSetOperatorAbort")]
		public static extern void SetOperatorAbort(bool abort);

		[DllImport(Lib)]
		static extern int UtaStandInReportMsgCount();

		[DllImport(Lib)]
		static extern IntPtr UtaStandInReportMsgAt(int index);

		/// <summary>The report messages sent so far, oldest first.</summary>
		public static string[] ReportMessages()
		{
			var messages = new string[UtaStandInReportMsgCount()];
			for (int i = 0; i < messages.Length; i++)
				messages[i] = Marshal.PtrToStringAnsi(UtaStandInReportMsgAt(i));
			return messages;
		}
	}
}
