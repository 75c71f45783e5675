using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Handlers
{
	/// <summary>
	/// Summary description for AdviseMonitor.
	/// </summary>
	[Guid("3C258F4B-2A23-49c8-AF36-94DA8E546286"), InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface IAdviseMonitor
	{
		/// <summary>
		/// Called by the host to let the handler add its own monitoring hooks.
		/// </summary>
		void AdviseMonitor();
	}
}
