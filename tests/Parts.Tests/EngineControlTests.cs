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
		private readonly string path = Path.Combine(Path.GetTempPath(), "EngineControlTests" + Guid.NewGuid().ToString("N") + ".tpl");

		public EngineControlTests()
		{
			// As a form's designer code sets up the control.
			((ISupportInitialize)control).BeginInit();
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
			events.Clear();

			Assert.True(control.LoadTestplan(path));
			Assert.Equal(new[] { "BeforeTestplanLoad " + path, "AfterTestplanLoad " + path }, events);
			Assert.Equal(7, control.SymbolTables["TestPlanGlobals"].Symbols["Count"].Value);

			Assert.True(control.UnloadTestplan());
			Assert.Equal("AfterTestplanUnload", events[2]);
		}

		[Fact]
		public void APathWithNoTestplanKeepsTheLoadedOne()
		{
			control.LoadTestplan("");
			control.Testplan.Name = "kept";
			events.Clear();

			Assert.False(control.LoadTestplan(path));
			Assert.Equal(new[] { "BeforeTestplanLoad " + path }, events);
			Assert.Equal("kept", control.Testplan.Name);
		}

		[Fact]
		public void AReferenceSymbolReadsAndWritesTheSymbolItNames()
		{
			control.LoadTestplan("");
			Symbol target = control.SymbolTables["System"].Symbols.Add("UutCount", SymbolDataType.CyreLinInt32);
			Symbol reference = control.SymbolTables["SequenceLocals"].Symbols.Add("Count", SymbolDataType.CyreLinInt32);
			reference.SetReference("UutCount", "System");
			reference.Value = 4;
			Assert.Equal(4, target.Value);
			Assert.True(control.Testplan.Save(path));

			control.LoadTestplan(path);
			control.SymbolTables["System"].Symbols["UutCount"].Value = 5;
			Assert.Equal(5, control.SymbolTables["SequenceLocals"].Symbols["Count"].Value);
		}
	}
}
