namespace ObdeRo
{
    partial class EmpOverTimeSetup
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.panel2 = new System.Windows.Forms.Panel();
            this.BtnSubmit = new System.Windows.Forms.Button();
            this.label1 = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.DGVLoggedEmp = new System.Windows.Forms.DataGridView();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.label8 = new System.Windows.Forms.Label();
            this.lblEndOfDay = new System.Windows.Forms.Label();
            this.panel2.SuspendLayout();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.DGVLoggedEmp)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // panel2
            // 
            this.panel2.BackColor = System.Drawing.Color.White;
            this.panel2.Controls.Add(this.BtnSubmit);
            this.panel2.Controls.Add(this.label1);
            this.panel2.Controls.Add(this.panel1);
            this.panel2.Controls.Add(this.pictureBox1);
            this.panel2.Controls.Add(this.label8);
            this.panel2.Controls.Add(this.lblEndOfDay);
            this.panel2.Location = new System.Drawing.Point(6, 6);
            this.panel2.Margin = new System.Windows.Forms.Padding(0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(708, 351);
            this.panel2.TabIndex = 0;
            // 
            // BtnSubmit
            // 
            this.BtnSubmit.Cursor = System.Windows.Forms.Cursors.Hand;
            this.BtnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnSubmit.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnSubmit.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(99)))), ((int)(((byte)(55)))), ((int)(((byte)(150)))));
            this.BtnSubmit.Location = new System.Drawing.Point(557, 306);
            this.BtnSubmit.Name = "BtnSubmit";
            this.BtnSubmit.Size = new System.Drawing.Size(135, 30);
            this.BtnSubmit.TabIndex = 53;
            this.BtnSubmit.Text = "Submit";
            this.BtnSubmit.UseVisualStyleBackColor = true;
            this.BtnSubmit.Click += new System.EventHandler(this.BtnSubmit_Click);
            this.BtnSubmit.MouseEnter += new System.EventHandler(this.BtnSubmit_MouseEnter);
            this.BtnSubmit.MouseLeave += new System.EventHandler(this.BtnSubmit_MouseLeave);
            // 
            // label1
            // 
            this.label1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(99)))), ((int)(((byte)(55)))), ((int)(((byte)(150)))));
            this.label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.label1.ForeColor = System.Drawing.Color.LightGray;
            this.label1.Location = new System.Drawing.Point(17, 283);
            this.label1.Margin = new System.Windows.Forms.Padding(0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(675, 3);
            this.label1.TabIndex = 52;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.DGVLoggedEmp);
            this.panel1.Location = new System.Drawing.Point(17, 59);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(675, 201);
            this.panel1.TabIndex = 51;
            // 
            // DGVLoggedEmp
            // 
            this.DGVLoggedEmp.AllowUserToAddRows = false;
            this.DGVLoggedEmp.AllowUserToDeleteRows = false;
            this.DGVLoggedEmp.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.DGVLoggedEmp.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells;
            this.DGVLoggedEmp.BackgroundColor = System.Drawing.Color.White;
            this.DGVLoggedEmp.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.DGVLoggedEmp.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None;
            this.DGVLoggedEmp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.DGVLoggedEmp.Dock = System.Windows.Forms.DockStyle.Fill;
            this.DGVLoggedEmp.GridColor = System.Drawing.Color.White;
            this.DGVLoggedEmp.Location = new System.Drawing.Point(0, 0);
            this.DGVLoggedEmp.MultiSelect = false;
            this.DGVLoggedEmp.Name = "DGVLoggedEmp";
            this.DGVLoggedEmp.ShowEditingIcon = false;
            this.DGVLoggedEmp.Size = new System.Drawing.Size(675, 201);
            this.DGVLoggedEmp.TabIndex = 0;
            // 
            // pictureBox1
            // 
            this.pictureBox1.Image = global::ObdeRo.Properties.Resources.CloseBtn;
            this.pictureBox1.Location = new System.Drawing.Point(672, 1);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(36, 32);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pictureBox1.TabIndex = 48;
            this.pictureBox1.TabStop = false;
            this.pictureBox1.Click += new System.EventHandler(this.pictureBox1_Click);
            // 
            // label8
            // 
            this.label8.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(99)))), ((int)(((byte)(55)))), ((int)(((byte)(150)))));
            this.label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.label8.ForeColor = System.Drawing.Color.LightGray;
            this.label8.Location = new System.Drawing.Point(17, 39);
            this.label8.Margin = new System.Windows.Forms.Padding(0);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(675, 3);
            this.label8.TabIndex = 47;
            // 
            // lblEndOfDay
            // 
            this.lblEndOfDay.Font = new System.Drawing.Font("Arial", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblEndOfDay.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(99)))), ((int)(((byte)(55)))), ((int)(((byte)(150)))));
            this.lblEndOfDay.Location = new System.Drawing.Point(4, 4);
            this.lblEndOfDay.Margin = new System.Windows.Forms.Padding(0);
            this.lblEndOfDay.Name = "lblEndOfDay";
            this.lblEndOfDay.Size = new System.Drawing.Size(667, 29);
            this.lblEndOfDay.TabIndex = 0;
            this.lblEndOfDay.Text = "Employee Carry Over Shift";
            this.lblEndOfDay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // EmpOverTimeSetup
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(99)))), ((int)(((byte)(55)))), ((int)(((byte)(150)))));
            this.ClientSize = new System.Drawing.Size(719, 363);
            this.Controls.Add(this.panel2);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "EmpOverTimeSetup";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "EndOfDay";
            this.Load += new System.EventHandler(this.EmpOverTimeSetup_Load);
            this.panel2.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.DGVLoggedEmp)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label lblEndOfDay;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Button BtnSubmit;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.DataGridView DGVLoggedEmp;
    }
}
