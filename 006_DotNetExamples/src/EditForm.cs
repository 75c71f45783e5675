/*
 * Modal dialog for editing two integers. The two-argument constructor stores the starting values
 * in the public x and y fields and shows them as text. OK_Click validates both boxes, parses them
 * back into x and y, and closes with DialogResult.OK. Callers read x and y after ShowDialog
 * returns OK; after Cancel those fields still hold the constructor values.
 */
using System;
using System.Windows.Forms;
using System.ComponentModel;

namespace DotNetExamples
{
    /// <summary>
    /// Summary description for EditForm.
    /// </summary>
    public class EditForm : System.Windows.Forms.Form
    {
        private System.ComponentModel.IContainer components = null;

        public System.Windows.Forms.RichTextBox XValue;
        private System.Windows.Forms.Label XLabel;
        private System.Windows.Forms.Label YLabel;
        public System.Windows.Forms.RichTextBox YValue;
        private System.Windows.Forms.Button OK;
        private System.Windows.Forms.Button Cancel;

        /// <summary>
        /// These hold the result. They are overwritten only when OK passes validation, so a
        /// cancelled dialog leaves the initial values in place.
        /// </summary>
        public int x;
        public int y;


        protected override void Dispose(bool disposing )
        {
            if( disposing )
            {
                if(components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        #region Windows Form Designer generated code
        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.XValue = new System.Windows.Forms.RichTextBox();
            this.XLabel = new System.Windows.Forms.Label();
            this.YLabel = new System.Windows.Forms.Label();
            this.YValue = new System.Windows.Forms.RichTextBox();
            this.OK = new System.Windows.Forms.Button();
            this.Cancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // XValue
            // 
            this.XValue.Location = new System.Drawing.Point(131, 60);
            this.XValue.Name = "XValue";
            this.XValue.Size = new System.Drawing.Size(114, 29);
            this.XValue.TabIndex = 0;
            this.XValue.Text = "";
            this.XValue.Validating += new System.ComponentModel.CancelEventHandler(this.XYValue_Validating);
            // 
            // XLabel
            // 
            this.XLabel.AutoSize = true;
            this.XLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.XLabel.Location = new System.Drawing.Point(40, 61);
            this.XLabel.Name = "XLabel";
            this.XLabel.Size = new System.Drawing.Size(54, 16);
            this.XLabel.TabIndex = 1;
            this.XLabel.Text = "X Value";
            this.XLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // YLabel
            // 
            this.YLabel.AutoSize = true;
            this.YLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.YLabel.Location = new System.Drawing.Point(40, 115);
            this.YLabel.Name = "YLabel";
            this.YLabel.Size = new System.Drawing.Size(55, 16);
            this.YLabel.TabIndex = 3;
            this.YLabel.Text = "Y Value";
            this.YLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // YValue
            // 
            this.YValue.Location = new System.Drawing.Point(131, 114);
            this.YValue.Name = "YValue";
            this.YValue.Size = new System.Drawing.Size(114, 29);
            this.YValue.TabIndex = 2;
            this.YValue.Text = "";
            this.YValue.Validating += new System.ComponentModel.CancelEventHandler(this.XYValue_Validating);
            // 
            // OK
            // 
            this.OK.Location = new System.Drawing.Point(43, 181);
            this.OK.Name = "OK";
            this.OK.Size = new System.Drawing.Size(114, 37);
            this.OK.TabIndex = 4;
            this.OK.Text = "OK";
            this.OK.UseVisualStyleBackColor = true;
            this.OK.Click += new System.EventHandler(this.OK_Click);
            this.OK.Leave += new System.EventHandler(this.OK_Leave);
            // 
            // Cancel
            // 
            this.Cancel.Location = new System.Drawing.Point(201, 182);
            this.Cancel.Name = "Cancel";
            this.Cancel.Size = new System.Drawing.Size(112, 36);
            this.Cancel.TabIndex = 5;
            this.Cancel.CausesValidation = false;
            this.Cancel.Text = "Cancel";
            this.Cancel.UseVisualStyleBackColor = true;
            this.Cancel.Click += new System.EventHandler(this.Cancel_Click);
            // 
            // EditForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(404, 288);
            this.Controls.Add(this.Cancel);
            this.Controls.Add(this.OK);
            this.Controls.Add(this.YLabel);
            this.Controls.Add(this.YValue);
            this.Controls.Add(this.XLabel);
            this.Controls.Add(this.XValue);
            this.Name = "EditForm";
            this.Text = "EditForm";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.EditForm_FormClosing);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion

        public EditForm()
        {
            InitializeComponent();
        }

        public EditForm(int InitialX, int InitialY)
        {
            this.x = InitialX;
            this.y = InitialY;
            InitializeComponent();
            // The text boxes exist only after InitializeComponent has run, so they can be filled
            // only after that call.
            XValue.Text = Convert.ToString(this.x);
            YValue.Text = Convert.ToString(this.y);
        }

        private void OK_Leave(object sender, System.EventArgs e)
        {

        }

        private void OK_Click(object sender, System.EventArgs e)
        {
            // ValidateChildren raises Validating on both text boxes; if either fails, the dialog
            // stays open and x and y are unchanged.
            if (!ValidateChildren()) return;
            // This is reached only when both boxes hold number characters, so "42" parses to 42.
            x = Convert.ToInt32(this.XValue.Text);
            y = Convert.ToInt32(this.YValue.Text);
            DialogResult = DialogResult.OK;
            Close();
        }

        private void EditForm_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
        {
            // Clearing e.Cancel lets a close started by the Cancel button go through even if a
            // close-time validation requested a cancel.
            if (DialogResult == DialogResult.Cancel) e.Cancel = false;

        }

        private void XYValue_Validating(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // On failure the box shows a message and focus stays on it. The message is not
            // numeric, so leaving the box again fails again.
            if (!CheckIfTextBoxNumeric((RichTextBox)sender))
            {
                ((RichTextBox)sender).Text = "Has to be numeric";
                e.Cancel = true;
            }
        }

        private bool CheckIfTextBoxNumeric(RichTextBox myTextBox1)
        {
            bool okInteger = true;
            // Empty text is rejected. Otherwise every character must satisfy Char.IsNumber, so
            // "12" passes while "-3" and "1.5" fail at the sign or the dot.
            if (myTextBox1.Text == "") okInteger = false;
            else
                for (int i = 0; i < myTextBox1.Text.Length; i++)
                    if (!Char.IsNumber(myTextBox1.Text[i]))
                    {
                        // The box is cleared at the first bad character; the Validating handler
                        // then replaces the empty text with its message.
                        myTextBox1.Text = "";
                        okInteger = false;
                        break;
                    }
            return (okInteger);
        }

        private void Cancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

    }
}
