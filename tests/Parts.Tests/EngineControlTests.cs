/*
 * Drives the test executive's hosted control on a form. The tests load and unload testplans and
 * check their events, save symbol values, run a .NET action with an in-and-out parameter, and
 * check reference symbols. xUnit makes a new instance for each test, so each gets its own form,
 * control, event log and temp path, and Dispose removes the form and the saved file. Loading ""
 * gives an empty plan to build on.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Windows.Forms;
using AxHPTestExecSL;
using DorveTor;
using Xunit;

namespace Parts.Tests
{
	public class EngineControlTests : IDisposable
	{
		private readonly Form form = new Form();
		private readonly AxTestExecSL control = new AxTestExecSL();
		private readonly List<string> events = new List<string>();
		/// <summary>
		/// A GUID makes the path unique per test instance, so tests that save testplans don't
		/// collide.
		/// </summary>
		private readonly string path = Path.Combine(Path.GetTempPath(), "EngineControlTests" + Guid.NewGuid().ToString("N") + ".tpl");

		public EngineControlTests()
		{
			// As a form's designer code sets up the control.
			((ISupportInitialize)control).BeginInit();
			// The control is added between BeginInit and EndInit, in the order designer code uses.
			form.Controls.Add(control);
			((ISupportInitialize)control).EndInit();
			control.BeforeTestplanLoad += (s, e) => events.Add("BeforeTestplanLoad " + e.path);
			control.AfterTestplanLoad += (s, e) => events.Add("AfterTestplanLoad " + e.path);
			control.AfterTestplanUnload += (s, e) => events.Add("AfterTestplanUnload");
		}

		public void Dispose()
		{
			form.Dispose();
			File.Delete(path);
		}

		[Fact]
		public void LoadsATestplanAndUnloadsIt()
		{
			Assert.True(control.LoadTestplan(""));
			control.SymbolTables["TestPlanGlobals"].Symbols.Add("Count", SymbolDataType.CyreLinInt32).Value = 7;
			Assert.True(control.Testplan.Save(path));
			// Events from the first load are cleared, so only the reload's events are checked.
			events.Clear();

			Assert.True(control.LoadTestplan(path));
			Assert.Equal(new[] { "BeforeTestplanLoad " + path, "AfterTestplanLoad " + path }, events);
			Assert.Equal(7, control.SymbolTables["TestPlanGlobals"].Symbols["Count"].Value);

			Assert.True(control.UnloadTestplan());
			// Unloading adds a third event after the two load events.
			Assert.Equal("AfterTestplanUnload", events[2]);
		}

		[Fact]
		public void APathWithNoTestplanKeepsTheLoadedOne()
		{
			control.LoadTestplan("");
			control.Testplan.Name = "kept";
			events.Clear();

			// Nothing was saved to this path, so the load fails after BeforeTestplanLoad and the
			// loaded plan stays.
			Assert.False(control.LoadTestplan(path));
			Assert.Equal(new[] { "BeforeTestplanLoad " + path }, events);
			Assert.Equal("kept", control.Testplan.Name);
		}

		[Fact]
		public void ADotNetParameterThatIsInAndOutKeepsTheValueGiven()
		{
			string dir = Path.Combine(Path.GetTempPath(), "EngineControlTests" + Guid.NewGuid().ToString("N"));
			Directory.CreateDirectory(dir);
			// The action declares SomeTypes with three by-reference parameters as inputs and names
			// x again as an output.
			File.WriteAllText(Path.Combine(dir, "InOut.actions"), "<Actions><Action Name='Some Types Ref' Assembly='" + typeof(DotNetExamples.Simple).Assembly.Location +
				"' Type='DotNetExamples.Simple' Method='SomeTypes (Int32&amp; x, Double&amp; y, String&amp; msg) As Int32'>" +
				"<In Name='x' Type='1'/><In Name='y' Type='2'/><In Name='msg' Type='3'/><Out Name='x' Type='1'/></Action></Actions>");
			control.LoadTestplan("");
			((TestExecSLEngine.EngPlan)control.Testplan).PathCategories.Item((int)PathCategory.ActionDefCat).Add(dir);
			DorveTor.Action action = control.Testplan.Statements.Add(0, "test InOut").Actions.Add(0, "Some Types Ref");
			action.Symbols["x"].Value = 9;
			action.Symbols["y"].Value = 1.5;
			action.Symbols["msg"].Value = "m";
			// x must be exactly 10 to pass: SomeTypes turns the given 9 into 9 + 1 = 10 and writes
			// it back into x.
			Limit limit = action.Limits.Add("x", LimitType.LimitMinMax);
			limit.Symbols["Minimum"].Value = 10;
			limit.Symbols["Maximum"].Value = 10;

			// Simple's trace file goes to the working directory of the action domain's first Simple.
			string cwd = Environment.CurrentDirectory;
			Environment.CurrentDirectory = dir;
			try { control.Testplan.Run(); Application.DoEvents(); }
			finally { Environment.CurrentDirectory = cwd; Directory.Delete(dir, true); }
			Assert.Equal(TestplanState.TestplanPassed, (TestplanState)control.Testplan.State);
		}

		[Fact]
		public void AReferenceSymbolReadsAndWritesTheSymbolItNames()
		{
			control.LoadTestplan("");
			Symbol target = control.SymbolTables["System"].Symbols.Add("UutCount", SymbolDataType.CyreLinInt32);
			Symbol reference = control.SymbolTables["SequenceLocals"].Symbols.Add("Count", SymbolDataType.CyreLinInt32);
			// Count now refers to UutCount in the System table, so writing 4 through it sets the
			// target.
			reference.SetReference("UutCount", "System");
			reference.Value = 4;
			Assert.Equal(4, target.Value);
			Assert.True(control.Testplan.Save(path));

			// The reference survives saving and reloading: a later write to UutCount shows through
			// Count.
			control.LoadTestplan(path);
			control.SymbolTables["System"].Symbols["UutCount"].Value = 5;
			Assert.Equal(5, control.SymbolTables["SequenceLocals"].Symbols["Count"].Value);
		}
	}
}
