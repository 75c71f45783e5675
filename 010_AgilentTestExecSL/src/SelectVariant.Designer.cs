using System;

namespace Agilent.TestExecSL
{
	partial class SelectVariant
	{
		/// <summary>
		/// Designer variable used to keep track of non-visual components.
		/// </summary>
		private System.ComponentModel.IContainer components = null;
		
		private System.Windows.Forms.Label lblSelectANewVariant;
		private System.Windows.Forms.ListBox lsvVariantDetails;
		private System.Windows.Forms.Button btnOK;
		private System.Windows.Forms.Button btnCancel;
		private System.Windows.Forms.Label lblCurrentVariant;
		private System.Windows.Forms.RichTextBox rtbCurrentVariant;
		
		/// <summary>
		/// Disposes resources used by the form.
		/// </summary>
		/// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
		protected override void Dispose(bool disposing)
		{
			if (disposing) {
				if (components != null) {
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}
		
		/// <summary>
		/// This method is required for Windows Forms designer support.
		/// Do not change the method contents inside the source code editor. The Forms designer might
		/// not be able to load this method if it was changed manually.
		/// </summary>
		private void InitializeComponent()
		{
			this.lblSelectANewVariant = new System.Windows.Forms.Label();
			this.lsvVariantDetails = new System.Windows.Forms.ListBox();
			this.btnOK = new System.Windows.Forms.Button();
			this.btnCancel = new System.Windows.Forms.Button();
			this.lblCurrentVariant = new System.Windows.Forms.Label();
			this.rtbCurrentVariant = new System.Windows.Forms.RichTextBox();
			this.SuspendLayout();
			// 
			// lblSelectANewVariant
			// 
			this.lblSelectANewVariant.AutoSize = true;
			this.lblSelectANewVariant.Location = new System.Drawing.Point(24, 69);
			this.lblSelectANewVariant.Name = "lblSelectANewVariant";
			this.lblSelectANewVariant.Size = new System.Drawing.Size(105, 13);
			this.lblSelectANewVariant.TabIndex = 4;
			this.lblSelectANewVariant.Text = "Select a new Variant";
			// 
			// lsvVariantDetails
			// 
			this.lsvVariantDetails.FormattingEnabled = true;
			this.lsvVariantDetails.Location = new System.Drawing.Point(27, 94);
			this.lsvVariantDetails.Name = "lsvVariantDetails";
			this.lsvVariantDetails.Size = new System.Drawing.Size(184, 95);
			this.lsvVariantDetails.TabIndex = 5;
			this.lsvVariantDetails.DoubleClick += new System.EventHandler(this.LsvVariantDetailsDoubleClick);
			// 
			// btnOK
			// 
			this.btnOK.Location = new System.Drawing.Point(226, 94);
			this.btnOK.Name = "btnOK";
			this.btnOK.Size = new System.Drawing.Size(76, 26);
			this.btnOK.TabIndex = 6;
			this.btnOK.Text = "Select";
			this.btnOK.Click += new System.EventHandler(this.BtnOKClick);
			// 
			// btnCancel
			// 
			this.btnCancel.Location = new System.Drawing.Point(226, 126);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(76, 26);
			this.btnCancel.TabIndex = 7;
			this.btnCancel.Text = "Cancel";
			this.btnCancel.Click += new System.EventHandler(this.BtnCancelClick);
			// 
			// lblCurrentVariant
			// 
			this.lblCurrentVariant.AutoSize = true;
			this.lblCurrentVariant.Location = new System.Drawing.Point(24, 12);
			this.lblCurrentVariant.Name = "lblCurrentVariant";
			this.lblCurrentVariant.Size = new System.Drawing.Size(77, 13);
			this.lblCurrentVariant.TabIndex = 8;
			this.lblCurrentVariant.Text = "Current Variant";
			// 
			// rtbCurrentVariant
			// 
			this.rtbCurrentVariant.Location = new System.Drawing.Point(27, 31);
			this.rtbCurrentVariant.Name = "rtbCurrentVariant";
			this.rtbCurrentVariant.Size = new System.Drawing.Size(184, 23);
			this.rtbCurrentVariant.TabIndex = 9;
			this.rtbCurrentVariant.Text = "";
			// 
			// SelectVariant
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(322, 205);
			this.Controls.Add(this.rtbCurrentVariant);
			this.Controls.Add(this.lblCurrentVariant);
			this.Controls.Add(this.btnCancel);
			this.Controls.Add(this.btnOK);
			this.Controls.Add(this.lsvVariantDetails);
			this.Controls.Add(this.lblSelectANewVariant);
			this.Name = "SelectVariant";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "SelectVariant";
			this.ResumeLayout(false);
			this.PerformLayout();

		}
	}
}
