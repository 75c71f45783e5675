// Stand-in for the test executive engine's testplan object: sequences, symbol tables in scope,
// variants, external symbol tables and the search paths the engine looks files up on.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace TestExecSLEngine
{
	public partial class EngPlan
	{
		public string Path = "";
		public EngRevision Revision { get; } = new EngRevision();
		public EngPreference Preference { get; } = new EngPreference();
		public EngPathCategories PathCategories { get; } = new EngPathCategories();
		internal readonly List<EngSequence> Sequences = new List<EngSequence>();
		internal EngSequence Selected;
		internal EngStatement SelectedStatement;
		internal readonly EngSymbolTable Globals, SystemTable;
		internal readonly List<EngSymbolTable> Externals = new List<EngSymbolTable>();
		internal readonly List<KeyValuePair<string, string>> VariantList = new List<KeyValuePair<string, string>>();
		public string SelectedVariant = "Normal";
		public int State = Runner.NotRun;
		internal readonly Dictionary<string, EngPlan> Libraries = new Dictionary<string, EngPlan>(StringComparer.OrdinalIgnoreCase);

		public EngPlan()
		{
			Globals = new EngSymbolTable(this, "TestPlanGlobals");
			SystemTable = new EngSymbolTable(this, "System");
			VariantList.Add(new KeyValuePair<string, string>("Normal", ""));
			Selected = CreateSequenceObject("Main");
		}

		EngSequence CreateSequenceObject(string name) { var s = new EngSequence(this, name); Sequences.Add(s); return s; }

		/// <summary>The selected sequence's statements; while the plan runs, those of the sequence running, a library's too.</summary>
		public EngStatements Statements => RunningSequence != null ? new EngStatements(RunningSequence.Plan, RunningSequence) : new EngStatements(this, Selected);
		internal EngSequence RunningSequence;
		public EngTests Tests => new EngTests(this);
		public int SequenceCount => Sequences.Count;
		public string SelectedSequenceName => Selected.Name;

		public EngSequence Sequence(string name) => Sequences.FirstOrDefault(s => string.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase));

		public bool CreateSequence(string seqName)
		{
			if (string.IsNullOrEmpty(seqName) || Sequence(seqName) != null) return false;
			CreateSequenceObject(seqName);
			return true;
		}

		/// <summary>Selects a sequence by name or 1-based position; the statements and sequence tables then describe it.</summary>
		public bool SelectSequence(object index)
		{
			EngSequence s;
			if (index is string n) s = Sequence(n);
			else { int i = Convert.ToInt32(index); s = i >= 1 && i <= Sequences.Count ? Sequences[i - 1] : null; }
			if (s == null) return false;
			Selected = s;
			SelectedStatement = null;
			return true;
		}

		internal IEnumerable<EngSymbolTable> TablesInScope()
		{
			yield return Globals;
			yield return Selected.SequenceLocals;
			yield return Selected.SequenceParms;
			yield return Selected.InterfaceParms;
			var st = SelectedStatement;
			yield return st != null ? st.TestStepLocals : new EngSymbolTable(this, "TestStepLocals");
			yield return st != null ? st.TestStepParms : new EngSymbolTable(this, "TestStepParms");
			foreach (var e in Externals) yield return e;
			yield return SystemTable;
		}

		internal EngSymbol FindSymbol(string table, string name)
		{
			foreach (var t in TablesInScope())
				if (string.IsNullOrEmpty(table) || string.Equals(t.Name, table, StringComparison.OrdinalIgnoreCase))
				{
					var s = t.Symbols.Item(name);
					if (s != null) return s;
				}
			return null;
		}

		/// <summary>Every folder the plan looks files up in: its search paths, then its own folder.</summary>
		internal IEnumerable<string> SearchFolders()
		{
			foreach (var p in PathCategories.AllPaths) yield return p;
			if (!string.IsNullOrEmpty(Path)) yield return System.IO.Path.GetDirectoryName(Path);
		}

		internal string FindFile(string fileName)
		{
			if (File.Exists(fileName)) return fileName;
			return SearchFolders().Select(d => System.IO.Path.Combine(d, fileName)).FirstOrDefault(File.Exists);
		}

		/// <summary>Attaches an external symbol table declared in a .tss file on the plan's search paths.</summary>
		public bool AddExternalSymbolTable(string Name)
		{
			if (Externals.Any(t => t.Name == Name)) return true;
			foreach (var dir in SearchFolders().Where(Directory.Exists))
				foreach (var file in Directory.GetFiles(dir, "*.tss"))
				{
					var t = PlanFile.LoadSymbolTable(this, file, Name);
					if (t != null) { Externals.Add(t); return true; }
				}
			return false;
		}

		public bool RemoveExternalSymbolTable(string Name) => Externals.RemoveAll(t => t.Name == Name) > 0;

		public bool AddVariant(string Name, string BaseName)
		{
			if (VariantList.Any(v => v.Key == Name) || !VariantList.Any(v => v.Key == BaseName)) return false;
			VariantList.Add(new KeyValuePair<string, string>(Name, BaseName));
			return true;
		}

		public bool RemoveVariant(string Name)
		{
			if (Name == "Normal" || VariantList.Any(v => v.Value == Name)) return false;
			if (SelectedVariant == Name) SelectedVariant = "Normal";
			return VariantList.RemoveAll(v => v.Key == Name) > 0;
		}

		public bool SelectVariant(string Name)
		{
			if (!VariantList.Any(v => v.Key == Name)) return false;
			SelectedVariant = Name;
			return true;
		}

		public bool Save(string path)
		{
			try { PlanFile.Save(this, path); Path = path; return true; }
			catch (Exception) { return false; }
		}

		/// <summary>The sequence a call statement names: one of this plan, or one of a library file on the search paths.</summary>
		internal EngSequence CallTarget(EngStatement call)
		{
			if (string.IsNullOrEmpty(call.CallTestplanName)) return Sequence(call.CallSequenceName);
			var lib = Library(call.CallTestplanName);
			return lib?.Sequence(call.CallSequenceName);
		}

		internal EngPlan Library(string fileName)
		{
			if (Libraries.TryGetValue(fileName, out var lib)) return lib;
			var file = FindFile(fileName);
			if (file == null) return null;
			lib = PlanFile.Load(file);
			lib.PathCategories.Map.Clear();
			foreach (var kv in PathCategories.Map) lib.PathCategories.Item(kv.Key).List.AddRange(kv.Value.List);
			Libraries[fileName] = lib;
			return lib;
		}
	}
}
