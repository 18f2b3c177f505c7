using System;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo
{
    /// <summary>
    /// Asked at clock-out when the employee's register row is set for overtime: a reason must be
    /// typed, then SaleFrontPage.OSEmp is set false, which lets the clock-out go on. Closing with X
    /// stops it. The reason is not stored: no table of the local database holds one.
    /// </summary>
    public class EmpShiftOverReason : Form
    {
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label LBLReasonTxt;
        private System.Windows.Forms.TextBox TBReason;
        private System.Windows.Forms.Label LBLReasonError;
        private System.Windows.Forms.Button BtnSubmit;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.ComponentModel.IContainer components = null;

        public EmpShiftOverReason()
        {
            InitializeComponent();
        }

        private void BtnSubmit_Click(object sender, EventArgs e)
        {
            if (TBReason.Text.Trim() == "")
            {
                LBLReasonError.Text = "A valid Reason is compulsary...";
                TBReason.Focus();
                return;
            }
            SaleFrontPage.OSEmp = false;
            this.Close();
        }

        private void pictureBox1_Click(object sender, EventArgs e)
        {
            this.Close();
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
            this.panel1 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.LBLReasonTxt = new System.Windows.Forms.Label();
            this.TBReason = new System.Windows.Forms.TextBox();
            this.LBLReasonError = new System.Windows.Forms.Label();
            this.BtnSubmit = new System.Windows.Forms.Button();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.White;
            this.panel1.Controls.Add(this.pictureBox1);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.LBLReasonTxt);
            this.panel1.Controls.Add(this.TBReason);
            this.panel1.Controls.Add(this.LBLReasonError);
            this.panel1.Controls.Add(this.BtnSubmit);
            this.panel1.Location = new System.Drawing.Point(6, 6);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(346, 250);
            this.panel1.TabIndex = 0;
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 15.25F);
            this.label1.Location = new System.Drawing.Point(13, 4);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(293, 33);
            this.label1.TabIndex = 0;
            this.label1.Text = "Shift Over Reason";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // LBLReasonTxt
            // 
            this.LBLReasonTxt.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.LBLReasonTxt.Location = new System.Drawing.Point(16, 50);
            this.LBLReasonTxt.Name = "LBLReasonTxt";
            this.LBLReasonTxt.Size = new System.Drawing.Size(306, 20);
            this.LBLReasonTxt.TabIndex = 1;
            this.LBLReasonTxt.Text = "Reason : ";
            // 
            // TBReason
            // 
            this.TBReason.Location = new System.Drawing.Point(16, 72);
            this.TBReason.Multiline = true;
            this.TBReason.Name = "TBReason";
            this.TBReason.Size = new System.Drawing.Size(314, 80);
            this.TBReason.TabIndex = 2;
            // 
            // LBLReasonError
            // 
            this.LBLReasonError.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.LBLReasonError.ForeColor = System.Drawing.Color.Red;
            this.LBLReasonError.Location = new System.Drawing.Point(16, 156);
            this.LBLReasonError.Name = "LBLReasonError";
            this.LBLReasonError.Size = new System.Drawing.Size(314, 30);
            this.LBLReasonError.TabIndex = 3;
            // 
            // BtnSubmit
            // 
            this.BtnSubmit.BackColor = System.Drawing.Color.LimeGreen;
            this.BtnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnSubmit.ForeColor = System.Drawing.Color.White;
            this.BtnSubmit.Location = new System.Drawing.Point(16, 200);
            this.BtnSubmit.Name = "BtnSubmit";
            this.BtnSubmit.Size = new System.Drawing.Size(314, 36);
            this.BtnSubmit.TabIndex = 4;
            this.BtnSubmit.Text = "Submit";
            this.BtnSubmit.UseVisualStyleBackColor = false;
            this.BtnSubmit.Click += new System.EventHandler(this.BtnSubmit_Click);
            // 
            // pictureBox1
            // 
            this.pictureBox1.Image = global::ObdeRo.Properties.Resources.CloseBtn;
            this.pictureBox1.Location = new System.Drawing.Point(310, 0);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(36, 31);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pictureBox1.TabIndex = 5;
            this.pictureBox1.TabStop = false;
            this.pictureBox1.Click += new System.EventHandler(this.pictureBox1_Click);
            // 
            // EmpShiftOverReason
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Salmon;
            this.ClientSize = new System.Drawing.Size(357, 262);
            this.Controls.Add(this.panel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "EmpShiftOverReason";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "EmpShiftOverReason";
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
