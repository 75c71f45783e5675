// Stand-in for the test executive engine's action definitions: the engine's own actions (echo,
// messages, abort, switching) and the .NET actions defined in *.actions files on a testplan's
// search paths.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;

namespace TestExecSLEngine
{
	internal class ParmDef { public string Name; public int Type; }

	internal class ActionDef
	{
		public string Name, Assembly, TypeName, Method, Constructor;
		public List<ParmDef> Inputs = new List<ParmDef>(), Outputs = new List<ParmDef>();
		public bool IsDotNet => Method != null;

		internal ActionDef(string name, string inputs = "", string outputs = "")
		{
			Name = name;
			Inputs = Parms(inputs); Outputs = Parms(outputs);
		}

		// "Name:Type,Name:Type"
		static List<ParmDef> Parms(string list) => list.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries)
			.Select(p => p.Split(':')).Select(p => new ParmDef { Name = p[0], Type = int.Parse(p[1]) }).ToList();
	}

	internal static class ActionDefs
	{
		internal static readonly ActionDef Switching = new ActionDef("Switching",
			"Path (1):4,Path (2):4,Path (3):4,Path (4):4,At Setup:1,At Cleanup:1");

		static readonly ActionDef[] BuiltIn =
		{
			new ActionDef("EchoInt32", "Input:1", "Result:1"),
			new ActionDef("EchoReal64", "Input:2", "Result:2"),
			new ActionDef("EchoString", "Input:3", "Result:3"),
			new ActionDef("SendUserDefinedMessage", "messageid:1,message:3"),
			new ActionDef("SendReportMsg", "Message:3"),
			new ActionDef("AbortTestplan"),
			Switching,
		};

		/// <summary>An action by name: the engine's own, else a .NET action defined on the plan's search paths.</summary>
		internal static ActionDef Find(EngPlan plan, string name)
		{
			var def = BuiltIn.FirstOrDefault(d => d.Name == name);
			if (def != null || plan == null) return def;
			foreach (var dir in plan.SearchFolders().Where(Directory.Exists))
				foreach (var file in Directory.GetFiles(dir, "*.actions"))
				{
					var x = XDocument.Load(file).Root.Elements("Action").FirstOrDefault(a => (string)a.Attribute("Name") == name);
					if (x == null) continue;
					def = new ActionDef(name)
					{
						Assembly = (string)x.Attribute("Assembly"),
						TypeName = (string)x.Attribute("Type"),
						Method = (string)x.Attribute("Method"),
						Constructor = (string)x.Attribute("Constructor") ?? ".ctor ( )",
					};
					def.Inputs.Add(new ParmDef { Name = "Instance Lifetime", Type = SymType.ObjectLifetime });
					def.Inputs.AddRange(x.Elements("In").Select(Parm));
					def.Outputs.AddRange(x.Elements("Out").Select(Parm));
					return def;
				}
			return null;
		}

		static ParmDef Parm(XElement e) => new ParmDef { Name = (string)e.Attribute("Name"), Type = (int)e.Attribute("Type") };
	}
}
