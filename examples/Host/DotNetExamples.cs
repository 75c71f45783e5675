using System;
using System.Threading;
using DotNetExamples;
using UtaNative;

namespace Host
{
	static partial class Program
	{
		/// <summary>
		/// UseTestExec INT REAL STRING [ABORT_AFTER_MS]: declares the sequence locals as the engine would,
		/// writes and reads them through the action, then polls until the operator abort comes.
		/// </summary>
		static void UseTestExec(string[] args)
		{
			Engine.DeclareSymbol("SequenceLocals", "Count", "Int32");
			Engine.DeclareSymbol("SequenceLocals", "Volts", "Real64");
			Engine.DeclareSymbol("SequenceLocals", "Serial", "String");
			var action = new UseTestExec();
			action.SetInt32Symbol("Count", int.Parse(args[0]));
			action.SetReal64Symbol("Volts", double.Parse(args[1], System.Globalization.CultureInfo.InvariantCulture));
			action.SetStringSymbol("Serial", args[2]);
			Console.WriteLine("Count = {0}, Volts = {1}, Serial = {2}, Missing = {3}", action.GetInt32Symbol("Count"),
				action.GetReal64Symbol("Volts"), action.GetStringSymbol("Serial"), action.GetInt32Symbol("Missing"));
			using (new Timer(_ => Engine.SetOperatorAbort(true), null, args.Length > 3 ? int.Parse(args[3]) : 500, Timeout.Infinite))
				Console.WriteLine("PollTillAbort returned {0} after the operator abort", action.PollTillAbort(0));
		}
	}
}
