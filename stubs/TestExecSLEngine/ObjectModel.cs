// Part of the engine stand-in (stubs/TestExecSLEngine): the runtime object model behind the control
// (symbol tables, symbols), each class holding what is set or added to it. Collections take a
// 1-based position or a name, as the engine's collections do.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using DorveTor;

namespace TestExecSLEngine.Objects
{
	/// <summary>Items in order, found by 1-based position or by name.</summary>
	public class NamedList<T> where T : class
	{
		protected readonly List<T> items = new List<T>();
		private readonly Func<T, string> nameOf;

		public NamedList(Func<T, string> nameOf)
		{
			this.nameOf = nameOf;
		}

		/// <summary>Makes the item for a name that isn't there yet; null where a missing name is an error.</summary>
		protected Func<string, T> CreateOnUse { get; set; }

		public int Count { get { return items.Count; } }

		public T Find(object index)
		{
			string name = index as string;
			if (name != null)
				return items.FirstOrDefault(i => string.Equals(nameOf(i), name, StringComparison.OrdinalIgnoreCase));
			int position = Convert.ToInt32(index);
			return position >= 1 && position <= items.Count ? items[position - 1] : null;
		}

		/// <summary>The item at the index; an index that names nothing is an error, as the engine reports it.</summary>
		public T Get(object index)
		{
			T item = Find(index);
			if (item == null && CreateOnUse != null && index is string)
				item = Insert(0, CreateOnUse((string)index));
			if (item == null)
				throw new ArgumentException("No item " + index + " in the collection", "index");
			return item;
		}

		/// <summary>Inserts at a 1-based position; a position out of range (or 0) appends.</summary>
		public T Insert(int position, T item)
		{
			if (position >= 1 && position <= items.Count)
				items.Insert(position - 1, item);
			else
				items.Add(item);
			return item;
		}

		public void Remove(object index)
		{
			items.Remove(Get(index));
		}

		public IEnumerable<T> All { get { return items; } }
	}

	public partial class SymbolTables : NamedList<SymbolTable>, DorveTor.SymbolTables
	{
		public SymbolTables() : base(t => t.Name)
		{
		}

		DorveTor.SymbolTable ISymbolTables.this[object index] { get { return Get(index); } }
		public SymbolTable this[object index] { get { return Get(index); } }

		/// <summary>Adds an empty table of the name, or returns the one that has it.</summary>
		public SymbolTable Add(string name)
		{
			return Find(name) ?? Insert(0, new SymbolTable(this, name));
		}
	}

	public partial class SymbolTable : DorveTor.SymbolTable
	{
		private readonly SymbolTables owner;

		public SymbolTable(SymbolTables owner, string name)
		{
			this.owner = owner;
			Name = name;
			Symbols = new Symbols(owner);
		}

		public string Name { get; set; }
		public Symbols Symbols { get; private set; }
		DorveTor.Symbols ISymbolTable.Symbols { get { return Symbols; } }

		/// <summary>Takes the table out of the testplan's tables.</summary>
		public void ReleaseTable()
		{
			owner.Remove(Name);
		}

		public void Save()
		{
			throw new NotSupportedException("SymbolTable.Save");
		}
	}

	public partial class Symbols : NamedList<Symbol>, DorveTor.Symbols
	{
		private readonly SymbolTables tables;

		public Symbols(SymbolTables tables) : base(s => s.Name)
		{
			this.tables = tables;
		}

		/// <summary>
		/// Symbols whose names come from a definition the engine would read (an action's parameters, a
		/// limit's values, a call's parameters): a name is made the first time it is used.
		/// </summary>
		internal static Symbols Defined(SymbolTables tables)
		{
			Symbols symbols = new Symbols(tables);
			symbols.CreateOnUse = name => new Symbol(tables, name, SymbolDataType.CyrelinUnknown);
			return symbols;
		}

		DorveTor.Symbol ISymbols.this[object index] { get { return Get(index); } }
		public Symbol this[object index] { get { return Get(index); } }

		public DorveTor.Symbol Add(string symbolName, SymbolDataType symbolType, int index = 0)
		{
			return Insert(index, new Symbol(tables, symbolName, symbolType));
		}

		/// <summary>The symbols as Symbol elements: name, type, description, reference and value.</summary>
		internal IEnumerable<XElement> ToXml()
		{
			return items.Select(s =>
			{
				XElement e = new XElement("Symbol", new XAttribute("Name", s.Name),
					new XAttribute("Type", s.TypeEnum), new XAttribute("Description", s.Description.Text),
					new XAttribute("ReferenceTable", s.ReferenceTable), new XAttribute("ReferenceName", s.ReferenceName));
				if (!s.IsReference)
					SymbolValues.Write(e, s.Value);
				return e;
			});
		}

		/// <summary>Adds the Symbol elements under the parent, as ToXml wrote them.</summary>
		internal void ReadXml(XElement parent)
		{
			foreach (XElement s in parent.Elements("Symbol"))
			{
				SymbolDataType type = (SymbolDataType)Enum.Parse(typeof(SymbolDataType), (string)s.Attribute("Type"));
				Symbol symbol = Insert(0, new Symbol(tables, (string)s.Attribute("Name"), type));
				symbol.Description.Text = (string)s.Attribute("Description");
				if ((string)s.Attribute("ReferenceName") != "")
					symbol.SetReference((string)s.Attribute("ReferenceName"), (string)s.Attribute("ReferenceTable"));
				else
					symbol.Value = SymbolValues.Read(s, type);
			}
		}

		void ISymbols.Remove(object index)
		{
			Remove(index);
		}
	}

	public partial class Symbol : DorveTor.Symbol
	{
		private readonly SymbolTables tables;
		private object value;

		public Symbol(SymbolTables tables, string name, SymbolDataType type)
		{
			this.tables = tables;
			Name = name;
			TypeEnum = type;
			value = SymbolValues.Default(type);
		}

		public string Name { get; set; }
		public Description Description { get; } = new Description();
		DorveTor.Description ISymbol.Description { get { return Description; } }
		public SymbolDataType TypeEnum { get; private set; }
		public string ReferenceTable { get; private set; } = "";
		public string ReferenceName { get; private set; } = "";
		public bool IsReference { get { return ReferenceName.Length > 0; } }

		/// <summary>The symbol's value; a reference reads and writes the symbol it refers to.</summary>
		public object Value
		{
			get { return IsReference ? Target().Value : value; }
			set
			{
				if (IsReference)
					Target().Value = value;
				else
					this.value = value;
			}
		}

		public void SetReference(string refName, string tableName)
		{
			ReferenceName = refName;
			ReferenceTable = tableName;
		}

		private Symbol Target()
		{
			return tables.Get(ReferenceTable).Symbols.Get(ReferenceName);
		}
	}

	public class Description : DorveTor.Description
	{
		public string Text { get; set; } = "";

		public string KeywordAt(short index) { throw new NotSupportedException("KeywordAt"); }
		public bool FindKeyword(string keyword) { throw new NotSupportedException("FindKeyword"); }
	}
}
