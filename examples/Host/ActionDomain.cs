using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;

namespace Host
{
	static partial class Program
	{
		/// <summary>
		/// `ActionParms LIBRARY TYPE PROTOTYPE`: the parameters of one routine of a .NET action, as the
		/// action domain reads them, e.g. `ActionParms bin/DotNetExamples.dll DotNetExamples.Simple
		/// "Add (Int32 x, Int32 y, Int32& result) As Int32"`.
		/// </summary>
		static void ActionParms(string[] args)
		{
			UtaActionCall call = LoadAction(args[0], args[1], new[] { args[2] });
			foreach (ParmInfo parm in call.GetActionEntryParms(0))
				Console.WriteLine("{0} {1} {2}", parm.ParmName, parm.TypeName, parm.Behavior);
		}

		/// <summary>
		/// `ActionRun LIBRARY TYPE CONSTRUCTOR PROTOTYPE [NAME=VALUE ...] [PROTOTYPE [NAME=VALUE ...] ...]`:
		/// builds the instance in the action domain and runs each routine on it in turn, printing its
		/// outputs; an array value is given as 1,2,3. What the action throws is printed as its error.
		/// </summary>
		static void ActionRun(string[] args)
		{
			var routines = new List<KeyValuePair<string, List<string>>>();
			foreach (string arg in args.Skip(3))
			{
				if (arg.Contains("("))
					routines.Add(new KeyValuePair<string, List<string>>(arg, new List<string>()));
				else
					routines[routines.Count - 1].Value.Add(arg);
			}
			UtaActionCall call = LoadAction(args[0], args[1], routines.Select(r => r.Key).ToArray());
			ActionObjectWrapper instance = call.ConstructInstance(args[2], args[1]);
			for (ushort entry = 0; entry < routines.Count; ++entry)
			{
				var pArgs = new ListDictionary();
				var outputs = new ListDictionary();
				foreach (ParmInfo parm in call.GetActionEntryParms(entry))
				{
					string name = parm.Behavior == ParmBehavior.Field ? "value" : parm.ParmName;
					string given = routines[entry].Value.Where(a => a.StartsWith(name + "=")).Select(a => a.Substring(name.Length + 1)).FirstOrDefault();
					if (given != null)
						pArgs[name] = parm.TypeName.EndsWith("[]") ? ToArray(given, Type.GetType(parm.TypeName.Substring(0, parm.TypeName.Length - 2))) : (object)given;
					else if (parm.Behavior != ParmBehavior.Field)
						pArgs[name] = null;
					if ((parm.Behavior & ParmBehavior.Out) != 0)
						outputs[name] = null;
				}
				Console.WriteLine(routines[entry].Key);
				try
				{
					foreach (DictionaryEntry result in call.ExecuteRoutine(entry, instance, pArgs, outputs, Path.GetFileNameWithoutExtension(args[0])))
						Console.WriteLine("  {0} = {1}", result.Key, Show(result.Value));
				}
				catch (ActionExecutionException e)
				{
					Console.WriteLine("  action error: {0}: {1}", e.InnerException.GetType().Name, e.InnerException.Message);
					Environment.Exit(1);
				}
				catch (Exception e)
				{
					Console.WriteLine("  error: {0}: {1}", e.GetType().Name, e.Message);
					Environment.Exit(1);
				}
			}
		}

		static UtaActionCall LoadAction(string library, string typeName, string[] prototypes)
		{
			UtaActionCall call = DotNetActionDomain.GetInstance().CreateActionCalloutHelper();
			call.LoadParentAssemblyFrom(Path.GetFullPath(library));
			call.LoadMethods(0, (ushort)(prototypes.Length - 1), prototypes, typeName, Path.GetFileNameWithoutExtension(library));
			for (ushort entry = 0; entry < prototypes.Length; ++entry)
				if (!call.HasMethod(entry))
				{
					Console.WriteLine("no routine {0} in {1}", prototypes[entry], typeName);
					Environment.Exit(1);
				}
			return call;
		}

		static Array ToArray(string values, Type elementType)
		{
			string[] items = values.Length == 0 ? new string[0] : values.Split(',');
			Array array = Array.CreateInstance(elementType, items.Length);
			for (int i = 0; i < items.Length; ++i)
				array.SetValue(Convert.ChangeType(items[i], elementType, System.Globalization.CultureInfo.InvariantCulture), i);
			return array;
		}

		static string Show(object value)
		{
			if (value is Array array)
				return "{" + string.Join(", ", array.Cast<object>()) + "}";
			if (value is ActionObjectWrapper wrapper)
				return "<" + wrapper.ObjectTypeName + ">";
			return value == null ? "null" : value.ToString();
		}
	}
}
