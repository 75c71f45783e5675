/*
 * Defines a fixed-size modal dialog that shows an assembly, a class name, a constructor, and a
 * routine with its member function on two tabs. It also defines a COM-visible entry point that
 * opens the dialog. AdvancedConfigurator.Show creates the form, stores the passed handle in its
 * public m_hParmBlock field and shows the form modally. OK and Cancel close the dialog through
 * their DialogResult values, and the Enter and Escape keys map to those two buttons.
 */
using System;
using System.Drawing;
using System.Windows.Forms; 
using System.Resources;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Reflection
{
    public class ConfigurationForm : System.Windows.Forms.Form
    {
      /// <summary>
      /// Handle given by AdvancedConfigurator.Show before the dialog is shown; zero until then.
      /// </summary>
      public int m_hParmBlock = 0;
      private System.Windows.Forms.Button helpButton;
      private System.Windows.Forms.Button cancelButton;
      private System.Windows.Forms.Button okButton;
      private System.Windows.Forms.TabControl tabControl1;
      private System.Windows.Forms.TabPage constructorPage;
      private System.Windows.Forms.TabPage routinesPage;
      private System.Windows.Forms.Label assemblyLabel;
      private System.Windows.Forms.Label classNameLabel;
      private System.Windows.Forms.TextBox assemblyText;
      private System.Windows.Forms.TextBox classNameText;
      private System.Windows.Forms.Label constructorLabel;
      private System.Windows.Forms.TextBox textBox3;
      private System.Windows.Forms.ComboBox routineCombo;
      private System.Windows.Forms.Label routineLabel;
      private System.Windows.Forms.Label memberFuncLabel;
      private System.Windows.Forms.TextBox memberFuncText;

	  public ConfigurationForm()
      {
        //
        // Required for Windows Form Designer support
        //
        InitializeComponent();
      }

      // Clean up any resources being used.
      protected override void Dispose( bool disposing )
      {
        base.Dispose( disposing );
      }

#region Windows Form Designer generated code
      // This method was auto-generated from the Designer.
      private void InitializeComponent()
      {
        System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(ConfigurationForm));
      this.assemblyLabel = new System.Windows.Forms.Label();
      this.classNameLabel = new System.Windows.Forms.Label();
      this.assemblyText = new System.Windows.Forms.TextBox();
      this.classNameText = new System.Windows.Forms.TextBox();
      this.helpButton = new System.Windows.Forms.Button();
      this.cancelButton = new System.Windows.Forms.Button();
      this.okButton = new System.Windows.Forms.Button();
      this.tabControl1 = new System.Windows.Forms.TabControl();
      this.constructorPage = new System.Windows.Forms.TabPage();
      this.textBox3 = new System.Windows.Forms.TextBox();
      this.constructorLabel = new System.Windows.Forms.Label();
      this.routinesPage = new System.Windows.Forms.TabPage();
      this.memberFuncText = new System.Windows.Forms.TextBox();
      this.memberFuncLabel = new System.Windows.Forms.Label();
      this.routineLabel = new System.Windows.Forms.Label();
      this.routineCombo = new System.Windows.Forms.ComboBox();
      this.tabControl1.SuspendLayout();
      this.constructorPage.SuspendLayout();
      this.routinesPage.SuspendLayout();
      this.SuspendLayout();
      // 
      // assemblyLabel
      // 
      this.assemblyLabel.Location = new System.Drawing.Point(16, 16);
      this.assemblyLabel.Name = "assemblyLabel";
      this.assemblyLabel.Size = new System.Drawing.Size(56, 16);
      this.assemblyLabel.TabIndex = 1;
      this.assemblyLabel.Text = "Assembly:";
      // 
      // classNameLabel
      // 
      this.classNameLabel.Location = new System.Drawing.Point(16, 48);
      this.classNameLabel.Name = "classNameLabel";
      this.classNameLabel.Size = new System.Drawing.Size(80, 16);
      this.classNameLabel.TabIndex = 2;
      this.classNameLabel.Text = "Class Name:";
      // 
      // assemblyText
      // 
      this.assemblyText.Location = new System.Drawing.Point(96, 16);
      this.assemblyText.Name = "assemblyText";
      this.assemblyText.ReadOnly = true;
      this.assemblyText.Size = new System.Drawing.Size(424, 20);
      this.assemblyText.TabIndex = 3;
      this.assemblyText.Text = "";
      // 
      // classNameText
      // 
      this.classNameText.Location = new System.Drawing.Point(96, 48);
      this.classNameText.Name = "classNameText";
      this.classNameText.ReadOnly = true;
      this.classNameText.Size = new System.Drawing.Size(424, 20);
      this.classNameText.TabIndex = 4;
      this.classNameText.Text = "";
      // 
      // helpButton
      // 
      this.helpButton.Location = new System.Drawing.Point(464, 408);
      this.helpButton.Name = "helpButton";
      this.helpButton.Size = new System.Drawing.Size(72, 24);
      this.helpButton.TabIndex = 8;
      this.helpButton.Text = "Help";
      // 
      // cancelButton
      // 
      this.cancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel;
      this.cancelButton.Location = new System.Drawing.Point(384, 408);
      this.cancelButton.Name = "cancelButton";
      this.cancelButton.Size = new System.Drawing.Size(72, 24);
      this.cancelButton.TabIndex = 7;
      this.cancelButton.Text = "Cancel";
      // 
      // okButton
      // 
      this.okButton.DialogResult = System.Windows.Forms.DialogResult.OK;
      this.okButton.Location = new System.Drawing.Point(304, 408);
      this.okButton.Name = "okButton";
      this.okButton.Size = new System.Drawing.Size(72, 24);
      this.okButton.TabIndex = 6;
      this.okButton.Text = "OK";
      // 
      // tabControl1
      // 
      this.tabControl1.Controls.AddRange(new System.Windows.Forms.Control[] {
                                                                              this.constructorPage,
                                                                              this.routinesPage});
      this.tabControl1.Location = new System.Drawing.Point(8, 80);
      this.tabControl1.Name = "tabControl1";
      this.tabControl1.SelectedIndex = 0;
      this.tabControl1.Size = new System.Drawing.Size(528, 320);
      this.tabControl1.TabIndex = 9;
      // 
      // constructorPage
      // 
      this.constructorPage.Controls.AddRange(new System.Windows.Forms.Control[] {
                                                                                  this.textBox3,
                                                                                  this.constructorLabel});
      this.constructorPage.Location = new System.Drawing.Point(4, 22);
      this.constructorPage.Name = "constructorPage";
      this.constructorPage.Size = new System.Drawing.Size(520, 294);
      this.constructorPage.TabIndex = 0;
      this.constructorPage.Text = "Constructor";
      // 
      // textBox3
      // 
      this.textBox3.Location = new System.Drawing.Point(96, 40);
      this.textBox3.Name = "textBox3";
      this.textBox3.ReadOnly = true;
      this.textBox3.Size = new System.Drawing.Size(408, 20);
      this.textBox3.TabIndex = 13;
      this.textBox3.Text = "constructorText";
      // 
      // constructorLabel
      // 
      this.constructorLabel.Location = new System.Drawing.Point(16, 40);
      this.constructorLabel.Name = "constructorLabel";
      this.constructorLabel.Size = new System.Drawing.Size(64, 16);
      this.constructorLabel.TabIndex = 11;
      this.constructorLabel.Text = "Constructor";
      // 
      // routinesPage
      // 
      this.routinesPage.Controls.AddRange(new System.Windows.Forms.Control[] {
                                                                               this.memberFuncText,
                                                                               this.memberFuncLabel,
                                                                               this.routineLabel,
                                                                               this.routineCombo});
      this.routinesPage.Location = new System.Drawing.Point(4, 22);
      this.routinesPage.Name = "routinesPage";
      this.routinesPage.Size = new System.Drawing.Size(520, 294);
      this.routinesPage.TabIndex = 1;
      this.routinesPage.Text = "Routines";
      // 
      // memberFuncText
      // 
      this.memberFuncText.Location = new System.Drawing.Point(136, 48);
      this.memberFuncText.Name = "memberFuncText";
      this.memberFuncText.ReadOnly = true;
      this.memberFuncText.Size = new System.Drawing.Size(368, 20);
      this.memberFuncText.TabIndex = 3;
      this.memberFuncText.Text = "";
      // 
      // memberFuncLabel
      // 
      this.memberFuncLabel.Location = new System.Drawing.Point(16, 48);
      this.memberFuncLabel.Name = "memberFuncLabel";
      this.memberFuncLabel.Size = new System.Drawing.Size(96, 16);
      this.memberFuncLabel.TabIndex = 2;
      this.memberFuncLabel.Text = "Member Function:";
      // 
      // routineLabel
      // 
      this.routineLabel.Location = new System.Drawing.Point(16, 16);
      this.routineLabel.Name = "routineLabel";
      this.routineLabel.Size = new System.Drawing.Size(48, 16);
      this.routineLabel.TabIndex = 1;
      this.routineLabel.Text = "Routine:";
      // 
      // routineCombo
      // 
      this.routineCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.routineCombo.Location = new System.Drawing.Point(136, 16);
      this.routineCombo.Name = "routineCombo";
      this.routineCombo.Size = new System.Drawing.Size(368, 21);
      this.routineCombo.TabIndex = 0;
      // 
      // ConfigurationForm
      // 
      this.AcceptButton = this.okButton;
      this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
      this.CancelButton = this.cancelButton;
      this.ClientSize = new System.Drawing.Size(546, 448);
      this.Controls.AddRange(new System.Windows.Forms.Control[] {
                                                                  this.tabControl1,
                                                                  this.helpButton,
                                                                  this.cancelButton,
                                                                  this.okButton,
                                                                  this.classNameText,
                                                                  this.assemblyText,
                                                                  this.classNameLabel,
                                                                  this.assemblyLabel});
      this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
      this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
      this.MaximizeBox = false;
      this.MinimizeBox = false;
      this.Name = "ConfigurationForm";
      this.ShowInTaskbar = false;
      this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide;
      this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
      this.Text = "Advanced Configuration...";
      this.Load += new System.EventHandler(this.ConfigurationForm_Load);
      this.tabControl1.ResumeLayout(false);
      this.constructorPage.ResumeLayout(false);
      this.routinesPage.ResumeLayout(false);
      this.ResumeLayout(false);

      }
#endregion

		private void ConfigurationForm_Load(object sender, System.EventArgs e)
		{
		
		}
	}

  [ClassInterface(ClassInterfaceType.None)]
  [Guid("68CC8003-C927-4c71-8CD2-C415598CC9C5")]
  public class AdvancedConfigurator : IAdvancedConfigurator
  {
    public AdvancedConfigurator()
    {
    }

    public bool Show(int hParmBlock)
    {
      ConfigurationForm cf = new ConfigurationForm();
      cf.m_hParmBlock = hParmBlock;
      // ShowDialog blocks until the user closes the dialog.
      cf.ShowDialog();
      // The result is false whichever button closed the dialog.
      return false;
    }
  }
}
