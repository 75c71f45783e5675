/*
 * Checks that the SelectVariant dialog lists the engine's selectors, preselects the current one
 * and sets the chosen one on OK. The static constructor registers the three selectors once; each
 * test sets the current selector before opening the dialog and reads it back after closing it.
 */
using System.Linq;
using System.Windows.Forms;
using Agilent.TestExecSL;
using Agilent.TestExecSL.CInterop;
using UtaNative;
using Xunit;

namespace Parts.Tests
{
	public class SelectVariantTests
	{
		static readonly string[] Variants = { "SvProto", "SvProduction", "SvDebug" };

		static SelectVariantTests()
		{
			foreach (string v in Variants)
				Engine.AddSelector(v);
		}

		/// <summary>
		/// Looks up a direct child control by name; nested controls are not searched.
		/// </summary>
		static T Control<T>(Form f, string name) where T : Control => (T)f.Controls[name];

		[Fact]
		public void ListsTheSelectorsPreselectsTheCurrentAndSelectSetsTheChosen()
		{
			Assert.True(Testplan.SetSelector("SvProduction"));
			using (var dialog = new SelectVariant())
			{
				dialog.Show();
				var list = Control<ListBox>(dialog, "lsvVariantDetails");
				// The engine may hold other selectors, so only these three are kept, and their
				// order must match.
				Assert.Equal(Variants, list.Items.Cast<string>().Where(Variants.Contains));
				Assert.Equal("SvProduction", list.SelectedItem);
				Assert.Equal("SvProduction", Control<RichTextBox>(dialog, "rtbCurrentVariant").Text);
				list.SelectedItem = "SvDebug";
				Control<Button>(dialog, "btnOK").PerformClick();
				Assert.False(dialog.Visible);
			}
			Assert.Equal("SvDebug", Testplan.GetSelector());
		}

		[Fact]
		public void SelectWithNothingChosenOrCancelKeepsTheCurrentSelector()
		{
			Assert.True(Testplan.SetSelector("SvProto"));
			using (var dialog = new SelectVariant())
			{
				dialog.Show();
				var list = Control<ListBox>(dialog, "lsvVariantDetails");
				list.SelectedItem = null;
				Control<Button>(dialog, "btnOK").PerformClick();
				// OK with nothing selected leaves the dialog open; Cancel then closes it without
				// setting the selector.
				Assert.True(dialog.Visible);
				list.SelectedItem = "SvDebug";
				Control<Button>(dialog, "btnCancel").PerformClick();
				Assert.False(dialog.Visible);
			}
			Assert.Equal("SvProto", Testplan.GetSelector());
		}
	}
}
