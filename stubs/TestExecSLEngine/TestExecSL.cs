// Stand-in for the test executive engine's control (the TestExecSL ActiveX control, CLSID
// E359DAFB-BCDA-11D0-8873-080009B1F340): the class that 005's AxTestExecSL attaches to through the
// AxHost stand-in. It holds the loaded testplan and raises the control's events to every sink advised
// on its DTestExecSLEvents connection point. This file is the core; members that a program's jobs
// need are added in files of their own (TestExecSL.<Program>.cs).
using System;
using System.Runtime.InteropServices;
using ComTypes = System.Runtime.InteropServices.ComTypes;
using HPTestExecSL;
using TestExecSLEngine.Objects;

namespace TestExecSLEngine
{
	[Guid("E359DAFB-BCDA-11D0-8873-080009B1F340")]
	[ClassInterface(ClassInterfaceType.None)]
	public partial class TestExecSL : DTestExecSL, ComTypes.IConnectionPointContainer
	{
		private readonly ConnectionPoint<DTestExecSLEvents> events;
		private Testplan testplan;

		public TestExecSL()
		{
			events = new ConnectionPoint<DTestExecSLEvents>(this);
			ReadPreferences();
			testplan = Empty();
		}

		/// <summary>What stands while no testplan is loaded.</summary>
		private Testplan Empty()
		{
			Testplan none = new Testplan(this, "");
			none.State = DorveTor.TestplanState.NoTestplan;
			return none;
		}

		/// <summary>Raises one event on every advised sink.</summary>
		internal void Raise(Action<DTestExecSLEvents> fire)
		{
			events.Raise(fire);
		}

		/// <summary>
		/// Loads the testplan at the path, or a new empty one for an empty path. A path that names no
		/// testplan file leaves the loaded one in place and returns false.
		/// </summary>
		public bool LoadTestplan(string Name)
		{
			if (ServesEditingModel)
				return LoadEditingPlan(Name);
			Raise(s => s.BeforeTestplanLoad(Name));
			Testplan loaded = string.IsNullOrEmpty(Name) ? new Testplan(this, "") : Objects.Testplan.Read(this, Name);
			if (loaded == null)
				return false;
			testplan = loaded;
			loaded.DeclareUutSymbols();
			Raise(s => s.AfterTestplanLoad(Name));
			return true;
		}

		/// <summary>Drops the loaded testplan; an empty one takes its place.</summary>
		public bool UnloadTestplan()
		{
			if (ServesEditingModel)
				return UnloadEditingPlan();
			testplan = Empty();
			Raise(s => s.AfterTestplanUnload());
			return true;
		}

		public DorveTor.Testplan Testplan
		{
			get { return editingPlan ?? (DorveTor.Testplan)testplan; }
			set { testplan = (Testplan)value; }
		}

		public DorveTor.SymbolTables SymbolTables
		{
			get { return editingPlan != null ? new EngSymbolTables(editingPlan) : (DorveTor.SymbolTables)testplan.SymbolTables; }
			set { testplan.SymbolTables = (SymbolTables)value; }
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
