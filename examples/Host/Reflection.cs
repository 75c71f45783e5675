using System;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Agilent.TestExecSL.Reflection;
using UtaNative;

namespace Host
{
	static partial class Program
	{
		// The engine's numbers for the search-path category and its system layer (011's
		// CategoryType.SEARCHPATH and DV_LAYER_TYPE.DV_SYSTEM_LAYER_TYPE).
		const int SearchPathCategory = 1, SystemLayer = 1;

		[DllImport("libUtaNative.so")]
		static extern int UtaFPathLayerGetSize(IntPtr layer);

		[DllImport("libUtaNative.so")]
		static extern IntPtr UtaFPathLayerGetDir(IntPtr layer, int id);

		/// <summary>Runs step on the first visible open form that fits, once one is open.</summary>
		static void When(Func<Form, bool> fits, Action<Form> step)
		{
			var timer = new Timer { Interval = 100 };
			timer.Tick += (s, e) =>
			{
				Form form = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Visible && fits(f));
				if (form == null)
					return;
				timer.Dispose();
				step(form);
			};
			timer.Start();
		}

		static T Find<T>(Control parent, string name) where T : Control => (T)parent.Controls.Find(name, true)[0];

		/// <summary>The engine's system search path: the given folder, and what the dialog added.</summary>
		static IntPtr SystemSearchPath(string folder)
		{
			IntPtr layer = Engine.DeclareLayer(SearchPathCategory, SystemLayer);
			if (UtaFPathLayerGetSize(layer) == 0)
				Engine.AddLayerDir(layer, folder);
			return layer;
		}

		static void PrintSearchPath(IntPtr layer)
		{
			for (int i = 1; i <= UtaFPathLayerGetSize(layer); i++)
				Console.WriteLine("System search path " + i + ": " + Marshal.PtrToStringAnsi(UtaFPathLayerGetDir(layer, i)));
		}

		/// <summary>
		/// AssemblySelector [PICK]: bin/ is the system search path; shows the selector, lists its tabs
		/// and, with PICK (an assembly of the GAC or the search path, or "core"), picks it and presses OK.
		/// </summary>
		static void AssemblySelector(string[] args)
		{
			SystemSearchPath(AppDomain.CurrentDomain.BaseDirectory.TrimEnd('/'));
			var selector = new AssemblySelector();
			When(f => f is AssemblySelectorForm, form =>
			{
				var tabs = Find<TabControl>(form, "tabControl1");
				foreach (TabPage page in tabs.TabPages)
				{
					tabs.SelectedTab = page;
					var list = page.Controls.OfType<ListView>().FirstOrDefault();
					Console.WriteLine("Tab " + page.Text + ": " + (list == null ? page.Controls[0].Text
						: list.Items.Count + " assemblies, e.g. " + string.Join(" | ", list.Items.Cast<ListViewItem>().Take(2)
							.Select(i => string.Join(", ", i.SubItems.Cast<ListViewItem.ListViewSubItem>().Select(s => s.Text))))));
				}
				if (args.Length == 0)
				{
					Find<Button>(form, "cancelButton").PerformClick();
					return;
				}
				if (args[0] == "core")
				{
					tabs.SelectedTab = tabs.TabPages[2];
					Find<CheckBox>(form, "chkUseCoreLibraries").Checked = true;
				}
				else
				{
					foreach (string name in new[] { "GACList", "SearchPathList" })
					{
						var list = Find<ListView>(form, name);
						var item = list.Items.Cast<ListViewItem>().FirstOrDefault(i => i.Text == args[0]);
						if (item == null)
							continue;
						tabs.SelectedTab = (TabPage)list.Parent;
						item.Selected = true;
						// what a click on the row does
						typeof(ListView).GetMethod("OnItemActivate", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
							.Invoke(list, new object[] { EventArgs.Empty });
						break;
					}
				}
				Find<Button>(form, "okButton").PerformClick();
			});
			Console.WriteLine("Show returned " + selector.Show("", false) + ", AssemblyName: " + selector.AssemblyName);
		}

		/// <summary>
		/// BrowseAssembly FILE [add]: presses Browse and opens FILE; a file that is not an assembly is
		/// refused. With "add", ticks "add the folder to the system search paths" and presses OK.
		/// </summary>
		static void BrowseAssembly(string[] args)
		{
			IntPtr layer = SystemSearchPath(AppDomain.CurrentDomain.BaseDirectory.TrimEnd('/'));
			var selector = new AssemblySelector();
			When(f => f is AssemblySelectorForm, form =>
			{
				When(f => f.Text == "Open" && f != form, dialog =>
				{
					When(f => f.Text == "Invalid File", box =>
					{
						var text = box.GetType().GetField("msgbox_text", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic);
						Console.WriteLine("Refused: " + text?.GetValue(box));
						box.Close();
						dialog.Controls.OfType<Button>().First(b => b.Text == "Cancel").PerformClick();
					});
					dialog.Controls.OfType<ComboBox>().First(c => c.DropDownStyle == ComboBoxStyle.DropDown).Text = args[0];
					dialog.Controls.OfType<Button>().First(b => b.Text == "Open").PerformClick();
				});
				Find<Button>(form, "browseButton").PerformClick();
				Console.WriteLine("Assembly box: " + Find<TextBox>(form, "AssemblyTextBox").Text);
				var add = Find<CheckBox>(form, "AddToSystemPaths");
				Console.WriteLine("Add to system paths offered: " + add.Enabled);
				add.Checked = args.Length > 1 && add.Enabled;
				Find<Button>(form, args.Length > 1 ? "okButton" : "cancelButton").PerformClick();
			});
			Console.WriteLine("Show returned " + selector.Show("", false) + ", AssemblyName: " + selector.AssemblyName
				+ ", AddedSysDirPath: " + selector.AddedSysDirPath);
			PrintSearchPath(layer);
		}

		/// <summary>
		/// InspectAssembly PATH [TYPE]: loads the assembly in the inspector's own domain and lists its
		/// types (or TYPE), constructors, fields and methods with each parameter's data type and output flag.
		/// </summary>
		static void InspectAssembly(string[] args)
		{
			var factory = new AssemblyInspectorFactory();
			IAssemblyInspector inspector = factory.CreateInstance();
			Console.WriteLine("Loaded: " + inspector.LoadAssemblyFrom(Path.GetFullPath(args[0])));
			inspector.GetExposedTypes(out ICyreLinTypeInfo[] types);
			if (args.Length > 1)
			{
				inspector.GetExposedType(args[1], out ICyreLinTypeInfo type);
				types = new[] { type };
			}
			foreach (ICyreLinTypeInfo type in types)
			{
				Console.WriteLine(type.TypeIdentifier + " " + type.FullTypeName);
				type.GetConstructors(out ICyreLinConstructorInfo[] constructors);
				foreach (ICyreLinConstructorInfo c in constructors)
					Console.WriteLine("  new " + c.ConstructorPrototype);
				type.GetExposedFields(out ICyreLinFieldInfo[] fields);
				foreach (ICyreLinFieldInfo f in fields)
					Console.WriteLine("  field " + f.GetFieldPrototype(true) + " : " + f.CyreLinFieldType);
				type.GetExposedMethods(out ICyreLinMethodInfo[] methods);
				foreach (ICyreLinMethodInfo m in methods)
					Console.WriteLine("  " + m.MethodPrototype + " : " + m.GetReturnType() + (m.IsStatic ? " static" : "")
						+ string.Concat(m.GetParameters().Select(p => "\n    " + p.Name + " " + p.CyreLinType
							+ (p.GetArrayRank() > 0 ? "[" + p.GetArrayRank() + "]" : "") + (p.IsOutput ? " out" : ""))));
			}
			factory.ShutdownReflection();
		}

		/// <summary>AdvancedConfigurator: shows the configuration dialog and presses OK.</summary>
		static void AdvancedConfigurator(string[] args)
		{
			When(f => f is ConfigurationForm, form =>
			{
				Console.WriteLine(form.Text + ": tabs " + string.Join(", ", Find<TabControl>(form, "tabControl1").TabPages.Cast<TabPage>().Select(p => p.Text)));
				Find<Button>(form, "okButton").PerformClick();
			});
			Console.WriteLine("Show returned " + new AdvancedConfigurator().Show(0));
		}
	}
}
