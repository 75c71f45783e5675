using System;
using System.Linq;
using System.Reflection;

namespace Host
{
	/// <summary>
	/// Does the engine's part for a plug-in: `mono bin/Host.exe VERB [ARGS]`. Each verb is a static
	/// method of this class, in a file of its own named after the plug-in it loads.
	/// </summary>
	static partial class Program
	{
		static int Main(string[] args)
		{
			var verbs = typeof(Program).GetMethods(BindingFlags.Static | BindingFlags.NonPublic)
				.Where(m => m.Name != "Main" && m.GetParameters().Length == 1 && m.GetParameters()[0].ParameterType == typeof(string[]));
			var verb = args.Length > 0 ? verbs.FirstOrDefault(m => string.Equals(m.Name, args[0], StringComparison.OrdinalIgnoreCase)) : null;
			if (verb == null)
			{
				Console.WriteLine("usage: Host.exe VERB [ARGS]; verbs: " + string.Join(", ", verbs.Select(m => m.Name)));
				return 2;
			}
			verb.Invoke(null, new object[] { args.Skip(1).ToArray() });
			return 0;
		}
	}
}
