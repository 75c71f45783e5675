/*
 * Drives the assembly selector and configurator dialogs through their WinForms controls, and
 * checks the reflection layer that maps .NET types to CyreLin data types. Each dialog is shown
 * modally, so a test first registers a step with When. The timer behind When ticks inside the
 * modal message loop, finds the dialog, works its named controls and presses OK; Show then returns
 * and the test asserts the outcome. Folder tests copy the example assembly into fresh temporary
 * folders and register them on a system search-path layer that the class declares once. The
 * inspector tests load the same assembly through factories that host the inspector in a separate
 * application domain.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.Remoting;
using System.Windows.Forms;
using Agilent.TestExecSL.Interop.tcobjects;
using Agilent.TestExecSL.Reflection;
using UtaNative;
using Xunit;

namespace Parts.Tests
{
	public class ReflectionTests
	{
		// 011's CategoryType.SEARCHPATH and DV_LAYER_TYPE.DV_SYSTEM_LAYER_TYPE
		static readonly IntPtr SystemLayer = Engine.DeclareLayer(1, 1);
		/// <summary>
		/// The example assembly sits beside the test binaries; the inspector tests load it, and the
		/// folder tests copy it under other names.
		/// </summary>
		static readonly string Examples = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DotNetExamples.dll");

		/// <summary>
		/// Native call returning a pointer to an ANSI string: the directory the given layer holds
		/// under the given id.
		/// </summary>
		[DllImport("libUtaNative.so")]
		static extern IntPtr UtaFPathLayerGetDir(IntPtr layer, int id);

		/// <summary>Runs step on the first visible open form that fits, once the modal dialog has opened it.</summary>
		static void When(Func<Form, bool> fits, Action<Form> step)
		{
			// A WinForms timer ticks on the UI thread, so it keeps firing while the modal Show
			// call pumps messages and can touch the dialog's controls directly.
			var timer = new Timer { Interval = 50 };
			timer.Tick += (s, e) =>
			{
				Form form = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Visible && fits(f));
				if (form == null)
					return;
				// The timer is disposed before step runs so that step fires only once, even when
				// step itself blocks in another modal dialog that keeps pumping ticks.
				timer.Dispose();
				step(form);
			};
			timer.Start();
		}

		/// <summary>
		/// Searches all nested controls and takes the first match; a name that is not found throws
		/// IndexOutOfRangeException, which fails the test.
		/// </summary>
		static T Find<T>(Control parent, string name) where T : Control => (T)parent.Controls.Find(name, true)[0];

		static void Activate(ListView list, string text)
		{
			list.Items.Cast<ListViewItem>().First(i => i.Text == text).Selected = true;
			// Calls the protected OnItemActivate through reflection, which has the same effect as
			// a double-click on the selected row.
			typeof(ListView).GetMethod("OnItemActivate", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(list, new object[] { EventArgs.Empty });
		}

		static string NewFolderWith(string fileName)
		{
			// Each call gets its own GUID-named folder, so tests never see each other's files on
			// the shared search-path layer.
			string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
			Directory.CreateDirectory(dir);
			File.Copy(Examples, Path.Combine(dir, fileName));
			return dir;
		}

		[Fact]
		public void GacTabListsTheCacheAndAPickedRowGivesItsDisplayName()
		{
			var selector = new AssemblySelector();
			string[] row = null;
			When(f => f is AssemblySelectorForm, form =>
			{
				var list = Find<ListView>(form, "GACList");
				// Takes the System row's column texts before activating that row; the first four
				// are compared after Show returns.
				row = list.Items.Cast<ListViewItem>().First(i => i.Text == "System").SubItems.Cast<ListViewItem.ListViewSubItem>().Select(s => s.Text).ToArray();
				Activate(list, "System");
				Find<Button>(form, "okButton").PerformClick();
			});
			// Show blocks until the registered step presses OK, and then returns true.
			Assert.True(selector.Show("", false));
			Assert.Equal(new[] { "System", "4.0.0.0", "neutral", "b77a5c561934e089" }, row.Take(4));
			// A row picked on the cache tab yields the full display name of the assembly that
			// defines Uri.
			Assert.Equal(typeof(Uri).Assembly.FullName, selector.AssemblyName);
		}

		[Fact]
		public void SearchPathTabListsOnlyAssembliesByShortNameAndPicksTheShortName()
		{
			string dir = NewFolderWith("SearchProbe.dll");
			// A text file with a .dll extension must stay out of the list because it is not an
			// assembly.
			File.WriteAllText(Path.Combine(dir, "NotAnAssembly.dll"), "text");
			Engine.AddLayerDir(SystemLayer, dir);
			var selector = new AssemblySelector();
			ListViewItem[] items = null;
			When(f => f is AssemblySelectorForm, form =>
			{
				// Tab index 1 holds the search-path list.
				Find<TabControl>(form, "tabControl1").SelectedIndex = 1;
				var list = Find<ListView>(form, "SearchPathList");
				// Keeps only rows whose second column is this test's folder, because the layer may
				// hold folders added by other tests.
				items = list.Items.Cast<ListViewItem>().Where(i => i.SubItems[1].Text == dir).ToArray();
				Activate(list, "SearchProbe.dll");
				Find<Button>(form, "okButton").PerformClick();
			});
			Assert.True(selector.Show("", false));
			Assert.Equal(new[] { "SearchProbe.dll" }, items.Select(i => i.Text));
			// A pick from the search path yields the short file name, not the full path.
			Assert.Equal("SearchProbe.dll", selector.AssemblyName);
		}

		[Fact]
		public void CoreLibraryGivesTheFullPathOfMscorlib()
		{
			var selector = new AssemblySelector();
			When(f => f is AssemblySelectorForm, form =>
			{
				// Tab index 2 holds the core-library option; checking it is enough for OK to
				// return the full location of mscorlib.
				Find<TabControl>(form, "tabControl1").SelectedIndex = 2;
				Find<CheckBox>(form, "chkUseCoreLibraries").Checked = true;
				Find<Button>(form, "okButton").PerformClick();
			});
			Assert.True(selector.Show("", false));
			Assert.Equal(typeof(int).Assembly.Location, selector.AssemblyName);
		}

		[Fact]
		public void GivenPathIsShownWholeAndUncheckingTheOptionReturnsTheShortName()
		{
			var selector = new AssemblySelector();
			bool shownWhole = false;
			string box = null;
			When(f => f is AssemblySelectorForm, form =>
			{
				var displayPath = Find<CheckBox>(form, "DisplayPath");
				// For a full path the DisplayPath box starts enabled and checked; unchecking it
				// cuts both the text box and the result down to the file name.
				shownWhole = displayPath.Enabled && displayPath.Checked;
				displayPath.Checked = false;
				box = Find<TextBox>(form, "AssemblyTextBox").Text;
				Find<Button>(form, "okButton").PerformClick();
			});
			Assert.True(selector.Show(Examples, false));
			Assert.True(shownWhole);
			Assert.Equal(("DotNetExamples.dll", "DotNetExamples.dll"), (box, selector.AssemblyName));
		}

		[Fact]
		public void BrowsingRefusesANonAssemblyAndAddsTheFolderOfAnAssemblyToTheSystemSearchPath()
		{
			string dir = NewFolderWith("Browsed.dll");
			File.WriteAllText(Path.Combine(dir, "Plain.dll"), "text");
			var selector = new AssemblySelector();
			string refusal = null;
			bool offered = false;
			When(f => f is AssemblySelectorForm, form =>
			{
				// This step must be registered before browseButton is clicked, because that click
				// opens the modal Open dialog and does not return until it closes; f != form stops
				// the selector itself from matching.
				When(f => f.Text == "Open" && f != form, dialog =>
				{
					var name = dialog.Controls.OfType<ComboBox>().First(c => c.DropDownStyle == ComboBoxStyle.DropDown);
					var open = dialog.Controls.OfType<Button>().First(b => b.Text == "Open");
					// Registered for the same reason before Open is clicked on the non-assembly:
					// the step reads the message box text from a private field, closes the box,
					// then retries with the real assembly, which closes the Open dialog.
					When(f => f.Text == "Invalid File", message =>
					{
						refusal = (string)message.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(message);
						message.Close();
						name.Text = Path.Combine(dir, "Browsed.dll");
						open.PerformClick();
					});
					name.Text = Path.Combine(dir, "Plain.dll");
					open.PerformClick();
				});
				Find<Button>(form, "browseButton").PerformClick();
				var add = Find<CheckBox>(form, "AddToSystemPaths");
				// After browsing to an assembly the AddToSystemPaths option must be enabled;
				// checking it makes OK add that folder to the system layer.
				offered = add.Enabled;
				add.Checked = true;
				Find<Button>(form, "okButton").PerformClick();
			});
			Assert.True(selector.Show("", false));
			Assert.Equal("Plain.dll is not a .NET assembly.", refusal);
			Assert.True(offered);
			Assert.Equal(Path.Combine(dir, "Browsed.dll"), selector.AssemblyName);
			Assert.Equal(dir, selector.AddedSysDirPath);
			// The system layer's entry under id 1 is expected to be the browsed folder.
			Assert.Equal(dir, Marshal.PtrToStringAnsi(UtaFPathLayerGetDir(SystemLayer, 1)));
		}

		[Fact]
		public void ConfiguratorShowsItsDialogAndReturnsFalse()
		{
			string[] tabs = null;
			When(f => f is ConfigurationForm, form =>
			{
				tabs = Find<TabControl>(form, "tabControl1").TabPages.Cast<TabPage>().Select(p => p.Text).ToArray();
				Find<Button>(form, "okButton").PerformClick();
			});
			// Show returns false even though OK was pressed; the tab titles were captured while
			// the dialog was open.
			Assert.False(new AdvancedConfigurator().Show(0));
			Assert.Equal(new[] { "Constructor", "Routines" }, tabs);
		}

		[Fact]
		public void InspectorInItsOwnDomainGivesPrototypesParametersAndDataTypes()
		{
			var factory = new AssemblyInspectorFactory();
			IAssemblyInspector inspector = factory.CreateInstance();
			try
			{
				// A transparent proxy shows that the inspector lives in another application
				// domain.
				Assert.True(RemotingServices.IsTransparentProxy(inspector));
				Assert.True(inspector.LoadAssemblyFrom(Examples));
				inspector.GetExposedTypes(out ICyreLinTypeInfo[] types);
				Assert.Contains("DotNetExamples.Simple", types.Select(t => t.FullTypeName));
				inspector.GetExposedType("DotNetExamples.Simple", out ICyreLinTypeInfo simple);
				Assert.Equal(NETTypeIdentifier.ClassType, simple.TypeIdentifier);
				simple.GetExposedMethods(out ICyreLinMethodInfo[] methods);
				// The prototype gives parameter types by their .NET names, with & for
				// by-reference, and the return type after As.
				ICyreLinMethodInfo addReal = methods.Single(m => m.MethodPrototype.StartsWith("AddReal "));
				Assert.Equal("AddReal (Double x, Double y, Double& result) As Int32", addReal.MethodPrototype);
				Assert.Equal(CyreLinDataType.Integer, addReal.GetReturnType());
				Assert.Equal(new[] { ("x", CyreLinDataType.Real, false), ("y", CyreLinDataType.Real, false), ("result", CyreLinDataType.Real, true) },
					addReal.GetParameters().Select(p => (p.Name, p.CyreLinType, p.IsOutput)));
				// A missing file makes LoadAssemblyFrom return false instead of throwing.
				Assert.False(inspector.LoadAssemblyFrom(Examples + ".missing"));
			}
			finally
			{
				// Releases this factory's hold on the reflection domain even if an assertion
				// failed.
				factory.ShutdownReflection();
			}
		}

		[Fact]
		public void ReflectionDomainLivesUntilEveryFactoryHasShutDown()
		{
			var first = new AssemblyInspectorFactory();
			var second = new AssemblyInspectorFactory();
			IAssemblyInspector a = first.CreateInstance();
			IAssemblyInspector b = second.CreateInstance();
			// While the second factory is alive the domain stays up, so even the first factory's
			// inspector still works; after the second shutdown, calls through the proxy throw.
			first.ShutdownReflection();
			Assert.True(a.LoadAssemblyFrom(Examples));
			second.ShutdownReflection();
			Assert.ThrowsAny<Exception>(() => b.LoadAssemblyFrom(Examples));
		}

		/// <summary>
		/// The gaps between the values show that real enumeration values are read, not positions.
		/// </summary>
		public enum Mode { Off = 2, On = 5 }

		/// <summary>
		/// Only the parameter list matters; its order matches the expected arrays in the test
		/// below.
		/// </summary>
		static void Sample(ref int byRef, out double[] realArray, Mode mode, int[][] jagged, string[][] jaggedStrings,
			bool[] flags, long wide, char letter, TCInstClass instrument, ref int[,] grid, object other)
		{
			// The out parameter must be assigned for the method to compile.
			realArray = null;
		}

		[Fact]
		public void TypeRulesUnwrapByRefAndMapArraysEnumsAndWideIntegers()
		{
			var parameters = typeof(ReflectionTests).GetMethod("Sample", BindingFlags.Static | BindingFlags.NonPublic).GetParameters().Select(p => new CyreLinParameterInfo(p)).ToArray();
			// By-reference types are unwrapped to their element type. long maps to Real, char to
			// String and bool[] to IntegerArray; a jagged int array maps to IntegerArray, while a
			// jagged string array maps to InstanceReference.
			Assert.Equal(new[] { CyreLinDataType.Integer, CyreLinDataType.RealArray, CyreLinDataType.Enum, CyreLinDataType.IntegerArray,
				CyreLinDataType.InstanceReference, CyreLinDataType.IntegerArray, CyreLinDataType.Real, CyreLinDataType.String,
				CyreLinDataType.Instrument, CyreLinDataType.IntegerArray, CyreLinDataType.InstanceReference },
				parameters.Select(p => p.CyreLinType).ToArray());
			// Non-arrays report rank -1, jagged arrays report the outer rank 1, and int[,] reports
			// 2.
			Assert.Equal(new[] { -1, 1, -1, 1, 1, 1, -1, -1, -1, 2, -1 }, parameters.Select(p => p.GetArrayRank()));
			Assert.True(parameters[1].IsOutput);
			// Enumeration values come back as doubles, here in declaration order.
			parameters[2].GetEnumerationStrings(out string[] names, out double[] values);
			Assert.Equal(new[] { "Off", "On" }, names);
			Assert.Equal(new[] { 2.0, 5.0 }, values);
		}
	}
}
