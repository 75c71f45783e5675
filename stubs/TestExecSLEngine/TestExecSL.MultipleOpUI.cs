// Part of the engine stand-in (stubs/TestExecSLEngine): what the multi-UUT operator program (009) needs
// of the engine: its preferences file (users, registered testplans and UUT types), the testplan's
// variants and history, the UUT symbols of a multi-UUT testplan, and the tests' results at each UUT
// position (the run judges each position's limits, see Runner).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using DorveTor;

namespace TestExecSLEngine
{
	public partial class TestExecSL
	{
		/// <summary>The engine's preferences file, read from the working directory when the engine starts.</summary>
		public const string PreferencesFile = "Preferences.upf";

		private void ReadPreferences()
		{
			if (!File.Exists(PreferencesFile))
				return;
			XElement root = XElement.Load(PreferencesFile);
			foreach (XElement user in root.Elements("User"))
				((Security)Security).AddUser((string)user.Attribute("Name"), (string)user.Attribute("Password"));
			foreach (XElement plan in root.Elements("RegisteredTestplan"))
				((RegisteredTestplans)RegisteredTestplans).Add((string)plan.Attribute("Path"), (string)plan.Attribute("DefaultVariant") ?? "");
			foreach (XElement uut in root.Elements("RegisteredUUT"))
				((RegisteredUUTs)RegisteredUUTs).Add((string)uut.Attribute("Name"), (string)uut.Attribute("Description") ?? "", (int)uut.Attribute("Testplan"));
		}
	}

	public partial class EngPlan
	{
		public TestplanVariants Variants => new TestplanVariants(VariantList.Select(v => v.Key).ToList());
		public TestplanHistory History { get; } = new TestplanHistory();

		private EngSymbols Locals => Sequences.First().SequenceLocals.Symbols;

		/// <summary>
		/// Declares the symbols the engine keeps for the UUT: its serial number and type, the position
		/// in test (1 for the one UUT), and for a multi-UUT testplan the positions (1 to the number of
		/// positions), their names, serial numbers, X-out flags (0 tests the position, 1 leaves it
		/// out) and testing states.
		/// </summary>
		internal void DeclareUutSymbols()
		{
			Declare(SystemTable.Symbols, "SerialNumber", SymType.String, "");
			Declare(SystemTable.Symbols, "ModuleType", SymType.String, "");
			Declare(Locals, "UutPosId", SymType.Int32, 1);
			if (!Preference.MultiUUTEnabled)
				return;
			var paths = Preference.MultiUUTPaths.List;
			Declare(Locals, "UutMinPosId", SymType.Int32, 1);
			Declare(Locals, "UutMaxPosId", SymType.Int32, paths.Count);
			Declare(Locals, "UutPosNames", SymType.StringArray, PositionArray(paths.Select(p => p.Name)));
			Declare(Locals, "UutSerialNumbers", SymType.StringArray, PositionArray(paths.Select(p => "")));
			Declare(Locals, "UutXoutFlags", SymType.Int32Array, PositionArray(paths.Select(p => p.XOut ? 1 : 0)));
			Declare(Locals, "UutTestingStates", SymType.Int32Array, PositionArray(paths.Select(p => (int)TestplanState.TestplanNotRun)));
		}

		private static void Declare(EngSymbols symbols, string name, int type, object value)
		{
			if (symbols.Item(name) == null)
				symbols.Add(name, type).Value = value;
		}

		private static Array PositionArray<T>(IEnumerable<T> values)
		{
			T[] items = values.ToArray();
			Array array = Array.CreateInstance(typeof(T), new[] { items.Length }, new[] { 1 });
			for (int i = 0; i < items.Length; i++)
				array.SetValue(items[i], i + 1);
			return array;
		}

		private Array UutArray(string name)
		{
			DeclareUutSymbols();
			return (Array)Locals.Item(name).Value;
		}

		/// <summary>
		/// The positions a test is judged at, as its multi-UUT control says: every position whose X-out
		/// flag is 0, or the one in UutPosId; 0 where it runs once (and for the one UUT).
		/// </summary>
		internal List<int> PositionsToTest(EngStatement test)
		{
			int control = Preference.MultiUUTEnabled ? test.MultiUutControl : 0;
			DeclareUutSymbols();
			if (control == (int)UutControl.UutControlPosId)
				return new List<int> { Convert.ToInt32(Locals.Item("UutPosId").Value) };
			if (control != (int)UutControl.UutControlAll)
				return new List<int> { 0 };
			Array flags = UutArray("UutXoutFlags");
			return Enumerable.Range(flags.GetLowerBound(0), flags.Length).Where(p => Convert.ToInt32(flags.GetValue(p)) == 0).ToList();
		}

		internal int UutPosition
		{
			set { if (value > 0) Locals.Item("UutPosId").Value = value; }
		}

		internal void ResetUutStates()
		{
			if (!Preference.MultiUUTEnabled)
				return;
			Array states = UutArray("UutTestingStates");
			for (int position = states.GetLowerBound(0); position <= states.GetUpperBound(0); position++)
				states.SetValue((int)TestplanState.TestplanNotRun, position);
		}

		/// <summary>Keeps a position's testing state: a failure stays failed for the rest of the run.</summary>
		internal void SetUutState(int position, bool passed)
		{
			if (position == 0)
				return;
			Array states = UutArray("UutTestingStates");
			if (position > states.GetUpperBound(0))
				return;
			if (!passed || Convert.ToInt32(states.GetValue(position)) != (int)TestplanState.TestplanFailed)
				states.SetValue(passed ? (int)TestplanState.TestplanPassed : (int)TestplanState.TestplanFailed, position);
		}

		/// <summary>Marks the positions that an ended run cut short: each one to test that hasn't failed.</summary>
		internal void CutShortUuts()
		{
			if (!Preference.MultiUUTEnabled)
				return;
			Array states = UutArray("UutTestingStates"), flags = UutArray("UutXoutFlags");
			for (int position = states.GetLowerBound(0); position <= states.GetUpperBound(0); position++)
				if (Convert.ToInt32(flags.GetValue(position)) == 0 && Convert.ToInt32(states.GetValue(position)) != (int)TestplanState.TestplanFailed)
					states.SetValue((int)TestplanState.TestplanAbort, position);
		}

		/// <summary>Counts the UUTs of a finished run in the history: each position's testing state, or the one UUT's.</summary>
		internal void CountUuts()
		{
			History.PassedUUTCount += UutsWith(TestplanState.TestplanPassed);
			History.FailedUUTCount += UutsWith(TestplanState.TestplanFailed);
		}

		private int UutsWith(TestplanState result)
		{
			if (!Preference.MultiUUTEnabled)
				return State == (int)result ? 1 : 0;
			return UutArray("UutTestingStates").Cast<object>().Count(s => Convert.ToInt32(s) == (int)result);
		}
	}

	/// <summary>The testplan's variants, by 1-based position.</summary>
	public class TestplanVariants : DorveTor.TestplanVariants
	{
		private readonly List<string> variants;

		public TestplanVariants(List<string> variants)
		{
			this.variants = variants;
		}

		public int Count { get { return variants.Count; } }
		public string this[object index] { get { return variants[Convert.ToInt32(index) - 1]; } }
	}

	/// <summary>How many UUTs the testplan's runs have tested, passed and failed.</summary>
	public class TestplanHistory : DorveTor.TestplanHistory
	{
		public int PassedUUTCount { get; internal set; }
		public int FailedUUTCount { get; internal set; }
		public int TestedUUTCount { get { return PassedUUTCount + FailedUUTCount; } }

		public void ClearHistory()
		{
			PassedUUTCount = 0;
			FailedUUTCount = 0;
		}
	}
}
