/*
 * Builds a bare 300 by 300 form titled "Form1" with no controls. Its components container is
 * created in InitializeComponent and released by Dispose when disposing is true.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DotNetExamples
{
    public class Form1 : System.Windows.Forms.Form
	{
        private System.ComponentModel.Container components;

        public Form1()
        {
            InitializeComponent();
        }

        protected override void Dispose(bool disposing)
        {
            if( disposing )
            {
                if (components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.Size = new System.Drawing.Size(300,300);
            this.Text = "Form1";
        }

	}
}
