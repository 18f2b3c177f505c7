using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo.Emp
{
    /// <summary>
    /// Modal list of the session employee's tasks of today (EmpFunctions.ShowEmpTaskPopup opens it
    /// when there are any).
    /// </summary>
    public class EmpTaskPopup : Form
    {
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.DataGridView DGVTasks;
        private System.Windows.Forms.Button BtnOK;
        private System.ComponentModel.IContainer components = null;

        public EmpTaskPopup()
        {
            InitializeComponent();
        }

        private void EmpTaskPopup_Load(object sender, EventArgs e)
        {
            DGVTasks.DataSource = MyTask.TodayTasks(SessionVariables.EmpID, false);
        }

        private void BtnOK_Click(object sender, EventArgs e)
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
            this.DGVTasks = new System.Windows.Forms.DataGridView();
            this.BtnOK = new System.Windows.Forms.Button();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.DGVTasks)).BeginInit();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.White;
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.DGVTasks);
            this.panel1.Controls.Add(this.BtnOK);
            this.panel1.Location = new System.Drawing.Point(6, 6);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(520, 300);
            this.panel1.TabIndex = 0;
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 15.25F);
            this.label1.Location = new System.Drawing.Point(13, 4);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(494, 33);
            this.label1.TabIndex = 0;
            this.label1.Text = "Your Tasks For Today";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // DGVTasks
            // 
            this.DGVTasks.AllowUserToAddRows = false;
            this.DGVTasks.AllowUserToDeleteRows = false;
            this.DGVTasks.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.DGVTasks.BackgroundColor = System.Drawing.Color.White;
            this.DGVTasks.Location = new System.Drawing.Point(13, 45);
            this.DGVTasks.Name = "DGVTasks";
            this.DGVTasks.ReadOnly = true;
            this.DGVTasks.RowHeadersVisible = false;
            this.DGVTasks.Size = new System.Drawing.Size(494, 195);
            this.DGVTasks.TabIndex = 1;
            // 
            // BtnOK
            // 
            this.BtnOK.BackColor = System.Drawing.Color.LimeGreen;
            this.BtnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnOK.ForeColor = System.Drawing.Color.White;
            this.BtnOK.Location = new System.Drawing.Point(13, 250);
            this.BtnOK.Name = "BtnOK";
            this.BtnOK.Size = new System.Drawing.Size(494, 36);
            this.BtnOK.TabIndex = 2;
            this.BtnOK.Text = "OK";
            this.BtnOK.UseVisualStyleBackColor = false;
            this.BtnOK.Click += new System.EventHandler(this.BtnOK_Click);
            // 
            // EmpTaskPopup
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Salmon;
            this.ClientSize = new System.Drawing.Size(532, 312);
            this.Controls.Add(this.panel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "EmpTaskPopup";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "EmpTaskPopup";
            this.Load += new System.EventHandler(this.EmpTaskPopup_Load);
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.DGVTasks)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
