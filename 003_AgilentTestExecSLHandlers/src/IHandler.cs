/*
 * Base dual COM interface of the handler family, taking a module and a parameter block for
 * initialization and for parameter declaration.
 */
using System;
using System.Runtime.InteropServices;
using Agilent.TestExecSL.Interop.tcobjects;

namespace Agilent.TestExecSL.Handlers
{
	/// <summary>
	/// Summary description for IHandler.
	/// </summary>
	[Guid("6E653BF6-7DF7-4bdf-9FA4-63D4706C1338"), InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface IHandler
	{
		/// <summary>
		/// Both arguments are marshaled as IDispatch pointers.
		/// </summary>
		void Init([MarshalAs(UnmanagedType.IDispatch)]TCModule module, [MarshalAs(UnmanagedType.IDispatch)]TCParameters parameterBlock);
		void Close();
		ulong Reset();
		void DeclareParms([MarshalAs(UnmanagedType.IDispatch)]TCModule module, [MarshalAs(UnmanagedType.IDispatch)]TCParameters parameterBlock);

	}
}
