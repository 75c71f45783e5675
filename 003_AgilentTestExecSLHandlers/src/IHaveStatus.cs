/*
 * Dual COM interface for declaring status items and reading one of them.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Handlers
{
	/// <summary>
	/// Summary description for IHaveStatus.
	/// </summary>
	[Guid("49315F83-97F2-40bb-8B66-20D70CD5570C"), InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface IHaveStatus
	{
		void DeclareStatus();
		/// <summary>
		/// buffer is passed by ref, so the status text comes back to the caller through it.
		/// </summary>
		void GetStatus(ushort idStatus, ref System.String buffer, int bufferSize);
	}
}
