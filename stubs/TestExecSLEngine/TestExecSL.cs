// Stand-in for the test executive engine's control (the TestExecSL ActiveX control, CLSID
// E359DAFB-BCDA-11D0-8873-080009B1F340): the class that 005's AxTestExecSL attaches to through the
// AxHost stand-in. It holds the loaded testplan and raises the control's events to every sink advised
// on its DTestExecSLEvents connection point. This file is the core; members that a program's jobs
// need are added in files of their own (TestExecSL.<Program>.cs).
using System;
using System.Runtime.InteropServices;
using ComTypes = System.Runtime.InteropServices.ComTypes;
using HPTestExecSL;

namespace TestExecSLEngine
{
	[Guid("E359DAFB-BCDA-11D0-8873-080009B1F340")]
	[ClassInterface(ClassInterfaceType.None)]
	public partial class TestExecSL : DTestExecSL, ComTypes.IConnectionPointContainer, IEngineHost
	{
		private readonly ConnectionPoint<DTestExecSLEvents> events;
		private EngPlan testplan;
		private IRunEvents runEvents;

		public TestExecSL()
		{
			events = new ConnectionPoint<DTestExecSLEvents>(this);
			ReadPreferences();
			testplan = new EngPlan { Host = this, State = (int)DorveTor.TestplanState.NoTestplan };
		}

		/// <summary>Raises one event on every advised sink.</summary>
		internal void Raise(Action<DTestExecSLEvents> fire)
		{
			events.Raise(fire);
		}

		public IRunEvents Events => runEvents ?? (runEvents = new RunEventSinks(Raise));

		/// <summary>
		/// Loads the testplan file, or a new empty testplan for an empty name. A path that holds no
		/// testplan leaves the loaded one in place and returns false.
		/// </summary>
		public bool LoadTestplan(string Name)
		{
			Raise(s => s.BeforeTestplanLoad(Name));
			EngPlan plan;
			if (string.IsNullOrEmpty(Name))
				plan = new EngPlan();
			else
			{
				try { plan = PlanFile.Load(Name); }
				catch (Exception) { return false; }
			}
			plan.Host = this;
			testplan = plan;
			plan.DeclareUutSymbols();
			Raise(s => s.AfterTestplanLoad(Name));
			return true;
		}

		/// <summary>An unloaded control holds an empty plan in the NoTestplan state.</summary>
		public bool UnloadTestplan()
		{
			testplan = new EngPlan { Host = this, State = (int)DorveTor.TestplanState.NoTestplan };
			Raise(s => s.AfterTestplanUnload());
			return true;
		}

		public DorveTor.Testplan Testplan
		{
			get { return testplan; }
			set { testplan = (EngPlan)value; }
		}

		public DorveTor.SymbolTables SymbolTables
		{
			get { return new EngSymbolTables(testplan); }
			set { throw new NotSupportedException("SymbolTables"); }
		}

		/// <summary>The engine's security and registrations, holding what the host adds to them.</summary>
		public DorveTor.Security Security { get; set; } = new Security();
		public DorveTor.RegisteredTestplans RegisteredTestplans { get; set; } = new RegisteredTestplans();
		public DorveTor.RegisteredUUTs RegisteredUUTs { get; set; } = new RegisteredUUTs();

		/// <summary>Whether the test-level events (BeforeTestBegin, AfterTestDone and their Ex forms) are raised.</summary>
		public bool TestEventsEnabled { get; set; } = true;
		public bool AdviseUpdateEventEnabled { get; set; }
		public int AdviseUpdateInterval { get; set; }
		public string InstanceName { get; set; } = "";

		// Members of the control that neither program calls.
		public bool LoadSymbolTable(string Name) { throw new NotSupportedException("LoadSymbolTable"); }
		public void SendUserDefinedMessage(int Id, string Message) { throw new NotSupportedException("SendUserDefinedMessage"); }
		public void SendUserDefinedResponse(int Id, string Message) { throw new NotSupportedException("SendUserDefinedResponse"); }
		public string SendUserDefinedQuery(int Id, string Message, double TimeoutInSeconds) { throw new NotSupportedException("SendUserDefinedQuery"); }
		public void AboutBox() { throw new NotSupportedException("AboutBox"); }

		void ComTypes.IConnectionPointContainer.EnumConnectionPoints(out ComTypes.IEnumConnectionPoints ppEnum)
		{
			throw new NotSupportedException();
		}

		void ComTypes.IConnectionPointContainer.FindConnectionPoint(ref Guid riid, out ComTypes.IConnectionPoint ppCP)
		{
			if (riid != typeof(DTestExecSLEvents).GUID)
				throw new COMException("No connection point for {" + riid + "}", unchecked((int)0x80040200));
			ppCP = events;
		}
	}
}
