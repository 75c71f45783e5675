// PROVISIONAL (until the control stand-in of the issue on 001/002/005 lands): stand-in for the test
// executive control, the class 005's ClsidAttribute names.
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using ComTypes = System.Runtime.InteropServices.ComTypes;
using HPTestExecSL;

namespace TestExecSLEngine
{
	[Guid("e359dafb-bcda-11d0-8873-080009b1f340")]
	public class ProvisionalTestExecSL : DTestExecSL, ComTypes.IConnectionPointContainer, ComTypes.IConnectionPoint, IEngineHost
	{
		readonly Dictionary<int, DTestExecSLEvents> sinks = new Dictionary<int, DTestExecSLEvents>();
		int nextCookie = 1;
		EngPlan plan;

		public ProvisionalTestExecSL() { Events = new RunEventSinks(() => sinks.Values); plan = NewPlan(0); }

		EngPlan NewPlan(int state) => new EngPlan { Host = this, State = state };

		public IRunEvents Events { get; }
		public DorveTor.Testplan Testplan { get => plan; set => plan = (EngPlan)value; }
		public DorveTor.Security Security { get; set; }
		public DorveTor.RegisteredTestplans RegisteredTestplans { get; set; }
		public DorveTor.RegisteredUUTs RegisteredUUTs { get; set; }
		public DorveTor.SymbolTables SymbolTables { get => new EngSymbolTables(plan); set { } }
		public bool TestEventsEnabled { get; set; } = true;
		public bool AdviseUpdateEventEnabled { get; set; }
		public int AdviseUpdateInterval { get; set; }
		public string InstanceName { get; set; }

		public bool LoadTestplan(string Name)
		{
			foreach (var s in new List<DTestExecSLEvents>(sinks.Values)) s.BeforeTestplanLoad(Name);
			if (string.IsNullOrEmpty(Name)) plan = NewPlan(1);
			else
			{
				try { plan = PlanFile.Load(Name); plan.Host = this; }
				catch (Exception) { return false; }
			}
			foreach (var s in new List<DTestExecSLEvents>(sinks.Values)) s.AfterTestplanLoad(Name);
			return true;
		}

		public bool UnloadTestplan()
		{
			plan = NewPlan(0);
			foreach (var s in new List<DTestExecSLEvents>(sinks.Values)) s.AfterTestplanUnload();
			return true;
		}

		public bool LoadSymbolTable(string Name) => false;
		public void SendUserDefinedMessage(int Id, string Message) { }
		public void SendUserDefinedResponse(int Id, string Message) { }
		public string SendUserDefinedQuery(int Id, string Message, double TimeoutInSeconds) => "";
		public void AboutBox() { }

		public void EnumConnectionPoints(out ComTypes.IEnumConnectionPoints ppEnum) => throw new NotSupportedException();
		public void FindConnectionPoint(ref Guid riid, out ComTypes.IConnectionPoint ppCP) => ppCP = this;
		public void GetConnectionInterface(out Guid pIID) => pIID = typeof(DTestExecSLEvents).GUID;
		public void GetConnectionPointContainer(out ComTypes.IConnectionPointContainer ppCPC) => ppCPC = this;
		public void Advise(object pUnkSink, out int pdwCookie) { pdwCookie = nextCookie++; sinks[pdwCookie] = (DTestExecSLEvents)pUnkSink; }
		public void Unadvise(int dwCookie) => sinks.Remove(dwCookie);
		public void EnumConnections(out ComTypes.IEnumConnections ppEnum) => throw new NotSupportedException();
	}
}
