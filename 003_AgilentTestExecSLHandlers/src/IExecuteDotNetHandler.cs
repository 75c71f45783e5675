/*
 * Lets COM callers invoke a method through a handler.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Handlers
{
	/// <summary>
	/// Summary description for IExecuteDotNet.
	/// </summary>
	[Guid("510D2E92-550A-4345-A3AE-43F282947833"), InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface IExecuteDotNetHandler
	{
		/// <summary>
		/// Because the argument array is passed by ref, the implementer can hand a changed array
		/// back to the caller.
		/// </summary>
		object ExecuteDotNetMethod(Object pMethodInfo, ref Object[] parameters); 
	}
}
