/*
 * Tests the action call object that the action domain hands out. Each test loads an assembly and a
 * list of method prototypes through Load. Routines are then addressed by their index in that list
 * to read their parameters, construct instances or run them. Run turns flat name, value pairs into
 * a named-argument dictionary and the output names into a second one, and results come back keyed
 * by those names plus "Return Value". Probe reaches the protected conversion routine directly, in
 * the test's own domain.
 */
using System;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Runtime.Remoting;
using Xunit;

namespace Parts.Tests
{
	public class ActionDomainTests
	{
		/// <summary>
		/// A trailing &amp; marks a by-reference parameter, which the call object reports as an Out
		/// parameter.
		/// </summary>
		const string Add2 = "Add (Int32 x, Int32 y) As Int32", Add3 = "Add (Int32 x, Int32 y, Int32& result) As Int32";
		const string SomeTypes6 = "SomeTypes (Int32 x, Double y, String msg, Int32& xOut, Double& yOut, String& msgOut) As Int32";
		const string Increment = "CreateIncrementedArray (Double incrementVal, Double[] vals, Double[]& outVals) As Int32";
		/// <summary>
		/// Folder of the test assembly; Load expects each library's .dll to sit beside it.
		/// </summary>
		static readonly string Bin = Path.GetDirectoryName(typeof(UtaActionCall).Assembly.Location);

		static ActionDomainTests()
		{
			// Simple opens its trace file in the current directory once per domain, and the test
			// domain's copy holds bin's file, so the action domain's one goes to a folder of its own.
			string cwd = Environment.CurrentDirectory;
			// The folder is created on first use and reused afterwards; the finally block puts the
			// working directory back even if construction throws.
			Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ActionDomainTests")).FullName;
			try { Simple().ConstructInstance(".ctor ( )", "DotNetExamples.Simple"); }
			finally { Environment.CurrentDirectory = cwd; }
		}

		/// <summary>
		/// Each call asks the action domain for a new call object, so tests share no loaded
		/// methods. LoadMethods takes the first and last entry index inclusively, so three
		/// prototypes give entries 0 to 2.
		/// </summary>
		static UtaActionCall Load(string library, string type, params string[] prototypes)
		{
			UtaActionCall call = DotNetActionDomain.GetInstance().CreateActionCalloutHelper();
			call.LoadParentAssemblyFrom(Path.Combine(Bin, library + ".dll"));
			call.LoadMethods(0, (ushort)(prototypes.Length - 1), prototypes, type, library);
			return call;
		}

		/// <summary>
		/// With no prototypes given, only the two-argument Add is loaded, as entry 0.
		/// </summary>
		static UtaActionCall Simple(params string[] prototypes) => Load("DotNetExamples", "DotNetExamples.Simple", prototypes.Length > 0 ? prototypes : new[] { Add2 });

		/// <summary>Runs one routine; args are name, value pairs, outputs the names handed back.</summary>
		static ListDictionary Run(UtaActionCall call, ushort entry, object instance, string[] outputs, params object[] args)
		{
			// args alternates names and values: ("x", 2, "y", "3") gives x = 2 and y = "3".
			var pArgs = new ListDictionary();
			for (int i = 0; i < args.Length; i += 2)
				pArgs[args[i]] = args[i + 1];
			// Outputs are requested by name with a null value; only those names and the return
			// value are handed back.
			var pOutputs = new ListDictionary();
			foreach (string name in outputs)
				pOutputs[name] = null;
			return call.ExecuteRoutine(entry, instance, pArgs, pOutputs, "lib");
		}

		/// <summary>
		/// Shared empty output list for calls whose outputs aren't read.
		/// </summary>
		static readonly string[] None = new string[0];

		[Fact]
		public void RunsAnActionWithNamedArgumentsInItsOwnDomain()
		{
			UtaActionCall call = Simple();
			// The call object lives in the action domain and is reached through a remoting proxy.
			Assert.True(RemotingServices.IsTransparentProxy(call));
			ActionObjectWrapper simple = call.ConstructInstance(".ctor ( )", "DotNetExamples.Simple");
			Assert.Equal("DotNetExamples.Simple", simple.ObjectTypeName);
			// y is passed as the string "3" and still sums to 5, because arguments are converted
			// to the parameter type.
			ListDictionary results = Run(call, 0, simple, None, "x", 2, "y", "3");
			Assert.Equal(5, results["Return Value"]);
		}

		[Fact]
		public void ListsParametersOfRoutinesFieldsAndConstructors()
		{
			// Entry 1 is the field id, given a type but no return type, so its single parameter is
			// reported as a Field; entry 2 doesn't exist and yields an empty list.
			UtaActionCall call = Simple(Add3, "id (Int32)");
			ParmInfo[] parms = call.GetActionEntryParms(0);
			Assert.Equal(new[] { "x System.Int32 In", "y System.Int32 In", "result System.Int32 Out" }, parms.Select(p => p.ParmName + " " + p.TypeName + " " + p.Behavior));
			Assert.Equal(ParmBehavior.Field, call.GetActionEntryParms(1).Single().Behavior);
			Assert.Empty(call.GetActionEntryParms(2));
			Assert.Equal("msg", call.GetConstructorParms(".ctor (String msg)", "DotNetExamples.Simple").Single().ParmName);
			// A constructor prototype with a different parameter name matches nothing and gives no
			// parameters.
			Assert.Empty(call.GetConstructorParms(".ctor (String text)", "DotNetExamples.Simple"));
		}

		[Fact]
		public void PrototypesPickTheOverloadByParameterTypesAndNames()
		{
			// A type-qualified name still matches as entry 2; entry 3 differs only in a parameter
			// name and is not found.
			UtaActionCall call = Simple(Add3, Add2, "DotNetExamples.Simple::Add (Int32 x, Int32 y) As Int32", "Add (Int32 a, Int32 y) As Int32");
			Assert.Equal(3, call.GetActionEntryParms(0).Length);
			Assert.Equal(2, call.GetActionEntryParms(1).Length);
			Assert.True(call.HasMethod(2));
			Assert.False(call.HasMethod(3));
			// The return type doesn't match in entry 0, and the test expects Add2 in entry 1 not
			// to be found either.
			call = Simple("Add (Int32 x, Int32 y) As Double", Add2);
			Assert.False(call.HasMethod(0));
			Assert.False(call.HasMethod(1));
			// Count is static, so no instance is passed; a 2 by 3 array gives GetLength(1) = 3.
			call = Load("Parts.Tests", typeof(Grid).FullName, "Count (Int32[,] cells, Int32 row) As Int32");
			Assert.Equal(3, Run(call, 0, null, None, "cells", new int[2, 3], "row", 0)["Return Value"]);
		}

		[Fact]
		public void HandsBackOnlyTheOutputsNamedAndTheReturnValue()
		{
			UtaActionCall call = Simple(SomeTypes6, "VoidTest ( )");
			ActionObjectWrapper simple = call.ConstructInstance(".ctor ( )", "DotNetExamples.Simple");
			// Results keep insertion order: the outputs in the order requested, then Return Value.
			ListDictionary results = Run(call, 0, simple, new[] { "xOut", "msgOut" }, "x", 5, "y", 1.5, "msg", "hi", "xOut", null, "yOut", null, "msgOut", null);
			Assert.Equal(new object[] { 6, "hi : Hello From C#", 1 }, results.Values.Cast<object>());
			Assert.Equal(new[] { "xOut", "msgOut", "Return Value" }, results.Keys.Cast<string>());
			// VoidTest returns nothing, so the result has no Return Value entry.
			Assert.Empty(Run(call, 1, simple, None));
		}

		[Fact]
		public void ArraysGoInAndComeBack()
		{
			UtaActionCall call = Simple(Increment);
			ActionObjectWrapper simple = call.ConstructInstance(".ctor ( )", "DotNetExamples.Simple");
			// incrementVal arrives as text and converts to 1.0; adding it to each of {1, 2} gives
			// {2, 3}.
			ListDictionary results = Run(call, 0, simple, new[] { "outVals" }, "incrementVal", "1", "vals", new double[] { 1, 2 }, "outVals", null);
			Assert.Equal(new double[] { 2, 3 }, results["outVals"]);
		}

		[Fact]
		public void OneInstanceKeepsItsStateAcrossRoutines()
		{
			// All three routines run on the same wrapper, so the bounds set through entries 0 and
			// 1 apply to entry 2.
			UtaActionCall call = Load("SampleProject", "SampleProject.RandomInRange", "set_HighValue (Int32 value)", "set_LowValue (Int32 value)", "GetRandomArray (Int32[]& values)");
			ActionObjectWrapper random = call.ConstructInstance(".ctor ( )", "SampleProject.RandomInRange");
			Run(call, 0, random, None, "value", 13);
			Run(call, 1, random, None, "value", 10);
			var values = (int[])Run(call, 2, random, new[] { "values" }, "values", new int[50])["values"];
			Assert.Equal(50, values.Length);
			// The upper bound is exclusive: with low 10 and high 13, values fall in 10 to 12.
			Assert.All(values, v => Assert.InRange(v, 10, 12));
		}

		[Fact]
		public void UnsafeResultsComeBackWrappedAndGoBackAsInstances()
		{
			UtaActionCall call = Load("Parts.Tests", typeof(Grid).FullName, "Make ( ) As Grid", "Size ( ) As Int32", "Days ( ) As DayOfWeek[]");
			// Make's Grid comes back as a wrapper rather than the object itself, and that wrapper
			// is then used as Size's instance.
			var grid = (ActionObjectWrapper)Run(call, 0, null, None)["Return Value"];
			Assert.Equal(typeof(Grid).FullName, grid.ObjectTypeName);
			Assert.Equal(6, Run(call, 1, grid, None)["Return Value"]);
			// The enum array comes back as its underlying values: Monday is 1 and Friday is 5.
			Assert.Equal(new[] { 1, 5 }, Run(call, 2, null, None)["Return Value"]);
		}

		[Fact]
		public void FieldsAreReadWithoutAValueAndSetWithOne()
		{
			UtaActionCall call = Simple("id ( ) As Int32", "id (Int32)");
			ActionObjectWrapper simple = call.ConstructInstance(".ctor ( )", "DotNetExamples.Simple");
			// Entry 1 writes the field from the string "42", converted to Int32, and returns
			// nothing; entry 0 reads it back.
			Assert.Empty(Run(call, 1, simple, None, "value", "42"));
			Assert.Equal(42, Run(call, 0, simple, None)["Return Value"]);
			// Reading an instance field with no instance throws.
			Assert.Throws<MissingMeasurementInstanceException>(() => Run(call, 0, null, None));
		}

		class Probe : UtaActionCall
		{
			/// <summary>
			/// "arg" is the argument name that any conversion failure reports as its message.
			/// </summary>
			public object Convert(Type type, object value) => ConvertToDesiredType(type, value, "arg");
		}

		[Fact]
		public void ArgumentsAreConvertedToTheParameterType()
		{
			var probe = new Probe();
			Assert.Equal(DayOfWeek.Friday, probe.Convert(typeof(DayOfWeek), "Friday"));
			Assert.Equal(DayOfWeek.Friday, probe.Convert(typeof(DayOfWeek), 5));
			// A by-reference type converts as its element type.
			Assert.Equal(12, probe.Convert(typeof(int).MakeByRefType(), "12"));
			Assert.Equal(2.0, probe.Convert(typeof(double), 2));
			var given = new Version(1, 2);
			// A wrapper passed for a non-wrapper parameter type is unwrapped to the very object it
			// holds.
			Assert.Same(given, probe.Convert(typeof(Version), new ActionObjectWrapper(given)));
			Assert.Null(probe.Convert(typeof(int), null));
		}

		[Fact]
		public void ArgumentsThatDoNotConvertNameTheArgument()
		{
			var probe = new Probe();
			// The cases are an unknown enum name, unparsable text, 300 overflowing a byte, a
			// fraction for an enum, and a string for an array.
			foreach (var bad in new[] { (typeof(DayOfWeek), (object)"Someday"), (typeof(int), "two"), (typeof(byte), 300), (typeof(DayOfWeek), 2.5), (typeof(int[]), "1") })
				Assert.Equal("arg", Assert.Throws<DataMarshallingException>(() => probe.Convert(bad.Item1, bad.Item2)).Message);
		}

		[Fact]
		public void ErrorsCrossBackToTheCaller()
		{
			UtaActionCall call = Load("SampleProject", "SampleProject.RandomInRange", "set_LowValue (Int32 value)");
			ActionObjectWrapper random = call.ConstructInstance(".ctor ( )", "SampleProject.RandomInRange");
			// 500 is above the default high value of 100; the routine's own exception arrives
			// wrapped, with the original as InnerException.
			var thrown = Assert.Throws<ActionExecutionException>(() => Run(call, 0, random, None, "value", 500));
			Assert.Equal("LowValue must be less than HighValue.", thrown.InnerException.Message);
			Assert.Equal("value", Assert.Throws<ArgumentMissingException>(() => Run(call, 0, random, None)).Message);
			Assert.Equal("value", Assert.Throws<DataMarshallingException>(() => Run(call, 0, null, None, "value", "low")).Message);
			// An instance made with the "<Not Applicable>" constructor is refused as the routine's
			// instance.
			Assert.Throws<MissingMeasurementInstanceException>(() => Run(call, 0, call.ConstructInstance("<Not Applicable>", "SampleProject.RandomInRange"), None, "value", 1));
		}

		[Fact]
		public void TheActionDomainFindsAssembliesThisDomainLoaded()
		{
			string location = typeof(SampleProject.RandomInRange).Assembly.Location;
			// The assembly is loaded in this domain through typeof, and the action domain resolves
			// its full name to the same file; unknown names give null.
			Assert.Equal(location, DotNetActionDomain.GetInstance().FindAssembly(typeof(SampleProject.RandomInRange).Assembly.FullName));
			Assert.Null(DotNetActionDomain.GetInstance().FindAssembly("NoSuchAssembly, Version=1.0.0.0"));
		}
	}

	/// <summary>Routines run in the action domain: a two-dimensional array, a result of a user type, an enum array.</summary>
	public class Grid
	{
		public static int Count(int[,] cells, int row) => cells.GetLength(1);
		public static Grid Make() => new Grid();
		public int Size() => 6;
		public static DayOfWeek[] Days() => new[] { DayOfWeek.Monday, DayOfWeek.Friday };
	}
}
