using System;
using System.Windows.Forms;

namespace ObdeRo.OpenTab
{
    /// <summary>
    /// Empty form: the first commit only creates (and for some, shows) it; it holds no content.
    /// </summary>
    public class OpenTabForm1 : Form
    {
        private System.ComponentModel.IContainer components = null;

        public OpenTabForm1()
        {
            InitializeComponent();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.SuspendLayout();
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.ClientSize = new System.Drawing.Size(800, 450);
            this.Name = "OpenTabForm1";
            this.Text = "OpenTabForm1";
            this.ResumeLayout(false);
        }
    }
}
