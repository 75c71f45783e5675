// Part of the engine stand-in (stubs/TestExecSLEngine): what the control does for 015's jobs, which
// build, save, list and run example testplans. For them the control serves the editing object model
// (EngPlan and the Eng* objects: sequences of their own, variants, symbol references, calls, loops,
// saved tests, sequence libraries, action definitions). Which model the control serves is the
// engine's setting TestExecSLEngine.ObjectModel ("Editing"), from the program's .exe.config or the
// AppDomain's data; without it the control serves the object model of TestExecSLEngine.Objects.
using System;
using System.Configuration;

namespace TestExecSLEngine
{
	public partial class TestExecSL : IEngineHost
	{
		public const string ObjectModelSetting = "TestExecSLEngine.ObjectModel";
		private EngPlan editingPlan;
		private IRunEvents runEvents;

		internal static bool ServesEditingModel =>
			(AppDomain.CurrentDomain.GetData(ObjectModelSetting) as string ?? ConfigurationManager.AppSettings[ObjectModelSetting]) == "Editing";

		public IRunEvents Events => runEvents ?? (runEvents = new RunEventSinks(Raise));

		/// <summary>Loads the testplan file, or a new empty testplan for an empty name; false when the file holds no testplan.</summary>
		private bool LoadEditingPlan(string name)
		{
			Raise(s => s.BeforeTestplanLoad(name));
			EngPlan plan;
			if (string.IsNullOrEmpty(name))
				plan = new EngPlan();
			else
			{
				try { plan = PlanFile.Load(name); }
				catch (Exception) { return false; }
			}
			plan.Host = this;
			editingPlan = plan;
			Raise(s => s.AfterTestplanLoad(name));
			return true;
		}

		/// <summary>An unloaded control holds an empty plan in the NoTestplan state.</summary>
		private bool UnloadEditingPlan()
		{
			editingPlan = new EngPlan { Host = this, State = 0 };
			Raise(s => s.AfterTestplanUnload());
			return true;
		}
	}
}
