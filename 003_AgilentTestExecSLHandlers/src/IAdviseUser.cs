/*
 * Dual COM interface that gives a handler a user-defined message along with a numeric ID.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Handlers
{
	/// <summary>
	/// Summary description for AdviseUser.
	/// </summary>
	[Guid("2AC4A16F-1D06-4c17-B9C6-E9A89D84165E"), InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface IAdviseUser
	{
		/// <summary>
		/// lID is a C# long, so it crosses COM as a 64-bit integer.
		/// </summary>
		void AdviseUserDefinedMessage(long lID, string message);
	}
}
