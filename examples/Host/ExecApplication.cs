using System;
using System.Linq;
using ExecApplication;
using UtaNative;

namespace Host
{
	static partial class Program
	{
		/// <summary>
		/// Execute_Application FILE TIMEOUT_MS TIMEOUT_BEHAVIOR [ARGS…]: runs the action (waiting for the
		/// program when the timeout is 0) and prints the report messages it sent.
		/// </summary>
		static void Execute_Application(string[] args)
		{
			new executeAppActions().Execute_Application(args[0], args.Skip(3).ToArray(), false, true, int.Parse(args[1]), int.Parse(args[2]));
			Console.WriteLine("Execute_Application returned; report messages: " + string.Concat(Engine.ReportMessages()));
		}
	}
}
