// Stand-in for the test executive engine's runtime object model (the objects behind 001's
// interfaces that the engine hands out): testplans, sequences, statements, actions, limits and
// symbols, as plain managed objects. Only what the operator programs call is here.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using SDT = DorveTor.SymbolDataType;

namespace TestExecSLEngine
{
	/// <summary>A named value of a symbol table, an action parameter or a limit.</summary>
	public partial class EngSymbol
	{
		internal EngPlan Plan;
		public string Name { get; set; }
		public int Type;
		object value;
		public string ReferenceTable { get; private set; } = "";
		public string ReferenceName { get; private set; } = "";
		public EngDescription Description { get; } = new EngDescription();

		public EngSymbol(EngPlan plan, string name, int type) { Plan = plan; Name = name; Type = type; value = DefaultValue(type); }

		public bool IsReference => ReferenceName.Length > 0;

		public void SetReference(string refName, string tableName) { ReferenceName = refName ?? ""; ReferenceTable = tableName ?? ""; }

		/// <summary>
		/// The value; a reference reads and writes the symbol it names (a reference whose symbol isn't
		/// there becomes a plain symbol when written). Structured values come back as copies, arrays as
		/// they are held, so that an element written goes to the symbol.
		/// </summary>
		public object Value
		{
			get
			{
				if (IsReference)
				{
					var target = Plan?.FindSymbol(ReferenceTable, ReferenceName);
					if (target == null) throw new InvalidOperationException("Symbol " + ReferenceTable + "." + ReferenceName + " not found");
					return target.Value;
				}
				return value is Array ? value : Values.Copy(value);
			}
			set
			{
				var target = IsReference ? Plan?.FindSymbol(ReferenceTable, ReferenceName) : null;
				if (target != null) { target.Value = value; return; }
				ReferenceName = ""; ReferenceTable = ""; this.value = Values.ToType(Values.Copy(value), Type);
			}
		}

		internal object RawValue { get => value; set => this.value = value; }

		public static object DefaultValue(int type)
		{
			switch (type)
			{
				case SymType.Int32: case SymType.Boolean: return 0;
				case SymType.Real64: return 0.0;
				case SymType.Complex: return new CxComplex();
				case SymType.Point: return new CxPoint();
				case SymType.Range: return new CxRange();
				case SymType.PointArray: return new CxPointArray();
				case SymType.RangeArray: return new CxRangeArray();
				default: return "";
			}
		}
	}

	/// <summary>The numbers of 001's SymbolDataType (CyreLinInt32 = 1 …), and the extra boolean type.</summary>
	public static class SymType
	{
		public const int Int32 = (int)SDT.CyreLinInt32, Real64 = (int)SDT.CyreLinReal64, String = (int)SDT.CyreLinString,
			SwitchPath = (int)SDT.CyreLinSwitchPath, Inst = (int)SDT.CyreLinInst, Int32Array = (int)SDT.CyreLinInt32Array,
			Real64Array = (int)SDT.CyreLinReal64Array, StringArray = (int)SDT.CyreLinStringArray, ObjectLifetime = (int)SDT.CyreLinObjectLifetime,
			Complex = (int)SDT.CyreLinComplex, Point = (int)SDT.CyreLinPoint, PointArray = (int)SDT.CyreLinPointArray, Range = (int)SDT.CyreLinRange,
			RangeArray = (int)SDT.CyreLinRangeArray, Unknown = (int)SDT.CyrelinUnknown, Boolean = Unknown + 1;
	}

	public partial class EngDescription { public string Text { get; set; } = ""; }

	/// <summary>An ordered collection reached by 1-based position or by name.</summary>
	public partial class EngSymbols
	{
		internal readonly EngPlan Plan;
		internal readonly List<EngSymbol> List = new List<EngSymbol>();
		public EngSymbols(EngPlan plan) { Plan = plan; }
		public int Count => List.Count;

		public EngSymbol Item(object index)
		{
			if (index is string s) return List.FirstOrDefault(x => string.Equals(x.Name, s, StringComparison.OrdinalIgnoreCase));
			int i = Convert.ToInt32(index);
			return i >= 1 && i <= List.Count ? List[i - 1] : null;
		}

		public EngSymbol Add(string symbolName, int symbolType, int index = -1)
		{
			if (Item(symbolName) != null) throw new ArgumentException("Symbol " + symbolName + " already exists");
			var sym = new EngSymbol(Plan, symbolName, symbolType);
			int at = index < 1 || index > List.Count + 1 ? List.Count : index - 1;
			List.Insert(at, sym);
			return sym;
		}

		public void Remove(object index) { var s = Item(index); if (s != null) List.Remove(s); }

		internal EngSymbols CloneFor(EngPlan plan)
		{
			var c = new EngSymbols(plan);
			foreach (var s in List)
			{
				var n = new EngSymbol(plan, s.Name, s.Type) { RawValue = Values.Copy(s.RawValue) };
				if (s.IsReference) n.SetReference(s.ReferenceName, s.ReferenceTable);
				n.Description.Text = s.Description.Text;
				c.List.Add(n);
			}
			return c;
		}
	}

	public partial class EngSymbolTable
	{
		public string Name { get; set; }
		public EngSymbols Symbols { get; }
		public EngSymbolTable(EngPlan plan, string name) { Name = name; Symbols = new EngSymbols(plan); }
	}

	/// <summary>The tables in scope: the plan's globals, the selected sequence's and statement's tables, the attached external tables.</summary>
	public partial class EngSymbolTables
	{
		readonly EngPlan plan;
		public EngSymbolTables(EngPlan plan) { this.plan = plan; }
		List<EngSymbolTable> Tables => plan == null ? new List<EngSymbolTable>() : plan.TablesInScope().ToList();
		public int Count => Tables.Count;
		public EngSymbolTable Item(object index)
		{
			var t = Tables;
			if (index is string s) return t.FirstOrDefault(x => string.Equals(x.Name, s, StringComparison.OrdinalIgnoreCase));
			int i = Convert.ToInt32(index);
			return i >= 1 && i <= t.Count ? t[i - 1] : null;
		}
	}

	public partial class EngLimit
	{
		public string OutputName { get; }
		public int LimitType { get; }
		public string Variant;
		public EngSymbols Symbols { get; }

		public const int MinMax = (int)DorveTor.LimitType.LimitMinMax, NominalTolerance = (int)DorveTor.LimitType.LimitNominalTolerance,
			Equivalence = (int)DorveTor.LimitType.LimitEquivalence;

		public EngLimit(EngPlan plan, string outputName, int limitType, int dataType, string variant)
		{
			OutputName = outputName; LimitType = limitType; Variant = variant; Symbols = new EngSymbols(plan);
			if (dataType == SymType.String && limitType != Equivalence) dataType = SymType.Real64;
			foreach (var n in SymbolNames(limitType))
				Symbols.Add(n, limitType == Equivalence ? dataType : SymType.Real64);
		}

		internal static string[] SymbolNames(int limitType) =>
			limitType == MinMax ? new[] { "Minimum", "Maximum" } : limitType == NominalTolerance ? new[] { "Nominal", "+/- Tolerance" } : new[] { "Equivalence" };

		/// <summary>The lowest and highest value the limit lets through.</summary>
		public object Low => LimitType == MinMax ? Symbols.Item("Minimum").Value
			: LimitType == NominalTolerance ? (object)(Values.ToDouble(Symbols.Item("Nominal").Value) - Values.ToDouble(Symbols.Item("+/- Tolerance").Value))
			: Symbols.Item("Equivalence").Value;
		public object High => LimitType == MinMax ? Symbols.Item("Maximum").Value
			: LimitType == NominalTolerance ? (object)(Values.ToDouble(Symbols.Item("Nominal").Value) + Values.ToDouble(Symbols.Item("+/- Tolerance").Value))
			: Symbols.Item("Equivalence").Value;

		/// <summary>Judges a result: within the range for numeric limits, the same text for an equivalence.</summary>
		public bool Passes(object result)
		{
			if (LimitType == Equivalence)
			{
				object eq = Symbols.Item("Equivalence").Value;
				if (Values.IsNumber(result) && Values.IsNumber(eq)) return Values.ToDouble(result) == Values.ToDouble(eq);
				return Values.ToText(result) == Values.ToText(eq);
			}
			double v = Values.ToDouble(result);
			return v >= Values.ToDouble(Low) && v <= Values.ToDouble(High);
		}
	}

	/// <summary>The limits of an action in the selected variant; a limit added in a variant holds only there.</summary>
	public partial class EngLimits
	{
		readonly EngAction action;
		internal readonly List<EngLimit> All = new List<EngLimit>();
		public EngLimits(EngAction action) { this.action = action; }
		string Variant => action.Plan?.SelectedVariant ?? "Normal";
		internal List<EngLimit> Visible
		{
			get
			{
				var v = Variant;
				var own = All.Where(l => l.Variant == v).Select(l => l.OutputName).ToList();
				return All.Where(l => l.Variant == v || (l.Variant == "Normal" && !own.Contains(l.OutputName))).ToList();
			}
		}
		public int Count => Visible.Count;

		public EngLimit Item(object index)
		{
			var vis = Visible;
			if (index is string s) return vis.FirstOrDefault(x => x.OutputName == s);
			int i = Convert.ToInt32(index);
			return i >= 1 && i <= vis.Count ? vis[i - 1] : null;
		}

		/// <summary>Adds a limit on an output of the action; an output that has one in this variant keeps it.</summary>
		public EngLimit Add(string OutputName, int LimitType)
		{
			var existing = All.FirstOrDefault(l => l.OutputName == OutputName && l.Variant == Variant);
			if (existing != null) return existing;
			int dataType = action.OutputType(OutputName);
			var limit = new EngLimit(action.Plan, OutputName, LimitType, dataType, Variant);
			All.Add(limit);
			return limit;
		}

		public void Remove(object outputNameOrLimitIndex)
		{
			var l = Item(outputNameOrLimitIndex);
			if (l != null) All.Remove(l);
		}
	}

	public partial class EngAction
	{
		internal EngPlan Plan;
		public string Name { get; set; }
		public EngSymbols Symbols { get; }
		public EngLimits Limits { get; }
		internal ActionDef Def;

		internal EngAction(EngPlan plan, string name, ActionDef def)
		{
			Plan = plan; Name = name; Def = def; Symbols = new EngSymbols(plan); Limits = new EngLimits(this);
			foreach (var p in def.Inputs) Symbols.Add(p.Name, p.Type);
		}

		internal int OutputType(string output) => Def.Outputs.FirstOrDefault(o => o.Name == output)?.Type ?? SymType.Real64;
	}

	public partial class EngActions
	{
		readonly EngStatement stmt;
		internal readonly List<EngAction> List = new List<EngAction>();
		public EngActions(EngStatement stmt) { this.stmt = stmt; }
		public int Count => List.Count;
		public EngAction Item(object index)
		{
			if (index is string s) return List.FirstOrDefault(a => a.Name == s);
			int i = Convert.ToInt32(index);
			return i >= 1 && i <= List.Count ? List[i - 1] : null;
		}

		/// <summary>Adds the action at a 1-based position; the name must be a known action.</summary>
		public EngAction Add(int index, string actionName)
		{
			var def = ActionDefs.Find(stmt.Plan, actionName);
			if (def == null) throw new ArgumentException("Unknown action " + actionName);
			return Insert(index, new EngAction(stmt.Plan, actionName, def));
		}

		public EngAction AddSwitching(int index) => Insert(index, new EngAction(stmt.Plan, ActionDefs.Switching.Name, ActionDefs.Switching));

		internal EngAction Insert(int index, EngAction a)
		{
			List.Insert(index < 1 || index > List.Count + 1 ? List.Count : index - 1, a);
			return a;
		}
	}
}
