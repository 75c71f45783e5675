/*
 * Drives the plain hardware handler through IHandler in order: declare parameters, init, print
 * Reset's result, close.
 */
using System;
using Agilent.TestExecSL.Handlers;
using Agilent.TestExecSL.Interop.tcobjects;

namespace Host
{
	static partial class Program
	{
		/// <summary>HardwareHandler: inits, declares, resets and closes the plain hardware handler.</summary>
		static void HardwareHandler(string[] args)
		{
			IHandler handler = new HardwareHandler();
			var module = new TCModule("Hw1");
			var block = new TCParameters();
			handler.DeclareParms(module, block);
			// Init gets the same module and block that DeclareParms was given.
			handler.Init(module, block);
			Console.WriteLine("Reset: " + handler.Reset());
			handler.Close();
		}
	}
}
