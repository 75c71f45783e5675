/*
 * Runs a shell script through the application action and watches a marker file that the script
 * writes after half a second. This tells whether the program finished, was left running or was
 * killed. Report messages are counted before each call, so only the new ones are checked.
 */
using System;
using System.IO;
using System.Linq;
using System.Threading;
using ExecApplication;
using UtaNative;
using Xunit;

namespace Parts.Tests
{
	public class ExecApplicationTests
	{
		// A program that leaves a marker file after half a second, unless it is killed first.
		static string Program(out string marker)
		{
			string dir = Path.Combine(Path.GetTempPath(), "execapp-" + Guid.NewGuid().ToString("N"));
			Directory.CreateDirectory(dir);
			marker = Path.Combine(dir, "done");
			string script = Path.Combine(dir, "late.sh");
			File.WriteAllText(script, "#!/bin/sh\nsleep 0.5\ntouch \"$1\"\n");
			// The script is made executable so that it can be started directly.
			System.Diagnostics.Process.Start("chmod", "+x " + script).WaitForExit();
			return script;
		}

		[Fact]
		public void WaitsTillTheProgramCompletesWhenNoTimeoutIsSet()
		{
			string script = Program(out string marker);
			// A timeout of 0 waits for completion, so the marker exists on return.
			new executeAppActions().Execute_Application(script, new[] { marker }, false, true, 0, 2);
			Assert.True(File.Exists(marker));
		}

		[Theory]
		[InlineData(1, true, "allows application")]
		[InlineData(2, false, "kill application")]
		[InlineData(0, true, null)]
		public void OnTimeoutLeavesOrKillsTheProgramAndReports(int behavior, bool runsOn, string report)
		{
			string script = Program(out string marker);
			int sent = Engine.ReportMessages().Length;
			// A timeout of 100 returns before the script writes its marker.
			new executeAppActions().Execute_Application(script, new[] { marker }, false, true, 100, behavior);
			Assert.False(File.Exists(marker));
			var messages = Engine.ReportMessages().Skip(sent).ToArray();
			if (report == null)
				Assert.Empty(messages);
			else
				Assert.Contains(report + ": \"" + script + "\"", Assert.Single(messages));
			// Waits past the script's sleep: the marker appears only if the program was left
			// running.
			Thread.Sleep(1500);
			Assert.Equal(runsOn, File.Exists(marker));
		}

		[Fact]
		public void MissingProgramThrows()
		{
			Assert.ThrowsAny<Exception>(() => new executeAppActions().Execute_Application("/nonexistent/program", new string[0], false, true, 0, 0));
		}
	}
}
