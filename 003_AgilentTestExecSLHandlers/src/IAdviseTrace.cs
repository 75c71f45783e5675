/*
 * Dual COM interface through which a handler is told whether tracing is turned on or off.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Handlers
{
	/// <summary>
	/// Summary description for IAdviseTrace.
	/// </summary>
	[Guid("1ACAD946-6617-4c1f-9FBC-D9887DE49DBC"), InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface IAdviseTrace
	{
		void AdviseTrace(bool bTracingEnabled);
	}
}
