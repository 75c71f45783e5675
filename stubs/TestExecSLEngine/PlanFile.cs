// Stand-in for the test executive engine's testplan files: the engine's own format is not here, so
// testplans (.tpa, .seqlib), saved tests (.utd) and symbol table files (.tss) are plain XML of the
// stand-in's own that keeps everything the object model holds.
using System;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;

namespace TestExecSLEngine
{
	internal static class PlanFile
	{
		static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
		static string T(object v) => Convert.ToString(v, Inv);

		// The preferences kept as attributes: every plain setting (the positions are kept one by one).
		static readonly System.Reflection.PropertyInfo[] Settings = typeof(EngPreference).GetProperties()
			.Where(q => q.CanWrite && q.Name != "MultiUUTNumPositions").ToArray();

		// A statement's options kept as attributes: each plain setting of it (its text and file apart).
		static readonly System.Reflection.PropertyInfo[] Options = typeof(EngStatement).GetProperties()
			.Where(q => q.GetSetMethod() != null && q.Name != "Text" && q.Name != "SelectedLimits"
				&& (q.PropertyType == typeof(bool) || q.PropertyType == typeof(int) || q.PropertyType == typeof(string))).ToArray();

		internal static void Save(EngPlan plan, string path)
		{
			var p = plan.Preference;
			var root = new XElement("Testplan",
				new XAttribute("Comment", plan.Revision.Comment), new XAttribute("Version", plan.Revision.CurrentVersion),
				new XAttribute("Variant", plan.SelectedVariant),
				new XElement("Preference", Settings.Select(q => new XAttribute(q.Name, q.GetValue(p))), new XAttribute("Same", p.SameMultiUUT)),
				p.TopologyFiles.List.Select(t => new XElement("Topology", new XAttribute("Layer", t.LayerName), new XAttribute("File", t.FileName))),
				p.MultiUUTPaths.List.Select(m => new XElement("Position", new XAttribute("Name", m.Name), new XAttribute("XOut", m.XOut))),
				plan.PathCategories.Map.SelectMany(kv => kv.Value.List.Select(v => new XElement("Path", new XAttribute("Category", kv.Key), new XAttribute("Value", v)))),
				plan.Externals.Select(e => new XElement("External", new XAttribute("Name", e.Name))),
				plan.VariantList.Skip(1).Select(v => new XElement("Variant", new XAttribute("Name", v.Key), new XAttribute("Base", v.Value))),
				Table(plan.Globals.Name, plan.Globals.Symbols), Table(plan.SystemTable.Name, plan.SystemTable.Symbols),
				plan.Sequences.Select(s => new XElement("Sequence", new XAttribute("Name", s.Name),
					Table("SequenceLocals", s.SequenceLocals.Symbols), Table("SequenceParms", s.SequenceParms.Symbols),
					Table("InterfaceParms", s.InterfaceParms.Symbols), s.List.Select(Statement))));
			new XDocument(root).Save(path);
		}

		internal static EngPlan Load(string path)
		{
			var root = XDocument.Load(path).Root;
			var plan = new EngPlan { Path = path };
			plan.Revision.Comment = (string)root.Attribute("Comment") ?? "";
			plan.Revision.CurrentVersion = (string)root.Attribute("Version") ?? "";
			var x = root.Element("Preference");
			var p = plan.Preference;
			if (x != null)
			{
				foreach (var q in Settings) q.SetValue(p, Convert.ChangeType((string)x.Attribute(q.Name), q.PropertyType, Inv));
				p.SameMultiUUT = (int)x.Attribute("Same");
			}
			p.TopologyFiles.List.Clear();
			foreach (var t in root.Elements("Topology"))
				p.TopologyFiles.List.Add(new EngTopologyFile { LayerName = (string)t.Attribute("Layer"), FileName = (string)t.Attribute("File") });
			foreach (var m in root.Elements("Position"))
				p.MultiUUTPaths.List.Add(new EngMultiUUTPath { Name = (string)m.Attribute("Name"), XOut = (bool)m.Attribute("XOut") });
			foreach (var e in root.Elements("Path")) plan.PathCategories.Item((int)e.Attribute("Category")).Add((string)e.Attribute("Value"));
			foreach (var e in root.Elements("External")) plan.AddExternalSymbolTable((string)e.Attribute("Name"));
			foreach (var v in root.Elements("Variant")) plan.AddVariant((string)v.Attribute("Name"), (string)v.Attribute("Base"));
			plan.SelectedVariant = (string)root.Attribute("Variant") ?? "Normal";
			ReadTable(plan, TableElement(root, plan.Globals.Name), plan.Globals.Symbols);
			ReadTable(plan, TableElement(root, plan.SystemTable.Name), plan.SystemTable.Symbols);
			plan.Sequences.Clear();
			foreach (var s in root.Elements("Sequence")) plan.CreateSequence((string)s.Attribute("Name"));
			foreach (var s in root.Elements("Sequence"))
			{
				var seq = plan.Sequence((string)s.Attribute("Name"));
				ReadTable(plan, TableElement(s, "SequenceLocals"), seq.SequenceLocals.Symbols);
				ReadTable(plan, TableElement(s, "SequenceParms"), seq.SequenceParms.Symbols);
				ReadTable(plan, TableElement(s, "InterfaceParms"), seq.InterfaceParms.Symbols);
				foreach (var st in s.Elements("Statement"))
				{
					var stmt = new EngStatement(plan, seq, (string)st.Attribute("Text"));
					ReadStatement(stmt, st);
					seq.List.Add(stmt);
				}
			}
			plan.Selected = plan.Sequences.First();
			return plan;
		}

		/// <summary>Fills a statement from a saved test file: its tables and its actions.</summary>
		internal static void LoadSavedTest(EngStatement st, string fileName)
		{
			var file = st.Plan.FindFile(fileName) ?? fileName;
			ReadStatement(st, XDocument.Load(file).Root, false);
		}

		/// <summary>The named table of a symbol table file, or null when the file holds none of that name.</summary>
		internal static EngSymbolTable LoadSymbolTable(EngPlan plan, string file, string name)
		{
			var e = XDocument.Load(file).Root.Elements("SymbolTable").FirstOrDefault(t => (string)t.Attribute("Name") == name);
			if (e == null) return null;
			var table = new EngSymbolTable(plan, name);
			ReadTable(plan, e, table.Symbols);
			return table;
		}

		static XElement TableElement(XElement parent, string name) => parent.Elements("SymbolTable").FirstOrDefault(t => (string)t.Attribute("Name") == name);

		static XElement Statement(EngStatement s) => new XElement("Statement",
			new XAttribute("Text", s.Text), new XAttribute("File", s.FileName),
			Options.Select(q => new XAttribute(q.Name, q.GetValue(s))), new XAttribute("Same", s.SameMultiUUT),
			s.Waits.Select(w => new XElement("Wait", new XAttribute("Name", w))),
			Table("TestStepLocals", s.TestStepLocals.Symbols), Table("TestStepParms", s.TestStepParms.Symbols),
			Table("CallParameters", s.CallParameters),
			s.Actions.List.Select(a => new XElement("Action", new XAttribute("Name", a.Name),
				a.Symbols.List.Select(Symbol),
				a.Limits.All.Select(l => new XElement("Limit", new XAttribute("Output", l.OutputName), new XAttribute("Type", l.LimitType),
					new XAttribute("Variant", l.Variant), l.Symbols.List.Select(Symbol))))));

		static void ReadStatement(EngStatement s, XElement e, bool options = true)
		{
			if (options)
			{
				s.FileName = (string)e.Attribute("File") ?? "";
				foreach (var q in Options.Where(q => e.Attribute(q.Name) != null))
					q.SetValue(s, Convert.ChangeType((string)e.Attribute(q.Name), q.PropertyType, Inv));
				s.SameMultiUUT = (int?)e.Attribute("Same") ?? 0;
				s.Waits.AddRange(e.Elements("Wait").Select(w => (string)w.Attribute("Name")));
				var call = TableElement(e, "CallParameters");
				if (call != null) { s.CallParameters = new EngSymbols(s.Plan); ReadTable(s.Plan, call, s.CallParameters); }
			}
			ReadTable(s.Plan, TableElement(e, "TestStepLocals"), s.TestStepLocals.Symbols);
			ReadTable(s.Plan, TableElement(e, "TestStepParms"), s.TestStepParms.Symbols);
			foreach (var a in e.Elements("Action"))
			{
				string name = (string)a.Attribute("Name");
				var def = ActionDefs.Find(s.Plan, name) ?? new ActionDef(name);
				var action = s.Actions.Insert(s.Actions.Count + 1, new EngAction(s.Plan, name, def));
				action.Symbols.List.Clear();
				ReadTable(s.Plan, a, action.Symbols);
				foreach (var l in a.Elements("Limit"))
				{
					var limit = new EngLimit(s.Plan, (string)l.Attribute("Output"), (int)l.Attribute("Type"), action.OutputType((string)l.Attribute("Output")),
						(string)l.Attribute("Variant") ?? "Normal");
					limit.Symbols.List.Clear();
					ReadTable(s.Plan, l, limit.Symbols);
					action.Limits.All.Add(limit);
				}
			}
		}

		static XElement Table(string name, EngSymbols symbols) => new XElement("SymbolTable", new XAttribute("Name", name), symbols.List.Select(Symbol));

		static void ReadTable(EngPlan plan, XElement e, EngSymbols into)
		{
			if (e == null) return;
			foreach (var x in e.Elements("Symbol"))
			{
				var s = new EngSymbol(plan, (string)x.Attribute("Name"), (int)x.Attribute("Type"));
				s.Description.Text = (string)x.Attribute("Description") ?? "";
				var r = (string)x.Attribute("Ref");
				if (r != null) { int dot = r.IndexOf('.'); s.SetReference(r.Substring(dot + 1), r.Substring(0, dot)); }
				else s.RawValue = ReadValue(x, s.Type);
				into.List.Add(s);
			}
		}

		static XElement Symbol(EngSymbol s)
		{
			var e = new XElement("Symbol", new XAttribute("Name", s.Name), new XAttribute("Type", s.Type));
			if (s.Description.Text.Length > 0) e.Add(new XAttribute("Description", s.Description.Text));
			if (s.IsReference) { e.Add(new XAttribute("Ref", s.ReferenceTable + "." + s.ReferenceName)); return e; }
			switch (s.RawValue)
			{
				case CxComplex c: e.Add(new XAttribute("Complex", T(c.RealVal) + "," + T(c.ImagVal))); break;
				case CxPoint p: e.Add(new XAttribute("Point", T(p.X) + "," + T(p.Y))); break;
				case CxRange r: e.Add(new XAttribute("Range", T(r.Start) + "," + T(r.Stop) + "," + T(r.NumPoints))); break;
				case CxPointArray pa: e.Add(new XAttribute("PointArray", string.Join(";", pa.Items.Select(p => T(p.X) + "," + T(p.Y))))); break;
				case CxRangeArray ra: e.Add(new XAttribute("RangeArray", string.Join(";", ra.Items.Select(r => T(r.Start) + "," + T(r.Stop) + "," + T(r.NumPoints))))); break;
				case Array a:
					e.Add(new XAttribute("Dims", string.Join(",", Enumerable.Range(0, a.Rank).Select(a.GetLength))),
						new XAttribute("Element", a.GetType().GetElementType().FullName));
					foreach (var v in a) e.Add(new XElement("V", T(v)));
					break;
				default: e.Add(new XAttribute("Value", T(s.RawValue))); break;
			}
			return e;
		}

		static double[] Nums(string s) => s.Split(',').Select(v => double.Parse(v, Inv)).ToArray();

		static object ReadValue(XElement x, int type)
		{
			string a;
			if ((a = (string)x.Attribute("Complex")) != null) { var n = Nums(a); return new CxComplex { RealVal = n[0], ImagVal = n[1] }; }
			if ((a = (string)x.Attribute("Point")) != null) { var n = Nums(a); return new CxPoint { X = n[0], Y = n[1] }; }
			if ((a = (string)x.Attribute("Range")) != null) { var n = Nums(a); return new CxRange { Start = n[0], Stop = n[1], NumPoints = (int)n[2] }; }
			if ((a = (string)x.Attribute("PointArray")) != null)
				return new CxPointArray { Items = a.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries).Select(Nums).Select(n => new CxPoint { X = n[0], Y = n[1] }).ToArray() };
			if ((a = (string)x.Attribute("RangeArray")) != null)
				return new CxRangeArray { Items = a.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries).Select(Nums).Select(n => new CxRange { Start = n[0], Stop = n[1], NumPoints = (int)n[2] }).ToArray() };
			if ((a = (string)x.Attribute("Dims")) != null)
			{
				var elem = Type.GetType((string)x.Attribute("Element"));
				var arr = Array.CreateInstance(elem, a.Split(',').Select(int.Parse).ToArray());
				var vals = x.Elements("V").Select(v => Convert.ChangeType(v.Value, elem, Inv)).ToArray();
				int i = 0;
				foreach (var idx in Indexes(arr)) arr.SetValue(vals[i++], idx);
				return arr;
			}
			return Values.ToType((string)x.Attribute("Value") ?? "", type);
		}

		// Row-major, as an array enumerates.
		static System.Collections.Generic.IEnumerable<int[]> Indexes(Array a)
		{
			var idx = new int[a.Rank];
			for (int n = 0; n < a.Length; n++)
			{
				yield return (int[])idx.Clone();
				for (int d = a.Rank - 1; d >= 0; d--) { if (++idx[d] < a.GetLength(d)) break; idx[d] = 0; }
			}
		}
	}
}
