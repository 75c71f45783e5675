// Stand-in for the test executive's host object model (Agilent.TestExecSL.Interop.tcobjects): the
// objects the engine hands to handlers and action domains. The engine is not here; these record what
// a handler declares so it can be read back.
using System;
using System.Collections.Generic;

namespace Agilent.TestExecSL.Interop.tcobjects
{
	/// <summary>Gives the native module handle behind a host object.</summary>
	public interface ITCHandle
	{
		IntPtr Handle { get; }
	}

	/// <summary>A hardware module as the engine hands it to its handler.</summary>
	public class TCModule : ITCHandle
	{
		public string Name { get; set; }
		public IntPtr Handle { get; set; }
		public TCParameters PrivateParameters { get; } = new TCParameters();
		public List<string[]> Nodes { get; } = new List<string[]>();
		public List<Tuple<string, string, int, int>> Adjacencies { get; } = new List<Tuple<string, string, int, int>>();
		public List<KeyValuePair<int, string>> Statuses { get; } = new List<KeyValuePair<int, string>>();
		public List<string> TraceLines { get; } = new List<string>();

		public TCModule(string name) { Name = name; }

		public TCParameter DeclareParameter(TCParameters parameterBlock, string name, string type, string description)
		{
			return parameterBlock.Add(new TCParameter(name, type, description));
		}

		public TCParameter DeclarePrivateParameter(string name, string type, string description)
		{
			return PrivateParameters.Add(new TCParameter(name, type, description));
		}

		public void DeclareNode(string name, string description, string alias)
		{
			Nodes.Add(new[] { name, description, alias });
		}

		public void DeclareAdjacent(string node1, string node2, int element, int position)
		{
			Adjacencies.Add(Tuple.Create(node1, node2, element, position));
		}

		public void DeclareStatus(int id, string name)
		{
			Statuses.Add(new KeyValuePair<int, string>(id, name));
		}

		public void Trace(string line)
		{
			TraceLines.Add(line);
		}
	}

	/// <summary>A parameter block: the declared parameters by name, in declaration order.</summary>
	public class TCParameters
	{
		readonly List<TCParameter> items = new List<TCParameter>();

		public TCParameter this[string name]
		{
			get
			{
				TCParameter parm = items.Find(p => p.Name == name);
				if (parm == null)
				{
					throw new KeyNotFoundException("No parameter " + name);
				}
				return parm;
			}
		}

		internal TCParameter Add(TCParameter parm)
		{
			if (items.Exists(p => p.Name == parm.Name))
			{
				throw new ArgumentException("Parameter " + parm.Name + " is already declared");
			}
			items.Add(parm);
			return parm;
		}
	}

	/// <summary>A declared parameter; Data holds its value object of the declared type.</summary>
	public class TCParameter
	{
		public string Name { get; }
		public string Type { get; }
		public string Description { get; }
		public object Data { get; }

		public TCParameter(string name, string type, string description)
		{
			Name = name;
			Type = type;
			Description = description;
			switch (type)
			{
				case "CUtaString": Data = new TCString(); break;
				case "CUtaInt32": Data = new TCInteger(); break;
				default: throw new ArgumentException("Unknown parameter type " + type);
			}
		}
	}

	public class TCString
	{
		public string Value { get; set; } = "";
	}

	public class TCInteger
	{
		public int Value { get; set; }
	}

	/// <summary>The instrument object handed to Activate.</summary>
	public class TCInst
	{
	}

	public class TCInstClass : TCInst
	{
	}
}
