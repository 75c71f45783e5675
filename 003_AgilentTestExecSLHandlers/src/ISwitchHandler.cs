/*
 * Declares the switch-handler COM interfaces: ISwitchHandler declares nodes and gets or sets an
 * element's position by ID, and ISwitchHandlerEx adds a check of whether a position is set.
 */
using System;
using System.Runtime.InteropServices;
using Agilent.TestExecSL.Interop.tcobjects;

namespace Agilent.TestExecSL.Handlers
{
	/// <summary>
	/// Summary description for ISwitchHandler.
	/// </summary>
	[Guid("5B9E72BE-973F-46dd-8506-CC244FBE5083"), InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface ISwitchHandler
	{
		void DeclareNodes([MarshalAs(UnmanagedType.IDispatch)]TCModule module, [MarshalAs(UnmanagedType.IDispatch)]TCParameters parameterBlock);
		ushort GetPosition(ushort idElement);
		uint SetPosition(ushort idElement, ushort idPosition);
	}
	/// <summary>
	/// Its own interface ID lets COM clients query for the extended version separately from
	/// ISwitchHandler.
	/// </summary>
	[Guid("F91762E0-3B57-4594-9996-85BC19715218"), InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface ISwitchHandlerEx : ISwitchHandler
	{
		bool IsPositionSet(ushort idElement);
	}
}
