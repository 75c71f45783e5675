/*
 * Provides a COM-visible IHandler whose members do nothing; with ClassInterfaceType.None no class
 * interface is generated, so callers reach it through IHandler.
 */
using System;
using System.Runtime.InteropServices;
using Agilent.TestExecSL.Interop.tcobjects;
namespace Agilent.TestExecSL.Handlers
{
	/// <summary>
	/// Summary description for HardwareHandler.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None), Guid("B1028A4E-8FD3-49dd-8952-ECE367E74842")]
	public class HardwareHandler : IHandler
	{
		#region BEGIN WIZARD CODE

		public void Init(TCModule module, TCParameters parameterBlock)
		{}

		public void Close()
		{}

		public ulong Reset()
		{
			// The class holds no state, so zero is returned on every call.
			return 0ul;
		}

        #endregion

		public void DeclareParms(TCModule module, TCParameters parameterBlock)
		{
		}
	}
}
