/*
 * Shows the test plan's current selector and lists the available ones read through
 * CInterop.Testplan. Choosing one with Select or a double-click writes it back with SetSelector
 * and hides the form, while Cancel only hides it.
 */
using System;
using System.Windows.Forms;

namespace Agilent.TestExecSL
{
	public partial class SelectVariant : Form
	{
		public SelectVariant()
		{
			InitializeComponent();
			PopulateVariantsBox();
			rtbCurrentVariant.Text = CInterop.Testplan.GetSelector();
			// Highlights the current selector in the list; if that text is not among the items,
			// nothing is selected.
			lsvVariantDetails.SelectedItem = rtbCurrentVariant.Text;
		}

		private void PopulateVariantsBox() {
			int numberOfArray = CInterop.Testplan.GetSelectorArraySize();
			lsvVariantDetails.Items.Clear();
			for (int i = 0; i < numberOfArray; i++) {
				string variant = CInterop.Testplan.GetSelectorAt(i);
				// Null entries are skipped, so list positions may differ from GetSelectorAt
				// indexes.
				if (variant != null) {
					this.lsvVariantDetails.Items.Add(variant);
				}
			}
			
		}
		void BtnCancelClick(object sender, EventArgs e)
		{
			this.Hide();
			
		}
		void BtnOKClick(object sender, EventArgs e)
		{
			// With nothing selected the click does nothing and the form stays open.
			if (lsvVariantDetails.SelectedItem == null) {
				return;
			}
			string selected = lsvVariantDetails.SelectedItem.ToString();
			CInterop.Testplan.SetSelector(selected);
			this.Hide();
		}
		
		void LsvVariantDetailsDoubleClick(object sender, EventArgs e)
		{
			if (lsvVariantDetails.SelectedItem == null) {
				return;
			}
			string selected = lsvVariantDetails.SelectedItem.ToString();
			CInterop.Testplan.SetSelector(selected);
			this.Hide();
		}
	}
}
