/*
 * Dual COM interface through which a host creates a handler's front panel, sets it active or
 * inactive, and releases it.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Handlers
{
	/// <summary>
	/// Summary description for IExposeFrontPanel.
	/// </summary>
	[Guid("03C9589A-9B29-46ab-B65A-C4147DD18987"), InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface IExposeFrontPanel
	{
		void CreatePanel();
		void AdvisePanelActive(bool active);
		void ReleasePanel();
	}
}
