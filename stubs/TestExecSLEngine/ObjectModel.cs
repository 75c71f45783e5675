// Part of the engine stand-in (stubs/TestExecSLEngine): the runtime object model behind the control
// (symbol tables, symbols), each class holding what is set or added to it. Collections take a
// 1-based position or a name, as the engine's collections do.
using System;
using System.Collections.Generic;
using System.Linq;
using DorveTor;

namespace TestExecSLEngine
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

		DorveTor.Symbol ISymbols.this[object index] { get { return Get(index); } }
		public Symbol this[object index] { get { return Get(index); } }

		public DorveTor.Symbol Add(string symbolName, SymbolDataType symbolType, int index = 0)
		{
			return Insert(index, new Symbol(tables, symbolName, symbolType));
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
			value = DefaultValue(type);
		}

		public string Name { get; set; }
		public string Description { get; set; } = "";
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

		private static object DefaultValue(SymbolDataType type)
		{
			switch (type)
			{
				case SymbolDataType.CyreLinInt32: return 0;
				case SymbolDataType.CyreLinReal64: return 0.0;
				case SymbolDataType.CyreLinString: return "";
				default: return null;
			}
		}
	}
}
