namespace ObdeRo.WalkIn
{
    partial class WalkInTabForm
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

        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel6;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel8;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Button button2;
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.TextBox textBox1;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.RadioButton radioButton1;
        private System.Windows.Forms.RadioButton radioButton2;
        private System.Windows.Forms.Button btnGo;
        private System.Windows.Forms.Button btnAll;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.RadioButton rbName;
        private System.Windows.Forms.Button btnTip;
        private System.Windows.Forms.RadioButton rbBillNo;
        private System.Windows.Forms.Button btnTodays;
        private System.Windows.Forms.FlowLayoutPanel flpClosedBills;
        private System.Windows.Forms.FlowLayoutPanel flpOpenBills;
        private Microsoft.Reporting.WinForms.ReportViewer reportViewer1;
        private System.Windows.Forms.DateTimePicker dateTimePicker1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.TextBox TBClosedBillNo;
        private System.Windows.Forms.ProgressBar progressBar1;

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            tableLayoutPanel8 = new System.Windows.Forms.TableLayoutPanel();
            panel2 = new System.Windows.Forms.Panel();
            label7 = new System.Windows.Forms.Label();
            button2 = new System.Windows.Forms.Button();
            button1 = new System.Windows.Forms.Button();
            textBox1 = new System.Windows.Forms.TextBox();
            label3 = new System.Windows.Forms.Label();
            radioButton1 = new System.Windows.Forms.RadioButton();
            radioButton2 = new System.Windows.Forms.RadioButton();
            flpOpenBills = new System.Windows.Forms.FlowLayoutPanel();
            tableLayoutPanel6 = new System.Windows.Forms.TableLayoutPanel();
            flpClosedBills = new System.Windows.Forms.FlowLayoutPanel();
            panel1 = new System.Windows.Forms.Panel();
            label1 = new System.Windows.Forms.Label();
            btnGo = new System.Windows.Forms.Button();
            label2 = new System.Windows.Forms.Label();
            dateTimePicker1 = new System.Windows.Forms.DateTimePicker();
            rbName = new System.Windows.Forms.RadioButton();
            rbBillNo = new System.Windows.Forms.RadioButton();
            btnAll = new System.Windows.Forms.Button();
            btnTip = new System.Windows.Forms.Button();
            btnTodays = new System.Windows.Forms.Button();
            reportViewer1 = new Microsoft.Reporting.WinForms.ReportViewer();
            TBClosedBillNo = new System.Windows.Forms.TextBox();
            progressBar1 = new System.Windows.Forms.ProgressBar();
            tableLayoutPanel1.SuspendLayout();
            tableLayoutPanel2.SuspendLayout();
            tableLayoutPanel8.SuspendLayout();
            panel2.SuspendLayout();
            tableLayoutPanel6.SuspendLayout();
            flpClosedBills.SuspendLayout();
            panel1.SuspendLayout();
            SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            tableLayoutPanel1.BackColor = System.Drawing.Color.Moccasin;
            tableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Single;
            tableLayoutPanel1.ColumnCount = 1;
            tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            tableLayoutPanel1.Controls.Add(tableLayoutPanel2, 0, 0);
            tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            tableLayoutPanel1.Name = "tableLayoutPanel1";
            tableLayoutPanel1.RowCount = 1;
            tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 486F));
            tableLayoutPanel1.Size = new System.Drawing.Size(1200, 487);
            tableLayoutPanel1.TabIndex = 0;
            // 
            // tableLayoutPanel2
            // 
            tableLayoutPanel2.ColumnCount = 2;
            tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            tableLayoutPanel2.Controls.Add(tableLayoutPanel8, 0, 0);
            tableLayoutPanel2.Controls.Add(tableLayoutPanel6, 0, 0);
            tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            tableLayoutPanel2.Location = new System.Drawing.Point(4, 4);
            tableLayoutPanel2.Name = "tableLayoutPanel2";
            tableLayoutPanel2.RowCount = 1;
            tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            tableLayoutPanel2.Size = new System.Drawing.Size(1192, 479);
            tableLayoutPanel2.TabIndex = 0;
            // 
            // tableLayoutPanel8
            // 
            tableLayoutPanel8.BackColor = System.Drawing.Color.White;
            tableLayoutPanel8.ColumnCount = 1;
            tableLayoutPanel8.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            tableLayoutPanel8.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            tableLayoutPanel8.Controls.Add(panel2, 0, 0);
            tableLayoutPanel8.Controls.Add(flpOpenBills, 0, 1);
            tableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill;
            tableLayoutPanel8.Location = new System.Drawing.Point(601, 5);
            tableLayoutPanel8.Margin = new System.Windows.Forms.Padding(5);
            tableLayoutPanel8.Name = "tableLayoutPanel8";
            tableLayoutPanel8.RowCount = 2;
            tableLayoutPanel8.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12F));
            tableLayoutPanel8.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 88F));
            tableLayoutPanel8.Size = new System.Drawing.Size(586, 469);
            tableLayoutPanel8.TabIndex = 2;
            // 
            // panel2
            // 
            panel2.Controls.Add(label7);
            panel2.Controls.Add(button2);
            panel2.Controls.Add(button1);
            panel2.Controls.Add(textBox1);
            panel2.Controls.Add(label3);
            panel2.Controls.Add(radioButton1);
            panel2.Controls.Add(radioButton2);
            panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            panel2.Location = new System.Drawing.Point(0, 0);
            panel2.Margin = new System.Windows.Forms.Padding(0);
            panel2.Name = "panel2";
            panel2.Size = new System.Drawing.Size(586, 56);
            panel2.TabIndex = 0;
            // 
            // label7
            // 
            label7.BackColor = System.Drawing.Color.DarkGray;
            label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            label7.Location = new System.Drawing.Point(8, 42);
            label7.Margin = new System.Windows.Forms.Padding(0, 0, 10, 0);
            label7.Name = "label7";
            label7.Size = new System.Drawing.Size(566, 3);
            label7.TabIndex = 9;
            // 
            // button2
            // 
            button2.BackColor = System.Drawing.Color.DeepSkyBlue;
            button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            button2.Font = new System.Drawing.Font("Arial Narrow", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            button2.Location = new System.Drawing.Point(522, 8);
            button2.Name = "button2";
            button2.Size = new System.Drawing.Size(52, 26);
            button2.TabIndex = 3;
            button2.Text = "Go";
            button2.UseVisualStyleBackColor = false;
            // 
            // button1
            // 
            button1.BackColor = System.Drawing.Color.DeepSkyBlue;
            button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            button1.Font = new System.Drawing.Font("Arial Narrow", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            button1.ForeColor = System.Drawing.Color.White;
            button1.Location = new System.Drawing.Point(122, 8);
            button1.Name = "button1";
            button1.Size = new System.Drawing.Size(61, 26);
            button1.TabIndex = 2;
            button1.Text = "All";
            button1.UseVisualStyleBackColor = false;
            // 
            // textBox1
            // 
            textBox1.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            textBox1.Location = new System.Drawing.Point(341, 8);
            textBox1.Name = "textBox1";
            textBox1.Size = new System.Drawing.Size(181, 26);
            textBox1.TabIndex = 2;
            // 
            // label3
            // 
            label3.AutoSize = true;
            label3.Font = new System.Drawing.Font("Arial", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            label3.ForeColor = System.Drawing.Color.DimGray;
            label3.Location = new System.Drawing.Point(5, 12);
            label3.Margin = new System.Windows.Forms.Padding(0);
            label3.Name = "label3";
            label3.Size = new System.Drawing.Size(82, 18);
            label3.TabIndex = 0;
            label3.Text = "Open Bills";
            label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // radioButton1
            // 
            radioButton1.AutoSize = true;
            radioButton1.BackColor = System.Drawing.Color.Gainsboro;
            radioButton1.FlatAppearance.CheckedBackColor = System.Drawing.Color.DeepSkyBlue;
            radioButton1.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            radioButton1.Location = new System.Drawing.Point(275, 12);
            radioButton1.Name = "radioButton1";
            radioButton1.Size = new System.Drawing.Size(60, 20);
            radioButton1.TabIndex = 1;
            radioButton1.Text = "Name";
            radioButton1.UseVisualStyleBackColor = false;
            // 
            // radioButton2
            // 
            radioButton2.AutoSize = true;
            radioButton2.BackColor = System.Drawing.Color.Gainsboro;
            radioButton2.Checked = true;
            radioButton2.FlatAppearance.CheckedBackColor = System.Drawing.Color.DeepSkyBlue;
            radioButton2.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            radioButton2.Location = new System.Drawing.Point(211, 12);
            radioButton2.Name = "radioButton2";
            radioButton2.Size = new System.Drawing.Size(64, 20);
            radioButton2.TabIndex = 0;
            radioButton2.TabStop = true;
            radioButton2.Text = "Bill No";
            radioButton2.UseVisualStyleBackColor = false;
            // 
            // flpOpenBills
            // 
            flpOpenBills.AutoScroll = true;
            flpOpenBills.Dock = System.Windows.Forms.DockStyle.Fill;
            flpOpenBills.Location = new System.Drawing.Point(3, 59);
            flpOpenBills.Name = "flpOpenBills";
            flpOpenBills.Size = new System.Drawing.Size(580, 407);
            flpOpenBills.TabIndex = 1;
            // 
            // tableLayoutPanel6
            // 
            tableLayoutPanel6.BackColor = System.Drawing.Color.White;
            tableLayoutPanel6.ColumnCount = 1;
            tableLayoutPanel6.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            tableLayoutPanel6.Controls.Add(flpClosedBills, 0, 1);
            tableLayoutPanel6.Controls.Add(panel1, 0, 0);
            tableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill;
            tableLayoutPanel6.Location = new System.Drawing.Point(5, 5);
            tableLayoutPanel6.Margin = new System.Windows.Forms.Padding(5);
            tableLayoutPanel6.Name = "tableLayoutPanel6";
            tableLayoutPanel6.RowCount = 2;
            tableLayoutPanel6.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12F));
            tableLayoutPanel6.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 88F));
            tableLayoutPanel6.Size = new System.Drawing.Size(586, 469);
            tableLayoutPanel6.TabIndex = 1;
            // 
            // flpClosedBills
            // 
            flpClosedBills.AutoScroll = true;
            flpClosedBills.Controls.Add(progressBar1);
            flpClosedBills.Dock = System.Windows.Forms.DockStyle.Fill;
            flpClosedBills.Location = new System.Drawing.Point(3, 59);
            flpClosedBills.Name = "flpClosedBills";
            flpClosedBills.Size = new System.Drawing.Size(580, 407);
            flpClosedBills.TabIndex = 1;
            // 
            // panel1
            // 
            panel1.Controls.Add(TBClosedBillNo);
            panel1.Controls.Add(label1);
            panel1.Controls.Add(btnGo);
            panel1.Controls.Add(label2);
            panel1.Controls.Add(dateTimePicker1);
            panel1.Controls.Add(rbName);
            panel1.Controls.Add(rbBillNo);
            panel1.Controls.Add(btnAll);
            panel1.Controls.Add(btnTip);
            panel1.Controls.Add(btnTodays);
            panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            panel1.Location = new System.Drawing.Point(3, 3);
            panel1.Name = "panel1";
            panel1.Size = new System.Drawing.Size(580, 50);
            panel1.TabIndex = 2;
            // 
            // label1
            // 
            label1.BackColor = System.Drawing.Color.DarkGray;
            label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            label1.Location = new System.Drawing.Point(7, 44);
            label1.Margin = new System.Windows.Forms.Padding(0, 0, 10, 0);
            label1.Name = "label1";
            label1.Size = new System.Drawing.Size(566, 2);
            label1.TabIndex = 10;
            // 
            // btnGo
            // 
            btnGo.BackColor = System.Drawing.Color.DeepSkyBlue;
            btnGo.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnGo.Font = new System.Drawing.Font("Arial Narrow", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            btnGo.ForeColor = System.Drawing.Color.White;
            btnGo.Location = new System.Drawing.Point(514, 4);
            btnGo.Name = "btnGo";
            btnGo.Size = new System.Drawing.Size(59, 34);
            btnGo.TabIndex = 3;
            btnGo.Text = "Go";
            btnGo.UseVisualStyleBackColor = false;
            btnGo.Click += btnGo_Click;
            // 
            // label2
            // 
            label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            label2.Font = new System.Drawing.Font("Arial", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            label2.ForeColor = System.Drawing.Color.DimGray;
            label2.Location = new System.Drawing.Point(3, 4);
            label2.Name = "label2";
            label2.Size = new System.Drawing.Size(97, 34);
            label2.TabIndex = 0;
            label2.Text = "Closed Bills";
            label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // dateTimePicker1
            // 
            dateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            dateTimePicker1.Location = new System.Drawing.Point(393, 11);
            dateTimePicker1.Name = "dateTimePicker1";
            dateTimePicker1.Size = new System.Drawing.Size(118, 20);
            dateTimePicker1.TabIndex = 9;
            dateTimePicker1.Visible = false;
            // 
            // rbName
            // 
            rbName.BackColor = System.Drawing.Color.Transparent;
            rbName.FlatAppearance.CheckedBackColor = System.Drawing.Color.DeepSkyBlue;
            rbName.FlatStyle = System.Windows.Forms.FlatStyle.System;
            rbName.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            rbName.ForeColor = System.Drawing.Color.DeepSkyBlue;
            rbName.Location = new System.Drawing.Point(342, 5);
            rbName.Margin = new System.Windows.Forms.Padding(0);
            rbName.Name = "rbName";
            rbName.Size = new System.Drawing.Size(47, 33);
            rbName.TabIndex = 1;
            rbName.Text = "Date";
            rbName.UseVisualStyleBackColor = false;
            rbName.CheckedChanged += rbName_CheckedChanged;
            // 
            // rbBillNo
            // 
            rbBillNo.BackColor = System.Drawing.Color.Transparent;
            rbBillNo.Checked = true;
            rbBillNo.FlatAppearance.CheckedBackColor = System.Drawing.Color.DeepSkyBlue;
            rbBillNo.FlatStyle = System.Windows.Forms.FlatStyle.System;
            rbBillNo.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            rbBillNo.Location = new System.Drawing.Point(279, 4);
            rbBillNo.Name = "rbBillNo";
            rbBillNo.Size = new System.Drawing.Size(64, 34);
            rbBillNo.TabIndex = 0;
            rbBillNo.TabStop = true;
            rbBillNo.Text = "Bill No";
            rbBillNo.UseVisualStyleBackColor = false;
            rbBillNo.CheckedChanged += rbBillNo_CheckedChanged;
            // 
            // btnAll
            // 
            btnAll.BackColor = System.Drawing.Color.DeepSkyBlue;
            btnAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnAll.Font = new System.Drawing.Font("Arial Narrow", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            btnAll.ForeColor = System.Drawing.Color.White;
            btnAll.Location = new System.Drawing.Point(231, 4);
            btnAll.Name = "btnAll";
            btnAll.Size = new System.Drawing.Size(42, 35);
            btnAll.TabIndex = 2;
            btnAll.Text = "All";
            btnAll.UseVisualStyleBackColor = false;
            btnAll.Click += btnAll_Click;
            // 
            // btnTip
            // 
            btnTip.BackColor = System.Drawing.Color.DeepSkyBlue;
            btnTip.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnTip.Font = new System.Drawing.Font("Arial Narrow", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            btnTip.ForeColor = System.Drawing.Color.White;
            btnTip.Location = new System.Drawing.Point(174, 4);
            btnTip.Name = "btnTip";
            btnTip.Size = new System.Drawing.Size(53, 34);
            btnTip.TabIndex = 1;
            btnTip.Text = "Tip";
            btnTip.UseVisualStyleBackColor = false;
            // 
            // btnTodays
            // 
            btnTodays.BackColor = System.Drawing.Color.DeepSkyBlue;
            btnTodays.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            btnTodays.Font = new System.Drawing.Font("Arial Narrow", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            btnTodays.ForeColor = System.Drawing.Color.White;
            btnTodays.Location = new System.Drawing.Point(105, 4);
            btnTodays.Name = "btnTodays";
            btnTodays.Size = new System.Drawing.Size(66, 34);
            btnTodays.TabIndex = 0;
            btnTodays.Text = "Today's";
            btnTodays.UseVisualStyleBackColor = false;
            // 
            // reportViewer1
            // 
            reportViewer1.Location = new System.Drawing.Point(0, 0);
            reportViewer1.Name = "reportViewer1";
            reportViewer1.Size = new System.Drawing.Size(396, 246);
            reportViewer1.TabIndex = 0;
            // 
            // TBClosedBillNo
            // 
            TBClosedBillNo.Location = new System.Drawing.Point(393, 11);
            TBClosedBillNo.Name = "TBClosedBillNo";
            TBClosedBillNo.Size = new System.Drawing.Size(118, 20);
            TBClosedBillNo.TabIndex = 11;
            // 
            // progressBar1
            // 
            progressBar1.Location = new System.Drawing.Point(3, 3);
            progressBar1.Name = "progressBar1";
            progressBar1.Size = new System.Drawing.Size(500, 23);
            progressBar1.TabIndex = 0;
            // 
            // WalkInTabForm
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(1200, 487);
            Controls.Add(tableLayoutPanel1);
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            Name = "WalkInTabForm";
            Text = "WalkInTabForm";
            Load += WalkInTabForm_Load;
            tableLayoutPanel1.ResumeLayout(false);
            tableLayoutPanel2.ResumeLayout(false);
            tableLayoutPanel8.ResumeLayout(false);
            panel2.ResumeLayout(false);
            panel2.PerformLayout();
            tableLayoutPanel6.ResumeLayout(false);
            flpClosedBills.ResumeLayout(false);
            panel1.ResumeLayout(false);
            panel1.PerformLayout();
            ResumeLayout(false);
        }

        #endregion
    }
}
