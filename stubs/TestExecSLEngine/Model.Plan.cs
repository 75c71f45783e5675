// Stand-in for the test executive engine's runtime object model: statements, tests, sequences,
// preferences and the testplan itself, as plain managed objects.
using System;
using System.Collections.Generic;
using System.Linq;
using ST = DorveTor.StatementType;

namespace TestExecSLEngine
{
	public partial class EngStatement
	{
		internal EngPlan Plan;
		internal EngSequence Sequence;
		string text;
		public int Kind { get; private set; }
		public string Name { get; private set; }
		public string FileName = "";
		public string Description { get; set; } = "";
		public string Summary { get; set; } = "";
		public bool Skip { get; set; }
		public bool Enabled { get; set; } = true;
		public bool PassFail { get; set; }
		public string OnFailBranchTo { get; set; } = "";
		public bool GenerateUniqueDatalogName { get; set; }
		public string DatalogTestNameOverride { get; set; } = "";
		public bool ExecIndFail { get; set; }
		public bool ExecIndXOut { get; set; }
		public int MultiUutControl { get; set; }
		public int CurrentUUTView { get; set; }
		public bool Threaded { get; set; }
		public int ThreadLockingMode { get; set; }
		public int WaitThreadMaxWaitTime { get; set; }
		public int SameMultiUUT;
		internal readonly List<string> Waits = new List<string>();
		public EngActions Actions { get; }
		public EngSymbols CallParameters { get; internal set; }
		public string CallSequenceName { get; private set; } = "";
		public string CallTestplanName { get; private set; } = "";
		internal EngSymbolTable TestStepLocals, TestStepParms;
		public int SelectedLimits { get; set; } = 1;

		// 001's StatementType numbers.
		public const int Unknown = (int)ST.UnknownStmt, Comment = (int)ST.CommentStmt, IfThen = (int)ST.IfthenStmt, Else = (int)ST.ElseStmt,
			EndIf = (int)ST.EndifStmt, ForTo = (int)ST.ForToStmt, ForIn = (int)ST.ForInStmt, Next = (int)ST.NextStmt, Assign = (int)ST.AssignStmt,
			Call = (int)ST.CallStmt, Loop = (int)ST.LoopStmt, ExitIf = (int)ST.ExitifStmt, EndLoop = (int)ST.EndloopStmt, Test = (int)ST.TestStmt,
			TestGroup = (int)ST.TestGrp, EndTestGroup = (int)ST.EndTestGrp, WaitThread = (int)ST.WaitThreadStmt;

		public EngStatement(EngPlan plan, EngSequence seq, string text)
		{
			Plan = plan; Sequence = seq;
			Actions = new EngActions(this);
			CallParameters = new EngSymbols(plan);
			TestStepLocals = new EngSymbolTable(plan, "TestStepLocals");
			TestStepParms = new EngSymbolTable(plan, "TestStepParms");
			Text = text;
		}

		/// <summary>The statement as written; its keyword sets the kind, and a test, test group or wait thread is named by the rest.</summary>
		public string Text
		{
			get => text;
			set
			{
				text = (value ?? "").Trim();
				string lower = text.ToLowerInvariant();
				Name = text;
				if (text.StartsWith("!")) Kind = Comment;
				else if (lower.StartsWith("testgroup ")) { Kind = TestGroup; Name = text.Substring(10).Trim(); }
				else if (lower.StartsWith("test ")) { Kind = Test; Name = text.Substring(5).Trim(); }
				else if (lower == "end testgroup") Kind = EndTestGroup;
				else if (lower.StartsWith("waitthread ")) { Kind = WaitThread; Name = text.Substring(11).Trim(); }
				else if (lower.StartsWith("for ")) Kind = lower.Contains(" in ") ? ForIn : ForTo;
				else if (lower == "next") Kind = Next;
				else if (lower.StartsWith("if ")) Kind = IfThen;
				else if (lower == "else") Kind = Else;
				else if (lower == "end if") Kind = EndIf;
				else if (lower.StartsWith("call ")) { Kind = Call; SetCallTarget(); }
				else if (lower == "loop") Kind = Loop;
				else if (lower.StartsWith("exit if ")) Kind = ExitIf;
				else if (lower == "end loop") Kind = EndLoop;
				else if (text.Contains("=")) Kind = Assign;
				else Kind = Unknown;
			}
		}

		// "call <name> <sequence>" calls a sequence of this plan, "call external <sequence> <file>" one of a library.
		void SetCallTarget()
		{
			var t = text.Substring(5).Trim().Split(new[] { ' ' }, 3, StringSplitOptions.RemoveEmptyEntries);
			if (t.Length < 2) return;
			CallSequenceName = t[1];
			CallTestplanName = t[0].Equals("external", StringComparison.OrdinalIgnoreCase) && t.Length > 2 ? t[2] : "";
			var target = Plan?.CallTarget(this);
			if (target != null) CallParameters = target.InterfaceParms.Symbols.CloneFor(Plan);
		}

		public bool IsTestOrTestgroup => Kind == Test || Kind == TestGroup;
		public DorveTor.StatementType StmtType => (DorveTor.StatementType)Kind;

		public void Select() { Plan.SelectedStatement = this; }

		List<KeyValuePair<EngAction, EngLimit>> AllLimits =>
			Actions.List.SelectMany(a => a.Limits.Visible.Select(l => new KeyValuePair<EngAction, EngLimit>(a, l))).ToList();

		public int LimitsCount => AllLimits.Count;

		internal KeyValuePair<EngAction, EngLimit>? LimitAt(int index)
		{
			var all = AllLimits;
			return index >= 1 && index <= all.Count ? all[index - 1] : (KeyValuePair<EngAction, EngLimit>?)null;
		}

		public string LimitsName => LimitAt(SelectedLimits) is KeyValuePair<EngAction, EngLimit> l ? l.Key.Name + " " + l.Value.OutputName : "";
		public EngSymbols LimitSymbols => LimitAt(SelectedLimits)?.Value.Symbols ?? new EngSymbols(Plan);
		public object LowLimit => LimitAt(Math.Max(SelectedLimits, 1))?.Value.Low ?? 0;
		public object HighLimit => LimitAt(Math.Max(SelectedLimits, 1))?.Value.High ?? 0;

		public int WaitThreadAddWait(string testName) { Waits.Add(testName); return Waits.Count; }
		public int WaitThreadRemoveWait(string testName) { Waits.Remove(testName); return Waits.Count; }
		public int WaitThreadGetWaitCount() => Waits.Count;
		/// <summary>Gives the name at a 0-based position of the wait list.</summary>
		public int WaitThreadGetWaitAt(int waitThreadIndex, ref string testName)
		{
			if (waitThreadIndex < 0 || waitThreadIndex >= Waits.Count) return -1;
			testName = Waits[waitThreadIndex];
			return waitThreadIndex;
		}
		public int WaitThreadGetWaitIndex(string testName) => Waits.IndexOf(testName);

		public void ConfigureMultiUUTSameParameters() { SameMultiUUT |= 1; }
		public void ConfigureMultiUUTSameLimits() { SameMultiUUT |= 2; }
		public void ConfigureMultiUUTSameParametersAndLimits() { SameMultiUUT |= 3; }

		/// <summary>Fills the statement's name, its sequence and the file it belongs to; returns its 1-based position.</summary>
		public int GetStmtContext(ref string stmtName, ref string seqName, ref string callName)
		{
			stmtName = Name;
			seqName = Sequence?.Name ?? "";
			callName = Plan?.Path ?? "";
			return (Sequence?.List.IndexOf(this) ?? -1) + 1;
		}
	}

	public partial class EngStatements
	{
		readonly EngPlan plan;
		readonly EngSequence seq;
		public EngStatements(EngPlan plan, EngSequence seq) { this.plan = plan; this.seq = seq; }
		internal List<EngStatement> List => seq.List;
		public int Count => List.Count;

		/// <summary>By 1-based position, or by name or full text.</summary>
		public EngStatement Item(object index)
		{
			if (index is string s) return List.FirstOrDefault(x => x.Name == s) ?? List.FirstOrDefault(x => x.Text == s);
			int i = Convert.ToInt32(index);
			return i >= 1 && i <= List.Count ? List[i - 1] : null;
		}

		/// <summary>Inserts a statement at a 1-based position; a file name loads a saved test into it.</summary>
		public EngStatement Add(int index, string testName, string FileName = "")
		{
			var st = new EngStatement(plan, seq, testName);
			if (!string.IsNullOrEmpty(FileName)) { st.FileName = FileName; PlanFile.LoadSavedTest(st, FileName); }
			else if (st.Kind == EngStatement.ForIn || st.Kind == EngStatement.ForTo) seq.DeclareLoopVariable(st);
			List.Insert(index < 1 || index > List.Count + 1 ? List.Count : index - 1, st);
			return st;
		}

		public void Remove(object index) { var st = Item(index); if (st != null) List.Remove(st); }
	}

	/// <summary>A test seen as itself: the test statements of every sequence of the plan.</summary>
	public partial class EngTest
	{
		internal readonly EngStatement Statement;
		public EngTest(EngStatement st) { Statement = st; }
		public string Name { get => Statement.Name; set => Statement.Text = "test " + value; }
		public int SelectedLimits { get; set; }
		public string LimitsName { get { Statement.SelectedLimits = SelectedLimits; var n = Statement.LimitsName; Statement.SelectedLimits = 1; return n; } }
		public object LowLimit => Statement.LowLimit;
		public object HighLimit => Statement.HighLimit;
		public bool Threaded { get => Statement.Threaded; set => Statement.Threaded = value; }
		public int ThreadLockingMode { get => Statement.ThreadLockingMode; set => Statement.ThreadLockingMode = value; }
		public void ConfigureMultiUUTSameParameters() => Statement.ConfigureMultiUUTSameParameters();
		public void ConfigureMultiUUTSameLimits() => Statement.ConfigureMultiUUTSameLimits();
		public void ConfigureMultiUUTSameParametersAndLimits() => Statement.ConfigureMultiUUTSameParametersAndLimits();
	}

	public partial class EngTests
	{
		readonly EngPlan plan;
		public EngTests(EngPlan plan) { this.plan = plan; }
		List<EngStatement> All => plan.Sequences.SelectMany(s => s.List).Where(s => s.Kind == EngStatement.Test).ToList();
		public int Count => All.Count;
		public EngTest Item(object index)
		{
			var all = All;
			EngStatement st;
			if (index is string s) st = all.FirstOrDefault(x => x.Name == s);
			else { int i = Convert.ToInt32(index); st = i >= 1 && i <= all.Count ? all[i - 1] : null; }
			return st == null ? null : new EngTest(st);
		}
	}

	public partial class EngSequence
	{
		public string Name;
		internal readonly EngPlan Plan;
		internal readonly List<EngStatement> List = new List<EngStatement>();
		internal EngSymbolTable SequenceLocals, SequenceParms, InterfaceParms;
		public EngSequence(EngPlan plan, string name)
		{
			Name = name;
			Plan = plan;
			SequenceLocals = new EngSymbolTable(plan, "SequenceLocals");
			SequenceParms = new EngSymbolTable(plan, "SequenceParms");
			InterfaceParms = new EngSymbolTable(plan, "InterfaceParms");
		}

		/// <summary>A for statement declares its loop variable among the sequence's locals.</summary>
		internal void DeclareLoopVariable(EngStatement st)
		{
			string v = st.Text.Substring(4).Trim().Split(' ')[0];
			if (v.StartsWith("SequenceLocals.", StringComparison.OrdinalIgnoreCase)) v = v.Substring(15);
			if (SequenceLocals.Symbols.Item(v) == null)
				SequenceLocals.Symbols.Add(v, st.Kind == EngStatement.ForIn ? SymType.Real64 : SymType.Int32);
		}
	}

	public partial class EngRevision { public string Comment { get; set; } = ""; public string CurrentVersion { get; set; } = ""; }

	public partial class EngTopologyFile { public string LayerName { get; set; } public string FileName { get; set; } = ""; }

	public partial class EngTopologyFiles
	{
		internal readonly List<EngTopologyFile> List = new List<EngTopologyFile>();
		public int Count => List.Count;
		public EngTopologyFile Item(object index)
		{
			if (index is string s) return List.FirstOrDefault(x => string.Equals(x.LayerName, s, StringComparison.OrdinalIgnoreCase));
			int i = Convert.ToInt32(index);
			return i >= 1 && i <= List.Count ? List[i - 1] : null;
		}
	}

	public partial class EngMultiUUTPath { public string Name { get; set; } = ""; public bool XOut { get; set; } }

	public partial class EngMultiUUTPaths
	{
		internal readonly List<EngMultiUUTPath> List = new List<EngMultiUUTPath>();
		public int Count => List.Count;
		public EngMultiUUTPath Item(object index)
		{
			int i = Convert.ToInt32(index);
			if (i < 1 || i > List.Count) throw new ArgumentOutOfRangeException(nameof(index), "No UUT position " + i);
			return List[i - 1];
		}
	}

	public partial class EngPaths
	{
		internal readonly List<string> List = new List<string>();
		public int Count => List.Count;
		public string Item(object index) { int i = Convert.ToInt32(index); return i >= 1 && i <= List.Count ? List[i - 1] : null; }
		public string Add(string searchPath) { List.Add(searchPath); return searchPath; }
		public void Remove(object index) { int i = Convert.ToInt32(index); if (i >= 1 && i <= List.Count) List.RemoveAt(i - 1); }
	}

	public partial class EngPathCategories
	{
		internal readonly SortedDictionary<int, EngPaths> Map = new SortedDictionary<int, EngPaths>();
		public EngPaths Item(int category)
		{
			if (!Map.TryGetValue(category, out var p)) Map[category] = p = new EngPaths();
			return p;
		}
		internal IEnumerable<string> AllPaths => Map.Values.SelectMany(p => p.List);
	}

	public partial class EngPreference
	{
		public bool DataLogCaptureReport { get; set; }
		public string DataLogDirectory { get; set; } = "";
		public bool DataLogEnabled { get; set; }
		public int DataLogLevel { get; set; } = 1;
		public int DataLogSampleRate { get; set; }
		public int FailCountLimit { get; set; }
		public bool HaltOnFailure { get; set; }
		public bool IgnoreFailures { get; set; }
		public int LoopMode { get; set; } = 2;
		public bool ReportExceptions { get; set; }
		public bool ReportFail { get; set; }
		public bool ReportPass { get; set; }
		public int ThreadingTimeoutBehavior { get; set; }
		public bool ThreadingMarkNonThreadSafe { get; set; }
		public bool ThreadingForceSequentialMode { get; set; }
		public bool MultiUUTEnabled { get; set; }
		public int SameMultiUUT;
		public EngTopologyFiles TopologyFiles { get; } = new EngTopologyFiles();
		public EngMultiUUTPaths MultiUUTPaths { get; } = new EngMultiUUTPaths();

		public EngPreference()
		{
			TopologyFiles.List.Add(new EngTopologyFile { LayerName = "system" });
			TopologyFiles.List.Add(new EngTopologyFile { LayerName = "fixture" });
		}

		/// <summary>The number of UUT positions; more than one turns the throughput multiplier on.</summary>
		public int MultiUUTNumPositions
		{
			get => MultiUUTPaths.Count;
			set
			{
				while (MultiUUTPaths.List.Count < value) MultiUUTPaths.List.Add(new EngMultiUUTPath { Name = "UUT" + (MultiUUTPaths.List.Count + 1) });
				while (MultiUUTPaths.List.Count > Math.Max(value, 0)) MultiUUTPaths.List.RemoveAt(MultiUUTPaths.List.Count - 1);
				MultiUUTEnabled = value > 1;
			}
		}

		public void ConfigureMultiUUT(int numPositions) => ConfigureMultiUUTEx(numPositions, 0, 0);
		public void ConfigureMultiUUTEx(int numPositions, int bSameParameters, int bSameLimits)
		{
			MultiUUTNumPositions = numPositions;
			SameMultiUUT = (bSameParameters != 0 ? 1 : 0) | (bSameLimits != 0 ? 2 : 0);
		}
		public void ConfigureTestplanForMultiUUTDefaults() { MultiUUTEnabled = MultiUUTNumPositions > 1; SameMultiUUT = 0; }
		public void ConfigureTestplanForMultiUUTSameParameters() { SameMultiUUT = 1; }
		public void ConfigureTestplanForMultiUUTSameLimits() { SameMultiUUT = 2; }
		public void ConfigureTestplanForMultiUUTSameParametersAndLimits() { SameMultiUUT = 3; }
	}
}
