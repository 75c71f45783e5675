using System;
using System.Windows.Forms;
using Agilent.TestExecSL;
using UtaNative;

namespace Host
{
	static partial class Program
	{
		/// <summary>
		/// SelectVariant V1,V2,… CURRENT [PICK]: declares the testplan's selectors and the current one,
		/// shows the dialog; with PICK the verb selects that item and presses Select itself.
		/// </summary>
		static void SelectVariant(string[] args)
		{
			foreach (string name in args[0].Split(','))
				Engine.AddSelector(name);
			Agilent.TestExecSL.CInterop.Testplan.SetSelector(args[1]);
			using (var dialog = new SelectVariant())
			{
				if (args.Length > 2)
					dialog.Shown += (s, e) =>
					{
						((ListBox)dialog.Controls["lsvVariantDetails"]).SelectedItem = args[2];
						((Button)dialog.Controls["btnOK"]).PerformClick();
					};
				dialog.ShowDialog();
			}
			Console.WriteLine("Current variant: " + Agilent.TestExecSL.CInterop.Testplan.GetSelector());
		}
	}
}
