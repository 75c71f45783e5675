// Part of the engine stand-in (stubs/TestExecSLEngine): the loaded testplan. It holds its symbol
// tables, variants, sequences and external symbol tables, keeps its run state and raises the control's
// events through the engine as it changes. Save writes it to a file that LoadTestplan reads back.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using DorveTor;

namespace TestExecSLEngine.Objects
{
	public partial class Testplan : DorveTor.Testplan
	{
		/// <summary>The tables every testplan has.</summary>
		private static readonly string[] StandardTables =
			{ "System", "TestPlanGlobals", "SequenceLocals", "SequenceParms", "InterfaceParms", "TestStepLocals", "TestStepParms" };

		private readonly TestExecSL engine;
		private readonly List<string> variants = new List<string> { "Default" };
		private readonly List<string> sequences = new List<string> { "Main" };
		private readonly List<string> externalTables = new List<string>();

		public Testplan(TestExecSL engine, string path)
		{
			this.engine = engine;
			Path = path;
			Name = System.IO.Path.GetFileNameWithoutExtension(path);
			SymbolTables = new SymbolTables();
			foreach (string table in StandardTables)
				SymbolTables.Add(table);
			Statements = new Statements(this);
			Tests = new Tests(this);
			Preference = new Preference(this);
			State = TestplanState.TestplanNotRun;
		}

		internal TestExecSL Engine { get { return engine; } }
		public string Path { get; private set; }
		public string Name { get; set; }
		public TestplanState State { get; internal set; }
		public SymbolTables SymbolTables { get; internal set; }
		public string SelectedVariant { get; private set; } = "Default";
		public string SelectedSequenceName { get; private set; } = "Main";
		public int SequenceCount { get { return sequences.Count; } }

		public Statements Statements { get; private set; }
		DorveTor.Statements ITestplan.Statements { get { return Statements; } }
		public Tests Tests { get; private set; }
		DorveTor.Tests ITestplan.Tests { get { return Tests; } }
		public Preference Preference { get; private set; }
		DorveTor.Preference ITestplan.Preference { get { return Preference; } }
		public PathCategories PathCategories { get; } = new PathCategories();
		DorveTor.PathCategories ITestplan.PathCategories { get { return PathCategories; } }
		public TestplanHistory History { get; } = new TestplanHistory();
		DorveTor.TestplanHistory ITestplan.History { get { return History; } }
		public Revision Revision { get; } = new Revision();
		DorveTor.Revision ITestplan.Revision { get { return Revision; } }

		/// <summary>Whether any statement runs in a thread of its own.</summary>
		public bool Threading { get { return Statements.All.Any(s => s.Threaded); } }
		public bool MultiUutTestplan { get { return Preference.MultiUUTEnabled; } }

		public bool SelectVariant(string Name)
		{
			if (!variants.Contains(Name))
				return false;
			SelectedVariant = Name;
			return true;
		}

		public bool AddVariant(string Name, string BaseName)
		{
			if (variants.Contains(Name) || !variants.Contains(BaseName))
				return false;
			variants.Add(Name);
			return true;
		}

		public bool RemoveVariant(string Name)
		{
			if (Name == SelectedVariant)
				return false;
			return variants.Remove(Name);
		}

		public bool CreateSequence(string seqName)
		{
			if (sequences.Contains(seqName))
				return false;
			sequences.Add(seqName);
			return true;
		}

		/// <summary>Selects a sequence by name or 1-based position.</summary>
		public bool SelectSequence(object index)
		{
			string name = index as string ?? (Convert.ToInt32(index) >= 1 && Convert.ToInt32(index) <= sequences.Count ? sequences[Convert.ToInt32(index) - 1] : null);
			if (name == null || !sequences.Contains(name))
				return false;
			SelectedSequenceName = name;
			return true;
		}

		/// <summary>Adds a table for the symbol table file; its name is the file's name.</summary>
		public bool AddExternalSymbolTable(string Name)
		{
			string table = System.IO.Path.GetFileNameWithoutExtension(Name);
			if (externalTables.Contains(table))
				return false;
			externalTables.Add(table);
			SymbolTables.Add(table);
			return true;
		}

		public bool RemoveExternalSymbolTable(string Name)
		{
			string table = System.IO.Path.GetFileNameWithoutExtension(Name);
			if (!externalTables.Remove(table))
				return false;
			SymbolTables.Remove(table);
			return true;
		}

		public void SendReportMessage(string Message)
		{
			engine.Raise(s => s.ReportMessage(Message));
		}

		public void ClearReport()
		{
			engine.Raise(s => s.AdviseClearReport());
		}

		public bool SaveAsPreviousVersion(string Path, object schemaVersion = null)
		{
			throw new NotSupportedException("SaveAsPreviousVersion");
		}

		/// <summary>Writes the testplan to the file; false when the file can't be written.</summary>
		public bool Save(string Path)
		{
			XElement root = new XElement("Testplan", new XAttribute("Name", Name ?? ""),
				variants.Select(v => new XElement("Variant", v)),
				sequences.Select(q => new XElement("Sequence", q)),
				externalTables.Select(t => new XElement("ExternalSymbolTable", t)),
				SymbolTables.All.Select(t => new XElement("SymbolTable", new XAttribute("Name", t.Name), t.Symbols.ToXml())));
			SaveParts(root);
			try
			{
				root.Save(Path);
			}
			catch (IOException)
			{
				return false;
			}
			catch (UnauthorizedAccessException)
			{
				return false;
			}
			this.Path = Path;
			return true;
		}

		/// <summary>The testplan in the file, or null when there is no testplan file there.</summary>
		internal static Testplan Read(TestExecSL engine, string path)
		{
			XElement root;
			try
			{
				root = XElement.Load(path);
			}
			catch (Exception e) when (e is IOException || e is UnauthorizedAccessException || e is System.Xml.XmlException)
			{
				return null;
			}
			if (root.Name != "Testplan")
				return null;
			Testplan plan = new Testplan(engine, path);
			plan.Name = (string)root.Attribute("Name");
			plan.variants.Clear();
			plan.variants.AddRange(root.Elements("Variant").Select(e => e.Value));
			plan.sequences.Clear();
			plan.sequences.AddRange(root.Elements("Sequence").Select(e => e.Value));
			plan.externalTables.AddRange(root.Elements("ExternalSymbolTable").Select(e => e.Value));
			foreach (XElement t in root.Elements("SymbolTable"))
			{
				plan.SymbolTables.Add((string)t.Attribute("Name")).Symbols.ReadXml(t);
			}
			plan.ReadParts(root);
			return plan;
		}

		/// <summary>The statements, preferences, revision and search paths in the saved form.</summary>
		private void SaveParts(XElement root)
		{
			root.Add(Statements.All.Select(s => s.ToXml()),
				new XElement("Preference", typeof(Preference).GetProperties()
					.Where(p => p.CanWrite && (p.PropertyType.IsPrimitive || p.PropertyType.IsEnum || p.PropertyType == typeof(string)))
					.Select(p => new XAttribute(p.Name, p.GetValue(Preference)))),
				Preference.TopologyFiles.All.Select(f => new XElement("TopologyFile", new XAttribute("Name", f.Name), f.FileName)),
				Preference.MultiUUTPaths.All.Select(m => new XElement("MultiUUTPath", new XAttribute("XOut", m.XOut), m.Name)),
				new XElement("Revision", new XAttribute("Comment", Revision.Comment), new XAttribute("CurrentVersion", Revision.CurrentVersion)),
				Enum.GetValues(typeof(PathCategory)).Cast<PathCategory>().Distinct().SelectMany(c =>
					PathCategories[c].All.Select(p => new XElement("Path", new XAttribute("Category", (int)c), p))));
		}

		private void ReadParts(XElement root)
		{
			foreach (XElement s in root.Elements("Statement"))
				Statements.Insert(0, Statement.FromXml(this, s));
			foreach (XAttribute a in root.Element("Preference").Attributes())
			{
				System.Reflection.PropertyInfo p = typeof(Preference).GetProperty(a.Name.LocalName);
				p.SetValue(Preference, p.PropertyType.IsEnum ? Enum.Parse(p.PropertyType, a.Value) : Convert.ChangeType(a.Value, p.PropertyType, CultureInfo.InvariantCulture));
			}
			foreach (XElement f in root.Elements("TopologyFile"))
				Preference.TopologyFiles.Get((string)f.Attribute("Name")).FileName = f.Value;
			List<XElement> paths = root.Elements("MultiUUTPath").ToList();
			for (int i = 0; i < paths.Count; i++)
			{
				Preference.MultiUUTPaths[i + 1].Name = paths[i].Value;
				Preference.MultiUUTPaths[i + 1].XOut = (bool)paths[i].Attribute("XOut");
			}
			Revision.Comment = (string)root.Element("Revision").Attribute("Comment");
			Revision.CurrentVersion = (string)root.Element("Revision").Attribute("CurrentVersion");
			foreach (XElement p in root.Elements("Path"))
				PathCategories[(PathCategory)(int)p.Attribute("Category")].Add(p.Value);
		}
	}
}
