/*
 * Checks that UseTestExec reads and writes sequence-local symbols in the engine by name and type,
 * and that it polls the engine's abort flag. The tests declare the symbols directly on the engine
 * first. The Set calls return 1 on success and 0 when the symbol is missing.
 */
using System;
using System.Diagnostics;
using System.Threading;
using DotNetExamples;
using UtaNative;
using Xunit;

namespace Parts.Tests
{
	public class UseTestExecTests
	{
		[Fact]
		public void SequenceLocalsAreWrittenAndReadThroughTheEngine()
		{
			Engine.DeclareSymbol("SequenceLocals", "UteCount", "Int32");
			Engine.DeclareSymbol("SequenceLocals", "UteVolts", "Real64");
			Engine.DeclareSymbol("SequenceLocals", "UteSerial", "String");
			var u = new UseTestExec();
			Assert.Equal((1, 1, 1), (u.SetInt32Symbol("UteCount", 42), u.SetReal64Symbol("UteVolts", 3.25), u.SetStringSymbol("UteSerial", "SN-7")));
			// Lookup by name ignores case.
			Assert.Equal(42, u.GetInt32Symbol("utecount"));
			Assert.Equal(3.25, u.GetReal64Symbol("UteVolts"));
			Assert.Equal("SN-7", u.GetStringSymbol("UteSerial"));
		}

		[Fact]
		public void MissingSymbolGivesZeroOrEmptyAndIsNotWritten()
		{
			var u = new UseTestExec();
			Assert.Equal((0, 0.0, ""), (u.GetInt32Symbol("UteNone"), u.GetReal64Symbol("UteNone"), u.GetStringSymbol("UteNone")));
			Assert.Equal((0, 0, 0), (u.SetInt32Symbol("UteNone", 1), u.SetReal64Symbol("UteNone", 1), u.SetStringSymbol("UteNone", "x")));
		}

		[Fact]
		public void SymbolOfAnotherTypeThrows()
		{
			Engine.DeclareSymbol("SequenceLocals", "UteText", "String");
			var u = new UseTestExec();
			// Using a String symbol as a number throws exactly Exception, since Assert.Throws
			// requires the exact type.
			Assert.Throws<Exception>(() => u.GetInt32Symbol("UteText"));
			Assert.Throws<Exception>(() => u.SetReal64Symbol("UteText", 1));
			// A String symbol that was never written reads as an empty string.
			Assert.Equal("", u.GetStringSymbol("UteText"));
		}

		[Fact]
		public void PollTillAbortReturnsOnceTheOperatorAborts()
		{
			var watch = Stopwatch.StartNew();
			try
			{
				// A thread-pool timer raises the abort flag after 300 ms while PollTillAbort
				// blocks; the call returns 1 once it sees the flag.
				using (new Timer(_ => Engine.SetOperatorAbort(true), null, 300, Timeout.Infinite))
					Assert.Equal(1, new UseTestExec().PollTillAbort(10));
				// Testing for 250 rather than 300 leaves slack for timer resolution.
				Assert.True(watch.ElapsedMilliseconds >= 250);
			}
			finally
			{
				// The abort flag belongs to the whole engine, so it is cleared for the tests that
				// follow.
				Engine.SetOperatorAbort(false);
			}
		}
	}
}
