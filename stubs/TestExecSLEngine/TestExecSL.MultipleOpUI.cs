// Part of the engine stand-in (stubs/TestExecSLEngine): what the multi-UUT operator program (009) needs
// of the engine: its preferences file (users, registered testplans and UUT types), the testplan's
// variants, the UUT symbols of a multi-UUT testplan, and the tests' results at each UUT position. A
// test's result comes from its actions' limits: the action's output symbol holds the measured value
// (one value, or one per position separated by commas) and the limit's Low and High symbols the bounds.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using TestExecSLEngine.Objects;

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
}

namespace TestExecSLEngine.Objects
{
	using DorveTor;

	public partial class Testplan
	{
		public TestplanVariants Variants { get { return new TestplanVariants(variants); } }

		private SymbolTable Locals { get { return SymbolTables["SequenceLocals"]; } }

		/// <summary>
		/// Declares the symbols the engine keeps for the UUT: its serial number and type, and for a
		/// multi-UUT testplan the positions (1 to the number of positions), their names, serial
		/// numbers, X-out flags (0 tests the position, 1 leaves it out) and testing states.
		/// </summary>
		internal void DeclareUutSymbols()
		{
			Declare(SymbolTables["System"], "SerialNumber", SymbolDataType.CyreLinString, "");
			Declare(SymbolTables["System"], "ModuleType", SymbolDataType.CyreLinString, "");
			if (!MultiUutTestplan)
				return;
			MultiUUTPath[] paths = Preference.MultiUUTPaths.All.ToArray();
			Declare(Locals, "UutMinPosId", SymbolDataType.CyreLinInt32, 1);
			Declare(Locals, "UutMaxPosId", SymbolDataType.CyreLinInt32, paths.Length);
			Declare(Locals, "UutPosId", SymbolDataType.CyreLinInt32, 1);
			Declare(Locals, "UutPosNames", SymbolDataType.CyreLinStringArray, PositionArray(paths.Select(p => p.Name)));
			Declare(Locals, "UutSerialNumbers", SymbolDataType.CyreLinStringArray, PositionArray(paths.Select(p => "")));
			Declare(Locals, "UutXoutFlags", SymbolDataType.CyreLinInt32Array, PositionArray(paths.Select(p => p.XOut ? 1 : 0)));
			Declare(Locals, "UutTestingStates", SymbolDataType.CyreLinInt32Array, PositionArray(paths.Select(p => (int)TestplanState.TestplanNotRun)));
		}

		private static void Declare(SymbolTable table, string name, SymbolDataType type, object value)
		{
			if (table.Symbols.Find(name) == null)
				table.Symbols.Add(name, type).Value = value;
		}

		private static Array PositionArray<T>(IEnumerable<T> values)
		{
			T[] items = values.ToArray();
			Array array = Array.CreateInstance(typeof(T), new[] { items.Length }, new[] { 1 });
			for (int i = 0; i < items.Length; i++)
				array.SetValue(items[i], i + 1);
			return array;
		}

		/// <summary>
		/// Runs the test at each position to test (every X-out flag of 0, or the one UUT), reports
		/// each measurement and keeps each position's testing state.
		/// </summary>
		partial void ExecuteActions(Statement statement, ref bool failed)
		{
			if (!MultiUutTestplan)
			{
				failed |= !Measure(statement, 0);
				return;
			}
			DeclareUutSymbols();
			Array flags = (Array)Locals.Symbols["UutXoutFlags"].Value;
			Array states = (Array)Locals.Symbols["UutTestingStates"].Value;
			if (CurrentTestCount == 0)
				for (int position = states.GetLowerBound(0); position <= states.GetUpperBound(0); position++)
					states.SetValue((int)TestplanState.TestplanNotRun, position);
			for (int position = flags.GetLowerBound(0); position <= flags.GetUpperBound(0); position++)
			{
				if (Convert.ToInt32(flags.GetValue(position)) != 0)
					continue;
				Locals.Symbols["UutPosId"].Value = position;
				bool passed = Measure(statement, position);
				failed |= !passed;
				if (!passed || Convert.ToInt32(states.GetValue(position)) != (int)TestplanState.TestplanFailed)
					states.SetValue(passed ? (int)TestplanState.TestplanPassed : (int)TestplanState.TestplanFailed, position);
			}
		}

		/// <summary>The UUTs the run ended with the result: each position's testing state, or the one UUT's.</summary>
		private int UutsWith(TestplanState result)
		{
			if (!MultiUutTestplan)
				return State == result ? 1 : 0;
			DeclareUutSymbols();
			return ((Array)Locals.Symbols["UutTestingStates"].Value).Cast<object>().Count(s => Convert.ToInt32(s) == (int)result);
		}

		/// <summary>Checks each limit of the test's actions at the position; true when all are met.</summary>
		private bool Measure(Statement statement, int position)
		{
			bool passed = true;
			foreach (Action action in statement.Actions.All)
				foreach (Limit limit in action.Limits.All)
				{
					string[] values = Convert.ToString(action.Symbols[limit.OutputName].Value, CultureInfo.InvariantCulture).Split(',');
					double value = Number(values[Math.Min(Math.Max(position - 1, 0), values.Length - 1)]);
					bool met = value >= Number(limit.Symbols["Low"].Value) && value <= Number(limit.Symbols["High"].Value);
					passed &= met;
					string message = statement.Name + ": " + limit.OutputName + " = " + value.ToString(CultureInfo.InvariantCulture) + (met ? " passed" : " failed") + "\r\n";
					engine.Raise(s => s.ReportMessageEx1(message, position));
				}
			return passed;
		}

		private static double Number(object value)
		{
			return Convert.ToDouble(value, CultureInfo.InvariantCulture);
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
}
