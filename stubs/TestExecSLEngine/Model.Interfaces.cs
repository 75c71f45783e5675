// Stand-in for the test executive engine's runtime object model: the stand-in objects answer to
// 001's interfaces (DorveTor), so the programs' typed variables and early-bound calls reach them;
// the members the interfaces don't declare are reached by the programs' late binding.
using System;
using System.Linq;
using DorveTor;

namespace TestExecSLEngine
{
	public partial class EngPlan : Testplan
	{
		void ITestplan.Run() => StartRun();
		void ITestplan.Stop() => EndRun(false);
		void ITestplan.Abort() => EndRun(true);
		void ITestplan.SendReportMessage(string Message) => Host?.Events.ReportMessage(Message);
		void ITestplan.ClearReport() => Host?.Events.AdviseClearReport();
		/// <summary>
		/// The schemaVersion argument is ignored. The plan goes through the same Save as an
		/// ordinary save, so the file written is the same whatever version is asked for. A failed
		/// write comes back as false, not as an exception.
		/// </summary>
		bool ITestplan.SaveAsPreviousVersion(string Path, object schemaVersion) => Save(Path);
		DorveTor.Statements ITestplan.Statements => Statements;
		DorveTor.Tests ITestplan.Tests => Tests;
		DorveTor.Preference ITestplan.Preference => Preference;
		DorveTor.PathCategories ITestplan.PathCategories => PathCategories;
		DorveTor.Revision ITestplan.Revision => Revision;
		DorveTor.TestplanHistory ITestplan.History => History;
		bool ITestplan.Threading => Sequences.Any(q => q.List.Any(s => s.Threaded));
		bool ITestplan.MultiUutTestplan => Preference.MultiUUTEnabled;
		int ITestplan.ExecutableTestCount => Sequences.Sum(q => q.List.Count(s => s.Kind == EngStatement.Test && !s.Skip && s.Enabled));
		TestplanState ITestplan.State => (TestplanState)State;
		string name;
		public string Name { get => name ?? System.IO.Path.GetFileNameWithoutExtension(Path); set => name = value; }
		public int CurrentTestCount { get; internal set; }
		public string CurrentTestExecuting { get; internal set; } = "";
	}

	public partial class EngStatements : Statements
	{
		Statement IStatements.this[object index] => Item(index);
		Statement IStatements.Add(int index, string testName, string FileName) => Add(index, testName, FileName);
	}

	public partial class EngStatement : Statement
	{
		public void SetCallData(string sequenceName, string testplanName)
		{
			Text = "call " + (string.IsNullOrEmpty(testplanName) ? sequenceName + " " + sequenceName : "external " + sequenceName + " " + testplanName);
		}

		/// <summary>Adds a limit on an output of the action at a 1-based position; returns the statement's limit count.</summary>
		public int InsertLimit(int actionIndex, string OutputName, LimitType LimitType, int limitIndex)
		{
			// The limitIndex argument is ignored. The new limit goes wherever Limits.Add puts it,
			// and an output that already has a limit in the selected variant keeps the one it has.
			// The value returned is the count of visible limits over all of the statement's
			// actions, not the position of the new limit.
			Actions.Item(actionIndex).Limits.Add(OutputName, (int)LimitType);
			return LimitsCount;
		}

		void IStatement.Execute() => throw new NotSupportedException("The stand-in engine runs whole testplans only");
		/// <summary>A new name keeps the statement's keyword.</summary>
		string IStatement.Name { get => Name; set => Text = Text.Substring(0, Text.Length - Name.Length) + value; }
		DorveTor.Actions IStatement.Actions => Actions;
		UutControl IStatement.MultiUutControl { get => (UutControl)MultiUutControl; set => MultiUutControl = (int)value; }
		LockingMode IStatement.ThreadLockingMode { get => (LockingMode)ThreadLockingMode; set => ThreadLockingMode = (int)value; }
		Symbols IStatement.CallParameters => CallParameters;
		Symbols IStatement.LimitSymbols => LimitSymbols;
	}

	public partial class EngTests : Tests
	{
		Test ITests.this[object index] => Item(index);
		Test ITests.Add(int index, string testName, string FileName) => new EngTest(plan.Statements.Add(index, "test " + testName, FileName));
		void ITests.Remove(object index) { var t = Item(index); if (t != null) t.Statement.Sequence.List.Remove(t.Statement); }
	}

	public partial class EngTest : Test
	{
		void ITest.Execute() => throw new NotSupportedException("The stand-in engine runs whole testplans only");
		LockingMode ITest.ThreadLockingMode { get => (LockingMode)ThreadLockingMode; set => ThreadLockingMode = (int)value; }
	}

	public partial class EngSymbols : Symbols
	{
		Symbol ISymbols.this[object index] => Item(index);
		Symbol ISymbols.Add(string symbolName, SymbolDataType symbolType, int index) => Add(symbolName, (int)symbolType, index);
	}

	public partial class EngSymbol : Symbol
	{
		DorveTor.Description ISymbol.Description => Description;
		/// <summary>The symbol's type; an array value is an array type whatever the symbol was declared as.</summary>
		public SymbolDataType TypeEnum =>
			value is int[] || value is int[,] ? SymbolDataType.CyreLinInt32Array
			: value is double[] || value is double[,] ? SymbolDataType.CyreLinReal64Array
			: value is string[] ? SymbolDataType.CyreLinStringArray
			: (SymbolDataType)Type;
	}

	public partial class EngDescription : Description
	{
		string[] Words => Text.Split(new[] { ' ', '\t', ',', ';' }, StringSplitOptions.RemoveEmptyEntries);
		public string KeywordAt(short index) => index >= 0 && index < Words.Length ? Words[index] : "";
		public bool FindKeyword(string keyword) => Words.Contains(keyword, StringComparer.OrdinalIgnoreCase);
	}

	public partial class EngSymbolTable : SymbolTable
	{
		void ISymbolTable.ReleaseTable() => Symbols.List.Clear();
		void ISymbolTable.Save() => throw new NotSupportedException("The stand-in engine saves symbol tables with their testplan");
		string ISymbolTable.Name { get => Name; set => Name = value; }
		Symbols ISymbolTable.Symbols => Symbols;
	}

	public partial class EngSymbolTables : SymbolTables
	{
		SymbolTable ISymbolTables.this[object index] => Item(index);
	}

	public partial class EngPreference : Preference
	{
		DorveTor.TopologyFiles IPreference.TopologyFiles => TopologyFiles;
		DorveTor.MultiUUTPaths IPreference.MultiUUTPaths => MultiUUTPaths;
		TimeoutMode IPreference.ThreadingTimeoutBehavior { get => (TimeoutMode)ThreadingTimeoutBehavior; set => ThreadingTimeoutBehavior = (int)value; }
		DataLogLevel IPreference.DataLogLevel { get => (DataLogLevel)DataLogLevel; set => DataLogLevel = (int)value; }
	}
	public partial class EngRevision : Revision { }
	public partial class EngTopologyFile : TopologyFile { string TopologyFile.Name => LayerName; }
	public partial class EngMultiUUTPath : MultiUUTPath { }
	public partial class EngAction : DorveTor.Action
	{
		string DorveTor.Action.Name { get => Name; set => Name = value; }
		Symbols DorveTor.Action.Symbols => Symbols;
		DorveTor.Limits DorveTor.Action.Limits => Limits;
	}
	public partial class EngLimit : Limit { Symbols Limit.Symbols => Symbols; }

	public partial class EngTopologyFiles : TopologyFiles
	{
		TopologyFile ITopologyFiles.this[object index] => Item(index);
	}

	public partial class EngMultiUUTPaths : MultiUUTPaths
	{
		MultiUUTPath IMultiUUTPaths.this[object index] => Item(index);
	}

	public partial class EngPathCategories : PathCategories
	{
		Paths IPathCategories.this[PathCategory category] => Item((int)category);
	}

	public partial class EngPaths : Paths
	{
		string IPaths.this[object index] => Item(index);
	}

	public partial class EngActions : Actions
	{
		DorveTor.Action IActions.this[object index] => Item(index);
		DorveTor.Action IActions.Add(int actionIndex, string actionName) => Add(actionIndex, actionName);
		DorveTor.Action IActions.AddSwitching(int actionIndex) => AddSwitching(actionIndex);
		void IActions.Remove(int actionIndex) { var a = Item(actionIndex); if (a != null) List.Remove(a); }
	}

	public partial class EngLimits : Limits
	{
		Limit ILimits.this[object index] => Item(index);
		Limit ILimits.Add(string OutputName, LimitType LimitType) => Add(OutputName, (int)LimitType);
	}

	public partial class CxComplex : CyreLinComplex { }
	public partial class CxPoint : CyreLinPoint { }
	public partial class CxRange : CyreLinRange { }
	public partial class CxPointArray : CyreLinPointArray { CyreLinPoint ICyreLinPointArray.Point(short index) => Point(index); }
	public partial class CxRangeArray : CyreLinRangeArray { CyreLinRange ICyreLinRangeArray.Range(short index) => Range(index); }
}
