/*
 * Extends IHandler with load and unload, activation that takes a shared parameter block, a private
 * parameter block and an instrument object, deactivation, and error reporting.
 */
using System;
using System.Runtime.InteropServices;
using Agilent.TestExecSL.Interop.tcobjects;

namespace Agilent.TestExecSL.Handlers
{
	/// <summary>
	/// Summary description for IHandlerEx.
	/// </summary>
	[Guid("03C4E26D-A72F-472e-A863-35451F6C921A"), InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface IHandlerEx : IHandler
	{
		void Load([MarshalAs(UnmanagedType.IDispatch)]TCModule module);
		void Unload();
		/// <summary>
		/// All four arguments cross COM as IDispatch pointers.
		/// </summary>
		void Activate([MarshalAs(UnmanagedType.IDispatch)]TCModule module, [MarshalAs(UnmanagedType.IDispatch)]TCParameters parmBlock, [MarshalAs(UnmanagedType.IDispatch)]TCInst inst, [MarshalAs(UnmanagedType.IDispatch)]TCParameters privateParmBlock);
		void Deactivate();
		void ErrorMessage(long errorNum, string errorMsg);
	}
}
