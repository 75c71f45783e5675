// Part of the engine stand-in (stubs/TestExecSLEngine): the testplan's statements, their actions
// and limits, and the tests (the test statements seen as tests). A statement's kind comes from the
// first word of its text, as the engine's sequence editor reads it; a test statement is named by the
// rest of its text.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using DorveTor;

namespace TestExecSLEngine.Objects
{
	public partial class Statements : NamedList<Statement>, DorveTor.Statements
	{
		private readonly Testplan testplan;

		public Statements(Testplan testplan) : base(s => s.Name)
		{
			this.testplan = testplan;
		}

		DorveTor.Statement IStatements.this[object index] { get { return Get(index); } }
		public Statement this[object index] { get { return Get(index); } }

		/// <summary>Inserts the statement written as text at the 1-based position (past the end appends).</summary>
		public DorveTor.Statement Add(int index, string testName, string FileName = "")
		{
			return Insert(index, new Statement(testplan, testName, FileName));
		}

		void IStatements.Remove(object index)
		{
			Remove(index);
		}

		/// <summary>The statement chosen by Statement.Select.</summary>
		public Statement Selected { get; internal set; }
	}

	/// <summary>The test statements of the testplan.</summary>
	public partial class Tests : DorveTor.Tests
	{
		private readonly Testplan testplan;

		public Tests(Testplan testplan)
		{
			this.testplan = testplan;
		}

		private List<Statement> All
		{
			get { return testplan.Statements.All.Where(s => s.StmtType == StatementType.TestStmt).ToList(); }
		}

		public int Count { get { return All.Count; } }

		public Test this[object index]
		{
			get
			{
				List<Statement> tests = All;
				string name = index as string;
				Statement test = name != null ? tests.FirstOrDefault(t => string.Equals(t.Name, name, StringComparison.OrdinalIgnoreCase))
					: Convert.ToInt32(index) >= 1 && Convert.ToInt32(index) <= tests.Count ? tests[Convert.ToInt32(index) - 1] : null;
				if (test == null)
					throw new ArgumentException("No test " + index + " in the testplan", "index");
				return test;
			}
		}

		/// <summary>Adds a test statement named testName at the position among the statements.</summary>
		public Test Add(int index, string testName, string FileName = "")
		{
			return (Statement)testplan.Statements.Add(index, "test " + testName, FileName);
		}

		public void Remove(object index)
		{
			testplan.Statements.Remove(((Statement)this[index]).Name);
		}
	}

	public partial class Statement : DorveTor.Statement, DorveTor.Test
	{
		private static readonly KeyValuePair<string, StatementType>[] Keywords =
		{
			new KeyValuePair<string, StatementType>("endtestgroup", StatementType.EndTestGrp),
			new KeyValuePair<string, StatementType>("end testgroup", StatementType.EndTestGrp),
			new KeyValuePair<string, StatementType>("testgroup", StatementType.TestGrp),
			new KeyValuePair<string, StatementType>("test ", StatementType.TestStmt),
			new KeyValuePair<string, StatementType>("call ", StatementType.CallStmt),
			new KeyValuePair<string, StatementType>("for ", StatementType.ForToStmt),
			new KeyValuePair<string, StatementType>("next", StatementType.NextStmt),
			new KeyValuePair<string, StatementType>("if ", StatementType.IfthenStmt),
			new KeyValuePair<string, StatementType>("else", StatementType.ElseStmt),
			new KeyValuePair<string, StatementType>("end if", StatementType.EndifStmt),
			new KeyValuePair<string, StatementType>("endif", StatementType.EndifStmt),
			new KeyValuePair<string, StatementType>("exit if", StatementType.ExitifStmt),
			new KeyValuePair<string, StatementType>("end loop", StatementType.EndloopStmt),
			new KeyValuePair<string, StatementType>("endloop", StatementType.EndloopStmt),
			new KeyValuePair<string, StatementType>("loop", StatementType.LoopStmt),
			new KeyValuePair<string, StatementType>("wait", StatementType.WaitThreadStmt),
			new KeyValuePair<string, StatementType>("!", StatementType.CommentStmt),
			new KeyValuePair<string, StatementType>("'", StatementType.CommentStmt),
		};

		private readonly Testplan testplan;
		private readonly List<string> waits = new List<string>();

		public Statement(Testplan testplan, string text, string fileName)
		{
			this.testplan = testplan;
			Text = text;
			FileName = fileName ?? "";
			string lower = text.TrimStart().ToLowerInvariant();
			KeyValuePair<string, StatementType> kind = Keywords.FirstOrDefault(k => lower.StartsWith(k.Key, StringComparison.Ordinal));
			StmtType = kind.Key != null ? kind.Value : text.Contains("=") ? StatementType.AssignStmt : StatementType.UnknownStmt;
			if (StmtType == StatementType.ForToStmt && lower.Contains(" in "))
				StmtType = StatementType.ForInStmt;
			Name = StmtType == StatementType.TestStmt || StmtType == StatementType.TestGrp || StmtType == StatementType.CallStmt
				? text.TrimStart().Substring(kind.Key.TrimEnd().Length).Trim() : text.Trim();
			Actions = new Actions(testplan);
			CallParameters = Symbols.Defined(testplan.SymbolTables);
			if (StmtType == StatementType.CallStmt)
				CallSequenceName = Name;
		}

		/// <summary>The statement as written, and the file it was given with.</summary>
		public string Text { get; private set; }
		public string FileName { get; private set; }

		public string Name { get; set; }
		public string Description { get; set; } = "";
		public string Summary { get; set; } = "";
		public StatementType StmtType { get; private set; }
		public bool IsTestOrTestgroup { get { return StmtType == StatementType.TestStmt || StmtType == StatementType.TestGrp; } }
		public bool Enabled { get; set; } = true;
		public bool Skip { get; set; }
		public Actions Actions { get; private set; }
		DorveTor.Actions IStatement.Actions { get { return Actions; } }
		public UutControl MultiUutControl { get; set; } = UutControl.UutControlOnce;
		public int CurrentUUTView { get; set; }
		public bool Threaded { get; set; }
		public LockingMode ThreadLockingMode { get; set; } = LockingMode.LockNone;
		public int WaitThreadMaxWaitTime { get; set; }
		public bool PassFail { get; set; }
		public string OnFailBranchTo { get; set; } = "";
		public bool ExecIndXOut { get; set; }
		public bool ExecIndFail { get; set; }
		public bool GenerateUniqueDatalogName { get; set; }
		public string DatalogTestNameOverride { get; set; } = "";
		public Symbols CallParameters { get; private set; }
		DorveTor.Symbols IStatement.CallParameters { get { return CallParameters; } }
		public string CallTestplanName { get; private set; } = "";
		public string CallSequenceName { get; private set; } = "";

		/// <summary>Whether the positions of a multi-UUT testplan share this statement's parameters and limits.</summary>
		public bool SameParameters { get; private set; }
		public bool SameLimits { get; private set; }

		public void SetCallData(string sequenceName, string testplanName)
		{
			CallSequenceName = sequenceName;
			CallTestplanName = testplanName;
		}

		public void Select()
		{
			testplan.Statements.Selected = this;
		}

		/// <summary>Runs this statement alone: its test events, when the control raises them.</summary>
		public void Execute()
		{
			bool failed = false;
			testplan.RunStatement(this, ref failed);
		}

		/// <summary>Fills in the statement's name, its sequence and the sequence it calls; returns its kind.</summary>
		public int GetStmtContext(ref string stmtName, ref string seqName, ref string callName)
		{
			stmtName = Name;
			seqName = testplan.SelectedSequenceName;
			callName = CallSequenceName;
			return (int)StmtType;
		}

		public void ConfigureMultiUUTSameParameters() { SameParameters = true; }
		public void ConfigureMultiUUTSameLimits() { SameLimits = true; }
		public void ConfigureMultiUUTSameParametersAndLimits() { SameParameters = true; SameLimits = true; }

		// The tests this statement waits for (a wait statement's list); each call returns the count or a 0-based index.
		public int WaitThreadAddWait(string testName)
		{
			if (!waits.Contains(testName))
				waits.Add(testName);
			return waits.Count;
		}

		public int WaitThreadRemoveWait(string testName)
		{
			waits.Remove(testName);
			return waits.Count;
		}

		public int WaitThreadGetWaitCount()
		{
			return waits.Count;
		}

		public int WaitThreadGetWaitAt(int waitThreadIndex, ref string testName)
		{
			testName = waits[waitThreadIndex];
			return waitThreadIndex;
		}

		public int WaitThreadGetWaitIndex(string testName)
		{
			return waits.IndexOf(testName);
		}

		/// <summary>Adds a limit to the output of the action at the 1-based position; returns the limit's position.</summary>
		public int InsertLimit(int actionIndex, string OutputName, LimitType LimitType, int limitIndex)
		{
			Limits limits = Actions.Get(actionIndex).Limits;
			limits.Insert(limitIndex, new Limit(testplan, OutputName, LimitType));
			return limits.All.ToList().FindIndex(l => l.OutputName == OutputName) + 1;
		}

		// The statement's limits over all its actions, one of them selected (1-based).
		private List<Limit> AllLimits { get { return Actions.All.SelectMany(a => a.Limits.All).ToList(); } }
		public int LimitsCount { get { return AllLimits.Count; } }
		public int SelectedLimits { get; set; } = 1;
		private Limit SelectedLimit { get { return AllLimits[SelectedLimits - 1]; } }
		public string LimitsName { get { return SelectedLimit.OutputName; } }
		public Symbols LimitSymbols { get { return SelectedLimit.Symbols; } }
		DorveTor.Symbols IStatement.LimitSymbols { get { return LimitSymbols; } }
		public object LowLimit { get { return SelectedLimit.Symbols.Get("Minimum").Value; } }
		public object HighLimit { get { return SelectedLimit.Symbols.Get("Maximum").Value; } }

		internal XElement ToXml()
		{
			return new XElement("Statement", new XAttribute("Text", Text), new XAttribute("FileName", FileName),
				new XAttribute("Name", Name), new XAttribute("Description", Description), new XAttribute("Summary", Summary),
				new XAttribute("Enabled", Enabled), new XAttribute("Skip", Skip), new XAttribute("MultiUutControl", MultiUutControl),
				new XAttribute("CurrentUUTView", CurrentUUTView), new XAttribute("Threaded", Threaded),
				new XAttribute("ThreadLockingMode", (int)ThreadLockingMode), new XAttribute("WaitThreadMaxWaitTime", WaitThreadMaxWaitTime),
				new XAttribute("PassFail", PassFail), new XAttribute("OnFailBranchTo", OnFailBranchTo),
				new XAttribute("ExecIndXOut", ExecIndXOut), new XAttribute("ExecIndFail", ExecIndFail),
				new XAttribute("GenerateUniqueDatalogName", GenerateUniqueDatalogName), new XAttribute("DatalogTestNameOverride", DatalogTestNameOverride),
				new XAttribute("CallTestplanName", CallTestplanName), new XAttribute("CallSequenceName", CallSequenceName),
				new XAttribute("SameParameters", SameParameters), new XAttribute("SameLimits", SameLimits),
				waits.Select(w => new XElement("Wait", w)),
				new XElement("CallParameters", CallParameters.ToXml()),
				Actions.All.Select(a => new XElement("Action", new XAttribute("Name", a.Name), a.Symbols.ToXml(),
					a.Limits.All.Select(l => new XElement("Limit", new XAttribute("OutputName", l.OutputName),
						new XAttribute("Type", l.Type), l.Symbols.ToXml())))));
		}

		internal static Statement FromXml(Testplan testplan, XElement e)
		{
			Statement s = new Statement(testplan, (string)e.Attribute("Text"), (string)e.Attribute("FileName"));
			s.Name = (string)e.Attribute("Name");
			s.Description = (string)e.Attribute("Description");
			s.Summary = (string)e.Attribute("Summary");
			s.Enabled = (bool)e.Attribute("Enabled");
			s.Skip = (bool)e.Attribute("Skip");
			s.MultiUutControl = (UutControl)Enum.Parse(typeof(UutControl), (string)e.Attribute("MultiUutControl"));
			s.CurrentUUTView = (int)e.Attribute("CurrentUUTView");
			s.Threaded = (bool)e.Attribute("Threaded");
			s.ThreadLockingMode = (LockingMode)(int)e.Attribute("ThreadLockingMode");
			s.WaitThreadMaxWaitTime = (int)e.Attribute("WaitThreadMaxWaitTime");
			s.PassFail = (bool)e.Attribute("PassFail");
			s.OnFailBranchTo = (string)e.Attribute("OnFailBranchTo");
			s.ExecIndXOut = (bool)e.Attribute("ExecIndXOut");
			s.ExecIndFail = (bool)e.Attribute("ExecIndFail");
			s.GenerateUniqueDatalogName = (bool)e.Attribute("GenerateUniqueDatalogName");
			s.DatalogTestNameOverride = (string)e.Attribute("DatalogTestNameOverride");
			s.CallTestplanName = (string)e.Attribute("CallTestplanName");
			s.CallSequenceName = (string)e.Attribute("CallSequenceName");
			s.SameParameters = (bool)e.Attribute("SameParameters");
			s.SameLimits = (bool)e.Attribute("SameLimits");
			s.waits.AddRange(e.Elements("Wait").Select(w => w.Value));
			s.CallParameters.ReadXml(e.Element("CallParameters"));
			foreach (XElement a in e.Elements("Action"))
			{
				Action action = (Action)s.Actions.Add(0, (string)a.Attribute("Name"));
				action.Symbols.ReadXml(a);
				foreach (XElement l in a.Elements("Limit"))
				{
					Limit limit = (Limit)action.Limits.Add((string)l.Attribute("OutputName"), (LimitType)Enum.Parse(typeof(LimitType), (string)l.Attribute("Type")));
					limit.Symbols.ReadXml(l);
				}
			}
			return s;
		}
	}

	public partial class Actions : NamedList<Action>, DorveTor.Actions
	{
		private readonly Testplan testplan;

		public Actions(Testplan testplan) : base(a => a.Name)
		{
			this.testplan = testplan;
		}

		DorveTor.Action IActions.this[object index] { get { return Get(index); } }
		public Action this[object index] { get { return Get(index); } }

		/// <summary>Inserts the action of the name at the 1-based position (past the end appends).</summary>
		public DorveTor.Action Add(int actionIndex, string actionName)
		{
			return Insert(actionIndex, new Action(testplan, actionName));
		}

		/// <summary>Inserts the switching action, whose parameters say what it does at setup and at cleanup.</summary>
		public DorveTor.Action AddSwitching(int actionIndex)
		{
			return Add(actionIndex, "Switching");
		}

		public void Remove(int actionIndex)
		{
			Remove((object)actionIndex);
		}
	}

	public partial class Action : DorveTor.Action
	{
		public Action(Testplan testplan, string name)
		{
			Name = name;
			Symbols = Symbols.Defined(testplan.SymbolTables);
			Limits = new Limits(testplan);
		}

		public string Name { get; set; }
		public Symbols Symbols { get; private set; }
		DorveTor.Symbols DorveTor.Action.Symbols { get { return Symbols; } }
		public Limits Limits { get; private set; }
		DorveTor.Limits DorveTor.Action.Limits { get { return Limits; } }
	}

	public partial class Limits : NamedList<Limit>, DorveTor.Limits
	{
		private readonly Testplan testplan;

		public Limits(Testplan testplan) : base(l => l.OutputName)
		{
			this.testplan = testplan;
		}

		DorveTor.Limit ILimits.this[object index] { get { return Get(index); } }
		public Limit this[object index] { get { return Get(index); } }

		public DorveTor.Limit Add(string OutputName, LimitType LimitType)
		{
			return Insert(0, new Limit(testplan, OutputName, LimitType));
		}

		void ILimits.Remove(object outputNameOrLimitIndex)
		{
			Remove(outputNameOrLimitIndex);
		}
	}

	public partial class Limit : DorveTor.Limit
	{
		public Limit(Testplan testplan, string outputName, LimitType type)
		{
			OutputName = outputName;
			Type = type;
			Symbols = Symbols.Defined(testplan.SymbolTables);
		}

		public string OutputName { get; private set; }
		public LimitType Type { get; private set; }
		public Symbols Symbols { get; private set; }
		DorveTor.Symbols DorveTor.Limit.Symbols { get { return Symbols; } }
	}
}
