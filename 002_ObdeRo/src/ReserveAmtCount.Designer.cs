namespace ObdeRo
{
    partial class ReserveAmtCount
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            System.Windows.Forms.Label label13;
            this.panel2 = new System.Windows.Forms.Panel();
            this.reportViewer1 = new Microsoft.Reporting.WinForms.ReportViewer();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.label8 = new System.Windows.Forms.Label();
            this.lblEndOfDay = new System.Windows.Forms.Label();
            this.LBCashOut = new System.Windows.Forms.Button();
            this.label10 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.TBExpected = new System.Windows.Forms.TextBox();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel12 = new System.Windows.Forms.Panel();
            this.TBCount_Dime = new System.Windows.Forms.TextBox();
            this.btn_Dime = new System.Windows.Forms.Button();
            this.BtnDecrease_Dime = new System.Windows.Forms.Button();
            this.BtnIncrease_Dime = new System.Windows.Forms.Button();
            this.label7 = new System.Windows.Forms.Label();
            this.panel11 = new System.Windows.Forms.Panel();
            this.TBCount_10 = new System.Windows.Forms.TextBox();
            this.btn_10 = new System.Windows.Forms.Button();
            this.BtnDecrease_10 = new System.Windows.Forms.Button();
            this.BtnIncrease_10 = new System.Windows.Forms.Button();
            this.label17 = new System.Windows.Forms.Label();
            this.panel9 = new System.Windows.Forms.Panel();
            this.TBCount_20 = new System.Windows.Forms.TextBox();
            this.btn_20 = new System.Windows.Forms.Button();
            this.BtnDecrease_20 = new System.Windows.Forms.Button();
            this.BtnIncrease_20 = new System.Windows.Forms.Button();
            this.label15 = new System.Windows.Forms.Label();
            this.panel7 = new System.Windows.Forms.Panel();
            this.TBCount_50 = new System.Windows.Forms.TextBox();
            this.btn_50 = new System.Windows.Forms.Button();
            this.BtnDecrease_50 = new System.Windows.Forms.Button();
            this.BtnIncrease_50 = new System.Windows.Forms.Button();
            this.panel4 = new System.Windows.Forms.Panel();
            this.TBCount_Nickle = new System.Windows.Forms.TextBox();
            this.btn_Nickle = new System.Windows.Forms.Button();
            this.BtnDecrease_Nickle = new System.Windows.Forms.Button();
            this.BtnIncrease_Nickle = new System.Windows.Forms.Button();
            this.label5 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.TBCount_100 = new System.Windows.Forms.TextBox();
            this.btn_100 = new System.Windows.Forms.Button();
            this.BtnDecrease_100 = new System.Windows.Forms.Button();
            this.BtnIncrease_100 = new System.Windows.Forms.Button();
            this.label11 = new System.Windows.Forms.Label();
            this.panel6 = new System.Windows.Forms.Panel();
            this.TBCount_1 = new System.Windows.Forms.TextBox();
            this.btn_1 = new System.Windows.Forms.Button();
            this.BtnDecrease_1 = new System.Windows.Forms.Button();
            this.BtnIncrease_1 = new System.Windows.Forms.Button();
            this.label21 = new System.Windows.Forms.Label();
            this.panel10 = new System.Windows.Forms.Panel();
            this.TBCount_5 = new System.Windows.Forms.TextBox();
            this.btn_5 = new System.Windows.Forms.Button();
            this.BtnDecrease_5 = new System.Windows.Forms.Button();
            this.BtnIncrease_5 = new System.Windows.Forms.Button();
            this.lbl5 = new System.Windows.Forms.Label();
            this.panel13 = new System.Windows.Forms.Panel();
            this.TBCount_Quarter = new System.Windows.Forms.TextBox();
            this.btn_Quarter = new System.Windows.Forms.Button();
            this.BtnDecrease_Quarter = new System.Windows.Forms.Button();
            this.BtnIncrease_Quarter = new System.Windows.Forms.Button();
            this.label9 = new System.Windows.Forms.Label();
            this.panel14 = new System.Windows.Forms.Panel();
            this.TBCount_Penny = new System.Windows.Forms.TextBox();
            this.btn_Penny = new System.Windows.Forms.Button();
            this.BtnDecrease_Penny = new System.Windows.Forms.Button();
            this.label4 = new System.Windows.Forms.Label();
            this.BtnIncrease_Penny = new System.Windows.Forms.Button();
            this.label1 = new System.Windows.Forms.Label();
            this.btnOK = new System.Windows.Forms.Button();
            this.txtEndOfDay = new System.Windows.Forms.TextBox();
            label13 = new System.Windows.Forms.Label();
            this.panel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.panel3.SuspendLayout();
            this.panel12.SuspendLayout();
            this.panel11.SuspendLayout();
            this.panel9.SuspendLayout();
            this.panel7.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel5.SuspendLayout();
            this.panel6.SuspendLayout();
            this.panel10.SuspendLayout();
            this.panel13.SuspendLayout();
            this.panel14.SuspendLayout();
            this.SuspendLayout();
            // 
            // label13
            // 
            label13.AutoSize = true;
            label13.Font = new System.Drawing.Font("Segoe UI", 15F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            label13.ForeColor = System.Drawing.Color.IndianRed;
            label13.Location = new System.Drawing.Point(3, 9);
            label13.Name = "label13";
            label13.Size = new System.Drawing.Size(45, 28);
            label13.TabIndex = 23;
            label13.Text = "$50";
            // 
            // panel2
            // 
            this.panel2.BackColor = System.Drawing.Color.White;
            this.panel2.Controls.Add(this.reportViewer1);
            this.panel2.Controls.Add(this.pictureBox1);
            this.panel2.Controls.Add(this.label8);
            this.panel2.Controls.Add(this.lblEndOfDay);
            this.panel2.Controls.Add(this.LBCashOut);
            this.panel2.Controls.Add(this.label10);
            this.panel2.Controls.Add(this.label2);
            this.panel2.Controls.Add(this.TBExpected);
            this.panel2.Controls.Add(this.panel3);
            this.panel2.Controls.Add(this.label1);
            this.panel2.Controls.Add(this.btnOK);
            this.panel2.Controls.Add(this.txtEndOfDay);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(10, 10);
            this.panel2.Margin = new System.Windows.Forms.Padding(0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(699, 444);
            this.panel2.TabIndex = 0;
            // 
            // reportViewer1
            // 
            this.reportViewer1.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.reportViewer1.DocumentMapWidth = 72;
            this.reportViewer1.Location = new System.Drawing.Point(304, 447);
            this.reportViewer1.Name = "reportViewer1";
            this.reportViewer1.Size = new System.Drawing.Size(59, 18);
            this.reportViewer1.TabIndex = 49;
            // 
            // pictureBox1
            // 
            this.pictureBox1.Image = global::ObdeRo.Properties.Resources.CloseBtn;
            this.pictureBox1.Location = new System.Drawing.Point(663, 1);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(36, 32);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pictureBox1.TabIndex = 48;
            this.pictureBox1.TabStop = false;
            this.pictureBox1.Click += new System.EventHandler(this.pictureBox1_Click);
            // 
            // label8
            // 
            this.label8.BackColor = System.Drawing.Color.LightGray;
            this.label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.label8.ForeColor = System.Drawing.Color.LightGray;
            this.label8.Location = new System.Drawing.Point(17, 39);
            this.label8.Margin = new System.Windows.Forms.Padding(0);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(675, 2);
            this.label8.TabIndex = 47;
            // 
            // lblEndOfDay
            // 
            this.lblEndOfDay.Font = new System.Drawing.Font("Arial", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblEndOfDay.ForeColor = System.Drawing.Color.FromArgb(0, 188, 212);
            this.lblEndOfDay.Location = new System.Drawing.Point(4, 4);
            this.lblEndOfDay.Margin = new System.Windows.Forms.Padding(0);
            this.lblEndOfDay.Name = "lblEndOfDay";
            this.lblEndOfDay.Size = new System.Drawing.Size(657, 29);
            this.lblEndOfDay.TabIndex = 0;
            this.lblEndOfDay.Text = "RESERVE AMOUNT COUNTING";
            this.lblEndOfDay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // LBCashOut
            // 
            this.LBCashOut.BackColor = System.Drawing.Color.White;
            this.LBCashOut.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.LBCashOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.LBCashOut.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBCashOut.ForeColor = System.Drawing.Color.White;
            this.LBCashOut.Location = new System.Drawing.Point(112, 451);
            this.LBCashOut.Name = "LBCashOut";
            this.LBCashOut.Padding = new System.Windows.Forms.Padding(5);
            this.LBCashOut.Size = new System.Drawing.Size(117, 13);
            this.LBCashOut.TabIndex = 26;
            this.LBCashOut.Text = "Manual Sync";
            this.LBCashOut.UseVisualStyleBackColor = false;
            // 
            // label10
            // 
            this.label10.Font = new System.Drawing.Font("Arial", 11F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label10.Location = new System.Drawing.Point(79, 52);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(141, 32);
            this.label10.TabIndex = 46;
            this.label10.Text = "Reserve Amount :";
            this.label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label2
            // 
            this.label2.Font = new System.Drawing.Font("Arial", 11F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label2.Location = new System.Drawing.Point(33, 445);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(32, 16);
            this.label2.TabIndex = 38;
            this.label2.Text = "Expected EOD Cash";
            this.label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.label2.Visible = false;
            // 
            // TBExpected
            // 
            this.TBExpected.BackColor = System.Drawing.Color.White;
            this.TBExpected.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBExpected.Enabled = false;
            this.TBExpected.Font = new System.Drawing.Font("Times New Roman", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBExpected.Location = new System.Drawing.Point(68, 442);
            this.TBExpected.Margin = new System.Windows.Forms.Padding(0);
            this.TBExpected.Name = "TBExpected";
            this.TBExpected.ReadOnly = true;
            this.TBExpected.Size = new System.Drawing.Size(29, 35);
            this.TBExpected.TabIndex = 37;
            this.TBExpected.Text = "0";
            this.TBExpected.Visible = false;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.panel12);
            this.panel3.Controls.Add(this.panel11);
            this.panel3.Controls.Add(this.panel9);
            this.panel3.Controls.Add(this.panel7);
            this.panel3.Controls.Add(this.panel4);
            this.panel3.Controls.Add(this.panel5);
            this.panel3.Controls.Add(this.panel6);
            this.panel3.Controls.Add(this.panel10);
            this.panel3.Controls.Add(this.panel13);
            this.panel3.Controls.Add(this.panel14);
            this.panel3.Location = new System.Drawing.Point(11, 104);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(676, 334);
            this.panel3.TabIndex = 36;
            // 
            // panel12
            // 
            this.panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel12.Controls.Add(this.TBCount_Dime);
            this.panel12.Controls.Add(this.btn_Dime);
            this.panel12.Controls.Add(this.BtnDecrease_Dime);
            this.panel12.Controls.Add(this.BtnIncrease_Dime);
            this.panel12.Controls.Add(this.label7);
            this.panel12.Location = new System.Drawing.Point(351, 142);
            this.panel12.Margin = new System.Windows.Forms.Padding(1);
            this.panel12.Name = "panel12";
            this.panel12.Size = new System.Drawing.Size(310, 48);
            this.panel12.TabIndex = 25;
            // 
            // TBCount_Dime
            // 
            this.TBCount_Dime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBCount_Dime.Enabled = false;
            this.TBCount_Dime.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_Dime.Location = new System.Drawing.Point(86, 8);
            this.TBCount_Dime.MaximumSize = new System.Drawing.Size(40, 30);
            this.TBCount_Dime.MinimumSize = new System.Drawing.Size(40, 30);
            this.TBCount_Dime.Name = "TBCount_Dime";
            this.TBCount_Dime.Size = new System.Drawing.Size(40, 29);
            this.TBCount_Dime.TabIndex = 24;
            this.TBCount_Dime.Text = "0";
            this.TBCount_Dime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // btn_Dime
            // 
            this.btn_Dime.BackColor = System.Drawing.Color.MediumOrchid;
            this.btn_Dime.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btn_Dime.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btn_Dime.ForeColor = System.Drawing.Color.White;
            this.btn_Dime.Location = new System.Drawing.Point(244, 3);
            this.btn_Dime.Margin = new System.Windows.Forms.Padding(0);
            this.btn_Dime.Name = "btn_Dime";
            this.btn_Dime.Size = new System.Drawing.Size(47, 40);
            this.btn_Dime.TabIndex = 19;
            this.btn_Dime.Text = "o";
            this.btn_Dime.UseVisualStyleBackColor = false;
            this.btn_Dime.Click += new System.EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_Dime
            // 
            this.BtnDecrease_Dime.BackColor = System.Drawing.Color.LightCoral;
            this.BtnDecrease_Dime.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnDecrease_Dime.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_Dime.ForeColor = System.Drawing.Color.White;
            this.BtnDecrease_Dime.Location = new System.Drawing.Point(191, 3);
            this.BtnDecrease_Dime.Margin = new System.Windows.Forms.Padding(0);
            this.BtnDecrease_Dime.Name = "BtnDecrease_Dime";
            this.BtnDecrease_Dime.Size = new System.Drawing.Size(47, 40);
            this.BtnDecrease_Dime.TabIndex = 22;
            this.BtnDecrease_Dime.Text = "-";
            this.BtnDecrease_Dime.UseVisualStyleBackColor = false;
            this.BtnDecrease_Dime.Click += new System.EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_Dime
            // 
            this.BtnIncrease_Dime.BackColor = System.Drawing.Color.DeepSkyBlue;
            this.BtnIncrease_Dime.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnIncrease_Dime.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_Dime.ForeColor = System.Drawing.Color.White;
            this.BtnIncrease_Dime.Location = new System.Drawing.Point(139, 3);
            this.BtnIncrease_Dime.Margin = new System.Windows.Forms.Padding(0);
            this.BtnIncrease_Dime.Name = "BtnIncrease_Dime";
            this.BtnIncrease_Dime.Size = new System.Drawing.Size(47, 40);
            this.BtnIncrease_Dime.TabIndex = 21;
            this.BtnIncrease_Dime.Text = "+";
            this.BtnIncrease_Dime.UseVisualStyleBackColor = false;
            this.BtnIncrease_Dime.Click += new System.EventHandler(this.Counter_Increament);
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Font = new System.Drawing.Font("Segoe UI", 15F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label7.ForeColor = System.Drawing.Color.IndianRed;
            this.label7.Location = new System.Drawing.Point(2, 9);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(58, 28);
            this.label7.TabIndex = 23;
            this.label7.Text = "Dime";
            // 
            // panel11
            // 
            this.panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel11.Controls.Add(this.TBCount_10);
            this.panel11.Controls.Add(this.btn_10);
            this.panel11.Controls.Add(this.BtnDecrease_10);
            this.panel11.Controls.Add(this.BtnIncrease_10);
            this.panel11.Controls.Add(this.label17);
            this.panel11.Location = new System.Drawing.Point(16, 205);
            this.panel11.Margin = new System.Windows.Forms.Padding(1);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(315, 48);
            this.panel11.TabIndex = 24;
            // 
            // TBCount_10
            // 
            this.TBCount_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBCount_10.Enabled = false;
            this.TBCount_10.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_10.Location = new System.Drawing.Point(74, 8);
            this.TBCount_10.MaximumSize = new System.Drawing.Size(40, 30);
            this.TBCount_10.MinimumSize = new System.Drawing.Size(40, 30);
            this.TBCount_10.Name = "TBCount_10";
            this.TBCount_10.Size = new System.Drawing.Size(40, 29);
            this.TBCount_10.TabIndex = 24;
            this.TBCount_10.Text = "0";
            this.TBCount_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // btn_10
            // 
            this.btn_10.BackColor = System.Drawing.Color.MediumOrchid;
            this.btn_10.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btn_10.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btn_10.ForeColor = System.Drawing.Color.White;
            this.btn_10.Location = new System.Drawing.Point(240, 0);
            this.btn_10.Margin = new System.Windows.Forms.Padding(0);
            this.btn_10.Name = "btn_10";
            this.btn_10.Size = new System.Drawing.Size(47, 43);
            this.btn_10.TabIndex = 19;
            this.btn_10.Text = "o";
            this.btn_10.UseVisualStyleBackColor = false;
            this.btn_10.Click += new System.EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_10
            // 
            this.BtnDecrease_10.BackColor = System.Drawing.Color.LightCoral;
            this.BtnDecrease_10.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnDecrease_10.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_10.ForeColor = System.Drawing.Color.White;
            this.BtnDecrease_10.Location = new System.Drawing.Point(187, 0);
            this.BtnDecrease_10.Margin = new System.Windows.Forms.Padding(0);
            this.BtnDecrease_10.Name = "BtnDecrease_10";
            this.BtnDecrease_10.Size = new System.Drawing.Size(47, 43);
            this.BtnDecrease_10.TabIndex = 22;
            this.BtnDecrease_10.Text = "-";
            this.BtnDecrease_10.UseVisualStyleBackColor = false;
            this.BtnDecrease_10.Click += new System.EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_10
            // 
            this.BtnIncrease_10.BackColor = System.Drawing.Color.DeepSkyBlue;
            this.BtnIncrease_10.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnIncrease_10.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_10.ForeColor = System.Drawing.Color.White;
            this.BtnIncrease_10.Location = new System.Drawing.Point(133, 0);
            this.BtnIncrease_10.Margin = new System.Windows.Forms.Padding(0);
            this.BtnIncrease_10.Name = "BtnIncrease_10";
            this.BtnIncrease_10.Size = new System.Drawing.Size(47, 43);
            this.BtnIncrease_10.TabIndex = 21;
            this.BtnIncrease_10.Text = "+";
            this.BtnIncrease_10.UseVisualStyleBackColor = false;
            this.BtnIncrease_10.Click += new System.EventHandler(this.Counter_Increament);
            // 
            // label17
            // 
            this.label17.AutoSize = true;
            this.label17.Font = new System.Drawing.Font("Segoe UI", 15F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label17.ForeColor = System.Drawing.Color.IndianRed;
            this.label17.Location = new System.Drawing.Point(2, 9);
            this.label17.Name = "label17";
            this.label17.Size = new System.Drawing.Size(45, 28);
            this.label17.TabIndex = 23;
            this.label17.Text = "$10";
            // 
            // panel9
            // 
            this.panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel9.Controls.Add(this.TBCount_20);
            this.panel9.Controls.Add(this.btn_20);
            this.panel9.Controls.Add(this.BtnDecrease_20);
            this.panel9.Controls.Add(this.BtnIncrease_20);
            this.panel9.Controls.Add(this.label15);
            this.panel9.Location = new System.Drawing.Point(16, 142);
            this.panel9.Margin = new System.Windows.Forms.Padding(1);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(315, 48);
            this.panel9.TabIndex = 22;
            // 
            // TBCount_20
            // 
            this.TBCount_20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBCount_20.Enabled = false;
            this.TBCount_20.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_20.Location = new System.Drawing.Point(74, 7);
            this.TBCount_20.MaximumSize = new System.Drawing.Size(40, 30);
            this.TBCount_20.MinimumSize = new System.Drawing.Size(40, 30);
            this.TBCount_20.Name = "TBCount_20";
            this.TBCount_20.Size = new System.Drawing.Size(40, 29);
            this.TBCount_20.TabIndex = 24;
            this.TBCount_20.Text = "0";
            this.TBCount_20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // btn_20
            // 
            this.btn_20.BackColor = System.Drawing.Color.MediumOrchid;
            this.btn_20.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btn_20.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btn_20.ForeColor = System.Drawing.Color.White;
            this.btn_20.Location = new System.Drawing.Point(240, 2);
            this.btn_20.Margin = new System.Windows.Forms.Padding(0);
            this.btn_20.Name = "btn_20";
            this.btn_20.Size = new System.Drawing.Size(47, 43);
            this.btn_20.TabIndex = 19;
            this.btn_20.Text = "o";
            this.btn_20.UseVisualStyleBackColor = false;
            this.btn_20.Click += new System.EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_20
            // 
            this.BtnDecrease_20.BackColor = System.Drawing.Color.LightCoral;
            this.BtnDecrease_20.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnDecrease_20.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_20.ForeColor = System.Drawing.Color.White;
            this.BtnDecrease_20.Location = new System.Drawing.Point(187, 1);
            this.BtnDecrease_20.Margin = new System.Windows.Forms.Padding(0);
            this.BtnDecrease_20.Name = "BtnDecrease_20";
            this.BtnDecrease_20.Size = new System.Drawing.Size(47, 43);
            this.BtnDecrease_20.TabIndex = 22;
            this.BtnDecrease_20.Text = "-";
            this.BtnDecrease_20.UseVisualStyleBackColor = false;
            this.BtnDecrease_20.Click += new System.EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_20
            // 
            this.BtnIncrease_20.BackColor = System.Drawing.Color.DeepSkyBlue;
            this.BtnIncrease_20.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnIncrease_20.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_20.ForeColor = System.Drawing.Color.White;
            this.BtnIncrease_20.Location = new System.Drawing.Point(133, 1);
            this.BtnIncrease_20.Margin = new System.Windows.Forms.Padding(0);
            this.BtnIncrease_20.Name = "BtnIncrease_20";
            this.BtnIncrease_20.Size = new System.Drawing.Size(47, 43);
            this.BtnIncrease_20.TabIndex = 21;
            this.BtnIncrease_20.Text = "+";
            this.BtnIncrease_20.UseVisualStyleBackColor = false;
            this.BtnIncrease_20.Click += new System.EventHandler(this.Counter_Increament);
            // 
            // label15
            // 
            this.label15.AutoSize = true;
            this.label15.Font = new System.Drawing.Font("Segoe UI", 15F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label15.ForeColor = System.Drawing.Color.IndianRed;
            this.label15.Location = new System.Drawing.Point(2, 9);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(45, 28);
            this.label15.TabIndex = 23;
            this.label15.Text = "$20";
            // 
            // panel7
            // 
            this.panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel7.Controls.Add(this.TBCount_50);
            this.panel7.Controls.Add(this.btn_50);
            this.panel7.Controls.Add(this.BtnDecrease_50);
            this.panel7.Controls.Add(this.BtnIncrease_50);
            this.panel7.Controls.Add(label13);
            this.panel7.Location = new System.Drawing.Point(16, 79);
            this.panel7.Margin = new System.Windows.Forms.Padding(1);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(315, 48);
            this.panel7.TabIndex = 20;
            // 
            // TBCount_50
            // 
            this.TBCount_50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBCount_50.Enabled = false;
            this.TBCount_50.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_50.Location = new System.Drawing.Point(75, 8);
            this.TBCount_50.MaximumSize = new System.Drawing.Size(40, 30);
            this.TBCount_50.MinimumSize = new System.Drawing.Size(40, 30);
            this.TBCount_50.Name = "TBCount_50";
            this.TBCount_50.Size = new System.Drawing.Size(40, 29);
            this.TBCount_50.TabIndex = 24;
            this.TBCount_50.Text = "0";
            this.TBCount_50.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // btn_50
            // 
            this.btn_50.BackColor = System.Drawing.Color.MediumOrchid;
            this.btn_50.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btn_50.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btn_50.ForeColor = System.Drawing.Color.White;
            this.btn_50.Location = new System.Drawing.Point(240, 2);
            this.btn_50.Margin = new System.Windows.Forms.Padding(0);
            this.btn_50.Name = "btn_50";
            this.btn_50.Size = new System.Drawing.Size(47, 43);
            this.btn_50.TabIndex = 19;
            this.btn_50.Text = "o";
            this.btn_50.UseVisualStyleBackColor = false;
            this.btn_50.Click += new System.EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_50
            // 
            this.BtnDecrease_50.BackColor = System.Drawing.Color.LightCoral;
            this.BtnDecrease_50.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnDecrease_50.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_50.ForeColor = System.Drawing.Color.White;
            this.BtnDecrease_50.Location = new System.Drawing.Point(186, 1);
            this.BtnDecrease_50.Margin = new System.Windows.Forms.Padding(0);
            this.BtnDecrease_50.Name = "BtnDecrease_50";
            this.BtnDecrease_50.Size = new System.Drawing.Size(47, 43);
            this.BtnDecrease_50.TabIndex = 22;
            this.BtnDecrease_50.Text = "-";
            this.BtnDecrease_50.UseVisualStyleBackColor = false;
            this.BtnDecrease_50.Click += new System.EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_50
            // 
            this.BtnIncrease_50.BackColor = System.Drawing.Color.DeepSkyBlue;
            this.BtnIncrease_50.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnIncrease_50.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_50.ForeColor = System.Drawing.Color.White;
            this.BtnIncrease_50.Location = new System.Drawing.Point(132, 1);
            this.BtnIncrease_50.Margin = new System.Windows.Forms.Padding(0);
            this.BtnIncrease_50.Name = "BtnIncrease_50";
            this.BtnIncrease_50.Size = new System.Drawing.Size(47, 43);
            this.BtnIncrease_50.TabIndex = 21;
            this.BtnIncrease_50.Text = "+";
            this.BtnIncrease_50.UseVisualStyleBackColor = false;
            this.BtnIncrease_50.Click += new System.EventHandler(this.Counter_Increament);
            // 
            // panel4
            // 
            this.panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel4.Controls.Add(this.TBCount_Nickle);
            this.panel4.Controls.Add(this.btn_Nickle);
            this.panel4.Controls.Add(this.BtnDecrease_Nickle);
            this.panel4.Controls.Add(this.BtnIncrease_Nickle);
            this.panel4.Controls.Add(this.label5);
            this.panel4.Location = new System.Drawing.Point(351, 205);
            this.panel4.Margin = new System.Windows.Forms.Padding(1);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(310, 51);
            this.panel4.TabIndex = 17;
            // 
            // TBCount_Nickle
            // 
            this.TBCount_Nickle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBCount_Nickle.Enabled = false;
            this.TBCount_Nickle.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_Nickle.Location = new System.Drawing.Point(86, 9);
            this.TBCount_Nickle.MaximumSize = new System.Drawing.Size(40, 30);
            this.TBCount_Nickle.MinimumSize = new System.Drawing.Size(40, 30);
            this.TBCount_Nickle.Name = "TBCount_Nickle";
            this.TBCount_Nickle.Size = new System.Drawing.Size(40, 29);
            this.TBCount_Nickle.TabIndex = 24;
            this.TBCount_Nickle.Text = "0";
            this.TBCount_Nickle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // btn_Nickle
            // 
            this.btn_Nickle.BackColor = System.Drawing.Color.MediumOrchid;
            this.btn_Nickle.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btn_Nickle.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btn_Nickle.ForeColor = System.Drawing.Color.White;
            this.btn_Nickle.Location = new System.Drawing.Point(244, 6);
            this.btn_Nickle.Margin = new System.Windows.Forms.Padding(0);
            this.btn_Nickle.Name = "btn_Nickle";
            this.btn_Nickle.Size = new System.Drawing.Size(47, 40);
            this.btn_Nickle.TabIndex = 19;
            this.btn_Nickle.Text = "o";
            this.btn_Nickle.UseVisualStyleBackColor = false;
            this.btn_Nickle.Click += new System.EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_Nickle
            // 
            this.BtnDecrease_Nickle.BackColor = System.Drawing.Color.LightCoral;
            this.BtnDecrease_Nickle.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnDecrease_Nickle.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_Nickle.ForeColor = System.Drawing.Color.White;
            this.BtnDecrease_Nickle.Location = new System.Drawing.Point(191, 6);
            this.BtnDecrease_Nickle.Margin = new System.Windows.Forms.Padding(0);
            this.BtnDecrease_Nickle.Name = "BtnDecrease_Nickle";
            this.BtnDecrease_Nickle.Size = new System.Drawing.Size(47, 40);
            this.BtnDecrease_Nickle.TabIndex = 19;
            this.BtnDecrease_Nickle.Text = "-";
            this.BtnDecrease_Nickle.UseVisualStyleBackColor = false;
            this.BtnDecrease_Nickle.Click += new System.EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_Nickle
            // 
            this.BtnIncrease_Nickle.BackColor = System.Drawing.Color.DeepSkyBlue;
            this.BtnIncrease_Nickle.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnIncrease_Nickle.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_Nickle.ForeColor = System.Drawing.Color.White;
            this.BtnIncrease_Nickle.Location = new System.Drawing.Point(139, 5);
            this.BtnIncrease_Nickle.Margin = new System.Windows.Forms.Padding(0);
            this.BtnIncrease_Nickle.Name = "BtnIncrease_Nickle";
            this.BtnIncrease_Nickle.Size = new System.Drawing.Size(47, 40);
            this.BtnIncrease_Nickle.TabIndex = 18;
            this.BtnIncrease_Nickle.Text = "+";
            this.BtnIncrease_Nickle.UseVisualStyleBackColor = false;
            this.BtnIncrease_Nickle.Click += new System.EventHandler(this.Counter_Increament);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Font = new System.Drawing.Font("Segoe UI", 15F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label5.ForeColor = System.Drawing.Color.IndianRed;
            this.label5.Location = new System.Drawing.Point(2, 10);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(66, 28);
            this.label5.TabIndex = 23;
            this.label5.Text = "Nickle";
            // 
            // panel5
            // 
            this.panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel5.Controls.Add(this.TBCount_100);
            this.panel5.Controls.Add(this.btn_100);
            this.panel5.Controls.Add(this.BtnDecrease_100);
            this.panel5.Controls.Add(this.BtnIncrease_100);
            this.panel5.Controls.Add(this.label11);
            this.panel5.ForeColor = System.Drawing.Color.Red;
            this.panel5.Location = new System.Drawing.Point(16, 15);
            this.panel5.Margin = new System.Windows.Forms.Padding(1);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(315, 48);
            this.panel5.TabIndex = 16;
            // 
            // TBCount_100
            // 
            this.TBCount_100.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBCount_100.Enabled = false;
            this.TBCount_100.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_100.Location = new System.Drawing.Point(75, 9);
            this.TBCount_100.MaximumSize = new System.Drawing.Size(40, 30);
            this.TBCount_100.MinimumSize = new System.Drawing.Size(40, 30);
            this.TBCount_100.Name = "TBCount_100";
            this.TBCount_100.Size = new System.Drawing.Size(40, 29);
            this.TBCount_100.TabIndex = 24;
            this.TBCount_100.Text = "0";
            this.TBCount_100.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // btn_100
            // 
            this.btn_100.BackColor = System.Drawing.Color.MediumOrchid;
            this.btn_100.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btn_100.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btn_100.ForeColor = System.Drawing.Color.White;
            this.btn_100.Location = new System.Drawing.Point(240, 3);
            this.btn_100.Margin = new System.Windows.Forms.Padding(0);
            this.btn_100.Name = "btn_100";
            this.btn_100.Size = new System.Drawing.Size(47, 43);
            this.btn_100.TabIndex = 19;
            this.btn_100.Text = "o";
            this.btn_100.UseVisualStyleBackColor = false;
            this.btn_100.Click += new System.EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_100
            // 
            this.BtnDecrease_100.BackColor = System.Drawing.Color.LightCoral;
            this.BtnDecrease_100.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnDecrease_100.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_100.ForeColor = System.Drawing.Color.White;
            this.BtnDecrease_100.Location = new System.Drawing.Point(187, 2);
            this.BtnDecrease_100.Margin = new System.Windows.Forms.Padding(0);
            this.BtnDecrease_100.Name = "BtnDecrease_100";
            this.BtnDecrease_100.Size = new System.Drawing.Size(47, 43);
            this.BtnDecrease_100.TabIndex = 19;
            this.BtnDecrease_100.Text = "-";
            this.BtnDecrease_100.UseVisualStyleBackColor = false;
            this.BtnDecrease_100.Click += new System.EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_100
            // 
            this.BtnIncrease_100.BackColor = System.Drawing.Color.DeepSkyBlue;
            this.BtnIncrease_100.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnIncrease_100.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_100.ForeColor = System.Drawing.Color.White;
            this.BtnIncrease_100.Location = new System.Drawing.Point(133, 2);
            this.BtnIncrease_100.Margin = new System.Windows.Forms.Padding(0);
            this.BtnIncrease_100.Name = "BtnIncrease_100";
            this.BtnIncrease_100.Size = new System.Drawing.Size(47, 43);
            this.BtnIncrease_100.TabIndex = 18;
            this.BtnIncrease_100.Text = "+";
            this.BtnIncrease_100.UseVisualStyleBackColor = false;
            this.BtnIncrease_100.Click += new System.EventHandler(this.Counter_Increament);
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Font = new System.Drawing.Font("Segoe UI", 15F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label11.ForeColor = System.Drawing.Color.IndianRed;
            this.label11.Location = new System.Drawing.Point(2, 9);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(56, 28);
            this.label11.TabIndex = 23;
            this.label11.Text = "$100";
            // 
            // panel6
            // 
            this.panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel6.Controls.Add(this.TBCount_1);
            this.panel6.Controls.Add(this.btn_1);
            this.panel6.Controls.Add(this.BtnDecrease_1);
            this.panel6.Controls.Add(this.BtnIncrease_1);
            this.panel6.Controls.Add(this.label21);
            this.panel6.Location = new System.Drawing.Point(351, 15);
            this.panel6.Margin = new System.Windows.Forms.Padding(1);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(310, 48);
            this.panel6.TabIndex = 19;
            // 
            // TBCount_1
            // 
            this.TBCount_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBCount_1.Enabled = false;
            this.TBCount_1.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_1.Location = new System.Drawing.Point(86, 7);
            this.TBCount_1.MaximumSize = new System.Drawing.Size(40, 30);
            this.TBCount_1.MinimumSize = new System.Drawing.Size(40, 30);
            this.TBCount_1.Name = "TBCount_1";
            this.TBCount_1.Size = new System.Drawing.Size(40, 29);
            this.TBCount_1.TabIndex = 24;
            this.TBCount_1.Text = "0";
            this.TBCount_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // btn_1
            // 
            this.btn_1.BackColor = System.Drawing.Color.MediumOrchid;
            this.btn_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btn_1.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btn_1.ForeColor = System.Drawing.Color.White;
            this.btn_1.Location = new System.Drawing.Point(244, 3);
            this.btn_1.Margin = new System.Windows.Forms.Padding(0);
            this.btn_1.Name = "btn_1";
            this.btn_1.Size = new System.Drawing.Size(47, 40);
            this.btn_1.TabIndex = 19;
            this.btn_1.Text = "o";
            this.btn_1.UseVisualStyleBackColor = false;
            this.btn_1.Click += new System.EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_1
            // 
            this.BtnDecrease_1.BackColor = System.Drawing.Color.LightCoral;
            this.BtnDecrease_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnDecrease_1.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_1.ForeColor = System.Drawing.Color.White;
            this.BtnDecrease_1.Location = new System.Drawing.Point(192, 3);
            this.BtnDecrease_1.Margin = new System.Windows.Forms.Padding(0);
            this.BtnDecrease_1.Name = "BtnDecrease_1";
            this.BtnDecrease_1.Size = new System.Drawing.Size(47, 40);
            this.BtnDecrease_1.TabIndex = 22;
            this.BtnDecrease_1.Text = "-";
            this.BtnDecrease_1.UseVisualStyleBackColor = false;
            this.BtnDecrease_1.Click += new System.EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_1
            // 
            this.BtnIncrease_1.BackColor = System.Drawing.Color.DeepSkyBlue;
            this.BtnIncrease_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnIncrease_1.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_1.ForeColor = System.Drawing.Color.White;
            this.BtnIncrease_1.Location = new System.Drawing.Point(140, 3);
            this.BtnIncrease_1.Margin = new System.Windows.Forms.Padding(0);
            this.BtnIncrease_1.Name = "BtnIncrease_1";
            this.BtnIncrease_1.Size = new System.Drawing.Size(47, 40);
            this.BtnIncrease_1.TabIndex = 21;
            this.BtnIncrease_1.Text = "+";
            this.BtnIncrease_1.UseVisualStyleBackColor = false;
            this.BtnIncrease_1.Click += new System.EventHandler(this.Counter_Increament);
            // 
            // label21
            // 
            this.label21.AutoSize = true;
            this.label21.Font = new System.Drawing.Font("Segoe UI", 15F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label21.ForeColor = System.Drawing.Color.IndianRed;
            this.label21.Location = new System.Drawing.Point(2, 9);
            this.label21.Name = "label21";
            this.label21.Size = new System.Drawing.Size(34, 28);
            this.label21.TabIndex = 23;
            this.label21.Text = "$1";
            // 
            // panel10
            // 
            this.panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel10.Controls.Add(this.TBCount_5);
            this.panel10.Controls.Add(this.btn_5);
            this.panel10.Controls.Add(this.BtnDecrease_5);
            this.panel10.Controls.Add(this.BtnIncrease_5);
            this.panel10.Controls.Add(this.lbl5);
            this.panel10.Location = new System.Drawing.Point(17, 273);
            this.panel10.Margin = new System.Windows.Forms.Padding(1);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(315, 51);
            this.panel10.TabIndex = 18;
            // 
            // TBCount_5
            // 
            this.TBCount_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBCount_5.Enabled = false;
            this.TBCount_5.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_5.Location = new System.Drawing.Point(74, 9);
            this.TBCount_5.MaximumSize = new System.Drawing.Size(40, 30);
            this.TBCount_5.MinimumSize = new System.Drawing.Size(40, 30);
            this.TBCount_5.Name = "TBCount_5";
            this.TBCount_5.Size = new System.Drawing.Size(40, 29);
            this.TBCount_5.TabIndex = 24;
            this.TBCount_5.Text = "0";
            this.TBCount_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // btn_5
            // 
            this.btn_5.BackColor = System.Drawing.Color.MediumOrchid;
            this.btn_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btn_5.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btn_5.ForeColor = System.Drawing.Color.White;
            this.btn_5.Location = new System.Drawing.Point(239, 2);
            this.btn_5.Margin = new System.Windows.Forms.Padding(0);
            this.btn_5.Name = "btn_5";
            this.btn_5.Size = new System.Drawing.Size(47, 43);
            this.btn_5.TabIndex = 19;
            this.btn_5.Text = "o";
            this.btn_5.UseVisualStyleBackColor = false;
            this.btn_5.Click += new System.EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_5
            // 
            this.BtnDecrease_5.BackColor = System.Drawing.Color.LightCoral;
            this.BtnDecrease_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnDecrease_5.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_5.ForeColor = System.Drawing.Color.White;
            this.BtnDecrease_5.Location = new System.Drawing.Point(187, 2);
            this.BtnDecrease_5.Margin = new System.Windows.Forms.Padding(0);
            this.BtnDecrease_5.Name = "BtnDecrease_5";
            this.BtnDecrease_5.Size = new System.Drawing.Size(47, 43);
            this.BtnDecrease_5.TabIndex = 19;
            this.BtnDecrease_5.Text = "-";
            this.BtnDecrease_5.UseVisualStyleBackColor = false;
            this.BtnDecrease_5.Click += new System.EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_5
            // 
            this.BtnIncrease_5.BackColor = System.Drawing.Color.DeepSkyBlue;
            this.BtnIncrease_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnIncrease_5.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_5.ForeColor = System.Drawing.Color.White;
            this.BtnIncrease_5.Location = new System.Drawing.Point(133, 2);
            this.BtnIncrease_5.Margin = new System.Windows.Forms.Padding(0);
            this.BtnIncrease_5.Name = "BtnIncrease_5";
            this.BtnIncrease_5.Size = new System.Drawing.Size(47, 43);
            this.BtnIncrease_5.TabIndex = 18;
            this.BtnIncrease_5.Text = "+";
            this.BtnIncrease_5.UseVisualStyleBackColor = false;
            this.BtnIncrease_5.Click += new System.EventHandler(this.Counter_Increament);
            // 
            // lbl5
            // 
            this.lbl5.AutoSize = true;
            this.lbl5.Font = new System.Drawing.Font("Segoe UI", 15F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lbl5.ForeColor = System.Drawing.Color.IndianRed;
            this.lbl5.Location = new System.Drawing.Point(2, 11);
            this.lbl5.Name = "lbl5";
            this.lbl5.Size = new System.Drawing.Size(34, 28);
            this.lbl5.TabIndex = 23;
            this.lbl5.Text = "$5";
            // 
            // panel13
            // 
            this.panel13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel13.Controls.Add(this.TBCount_Quarter);
            this.panel13.Controls.Add(this.btn_Quarter);
            this.panel13.Controls.Add(this.BtnDecrease_Quarter);
            this.panel13.Controls.Add(this.BtnIncrease_Quarter);
            this.panel13.Controls.Add(this.label9);
            this.panel13.Location = new System.Drawing.Point(351, 79);
            this.panel13.Margin = new System.Windows.Forms.Padding(1);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(310, 48);
            this.panel13.TabIndex = 23;
            // 
            // TBCount_Quarter
            // 
            this.TBCount_Quarter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBCount_Quarter.Enabled = false;
            this.TBCount_Quarter.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_Quarter.Location = new System.Drawing.Point(86, 8);
            this.TBCount_Quarter.MaximumSize = new System.Drawing.Size(40, 30);
            this.TBCount_Quarter.MinimumSize = new System.Drawing.Size(40, 30);
            this.TBCount_Quarter.Name = "TBCount_Quarter";
            this.TBCount_Quarter.Size = new System.Drawing.Size(40, 29);
            this.TBCount_Quarter.TabIndex = 24;
            this.TBCount_Quarter.Text = "0";
            this.TBCount_Quarter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // btn_Quarter
            // 
            this.btn_Quarter.BackColor = System.Drawing.Color.MediumOrchid;
            this.btn_Quarter.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btn_Quarter.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btn_Quarter.ForeColor = System.Drawing.Color.White;
            this.btn_Quarter.Location = new System.Drawing.Point(244, 3);
            this.btn_Quarter.Margin = new System.Windows.Forms.Padding(0);
            this.btn_Quarter.Name = "btn_Quarter";
            this.btn_Quarter.Size = new System.Drawing.Size(47, 40);
            this.btn_Quarter.TabIndex = 19;
            this.btn_Quarter.Text = "o";
            this.btn_Quarter.UseVisualStyleBackColor = false;
            this.btn_Quarter.Click += new System.EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_Quarter
            // 
            this.BtnDecrease_Quarter.BackColor = System.Drawing.Color.LightCoral;
            this.BtnDecrease_Quarter.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnDecrease_Quarter.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_Quarter.ForeColor = System.Drawing.Color.White;
            this.BtnDecrease_Quarter.Location = new System.Drawing.Point(191, 3);
            this.BtnDecrease_Quarter.Margin = new System.Windows.Forms.Padding(0);
            this.BtnDecrease_Quarter.Name = "BtnDecrease_Quarter";
            this.BtnDecrease_Quarter.Size = new System.Drawing.Size(47, 40);
            this.BtnDecrease_Quarter.TabIndex = 22;
            this.BtnDecrease_Quarter.Text = "-";
            this.BtnDecrease_Quarter.UseVisualStyleBackColor = false;
            this.BtnDecrease_Quarter.Click += new System.EventHandler(this.Counter_Decreament);
            // 
            // BtnIncrease_Quarter
            // 
            this.BtnIncrease_Quarter.BackColor = System.Drawing.Color.DeepSkyBlue;
            this.BtnIncrease_Quarter.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnIncrease_Quarter.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_Quarter.ForeColor = System.Drawing.Color.White;
            this.BtnIncrease_Quarter.Location = new System.Drawing.Point(139, 3);
            this.BtnIncrease_Quarter.Margin = new System.Windows.Forms.Padding(0);
            this.BtnIncrease_Quarter.Name = "BtnIncrease_Quarter";
            this.BtnIncrease_Quarter.Size = new System.Drawing.Size(47, 40);
            this.BtnIncrease_Quarter.TabIndex = 21;
            this.BtnIncrease_Quarter.Text = "+";
            this.BtnIncrease_Quarter.UseVisualStyleBackColor = false;
            this.BtnIncrease_Quarter.Click += new System.EventHandler(this.Counter_Increament);
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Font = new System.Drawing.Font("Segoe UI", 15F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label9.ForeColor = System.Drawing.Color.IndianRed;
            this.label9.Location = new System.Drawing.Point(2, 9);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(79, 28);
            this.label9.TabIndex = 23;
            this.label9.Text = "Quarter";
            // 
            // panel14
            // 
            this.panel14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel14.Controls.Add(this.TBCount_Penny);
            this.panel14.Controls.Add(this.btn_Penny);
            this.panel14.Controls.Add(this.BtnDecrease_Penny);
            this.panel14.Controls.Add(this.label4);
            this.panel14.Controls.Add(this.BtnIncrease_Penny);
            this.panel14.Location = new System.Drawing.Point(352, 273);
            this.panel14.Margin = new System.Windows.Forms.Padding(1);
            this.panel14.Name = "panel14";
            this.panel14.Size = new System.Drawing.Size(310, 49);
            this.panel14.TabIndex = 15;
            // 
            // TBCount_Penny
            // 
            this.TBCount_Penny.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBCount_Penny.Enabled = false;
            this.TBCount_Penny.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBCount_Penny.Location = new System.Drawing.Point(85, 9);
            this.TBCount_Penny.MaximumSize = new System.Drawing.Size(40, 30);
            this.TBCount_Penny.MinimumSize = new System.Drawing.Size(40, 30);
            this.TBCount_Penny.Name = "TBCount_Penny";
            this.TBCount_Penny.Size = new System.Drawing.Size(40, 29);
            this.TBCount_Penny.TabIndex = 24;
            this.TBCount_Penny.Text = "0";
            this.TBCount_Penny.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // btn_Penny
            // 
            this.btn_Penny.BackColor = System.Drawing.Color.MediumOrchid;
            this.btn_Penny.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btn_Penny.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btn_Penny.ForeColor = System.Drawing.Color.White;
            this.btn_Penny.Location = new System.Drawing.Point(243, 5);
            this.btn_Penny.Margin = new System.Windows.Forms.Padding(0);
            this.btn_Penny.Name = "btn_Penny";
            this.btn_Penny.Size = new System.Drawing.Size(47, 40);
            this.btn_Penny.TabIndex = 19;
            this.btn_Penny.Text = "o";
            this.btn_Penny.UseVisualStyleBackColor = false;
            this.btn_Penny.Click += new System.EventHandler(this.Counter_Enable);
            // 
            // BtnDecrease_Penny
            // 
            this.BtnDecrease_Penny.BackColor = System.Drawing.Color.LightCoral;
            this.BtnDecrease_Penny.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnDecrease_Penny.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnDecrease_Penny.ForeColor = System.Drawing.Color.White;
            this.BtnDecrease_Penny.Location = new System.Drawing.Point(191, 4);
            this.BtnDecrease_Penny.Margin = new System.Windows.Forms.Padding(0);
            this.BtnDecrease_Penny.Name = "BtnDecrease_Penny";
            this.BtnDecrease_Penny.Size = new System.Drawing.Size(47, 40);
            this.BtnDecrease_Penny.TabIndex = 22;
            this.BtnDecrease_Penny.Text = "-";
            this.BtnDecrease_Penny.UseVisualStyleBackColor = false;
            this.BtnDecrease_Penny.Click += new System.EventHandler(this.Counter_Decreament);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Font = new System.Drawing.Font("Segoe UI", 15F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label4.ForeColor = System.Drawing.Color.IndianRed;
            this.label4.Location = new System.Drawing.Point(2, 9);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(64, 28);
            this.label4.TabIndex = 23;
            this.label4.Text = "Penny";
            // 
            // BtnIncrease_Penny
            // 
            this.BtnIncrease_Penny.BackColor = System.Drawing.Color.DeepSkyBlue;
            this.BtnIncrease_Penny.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnIncrease_Penny.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnIncrease_Penny.ForeColor = System.Drawing.Color.White;
            this.BtnIncrease_Penny.Location = new System.Drawing.Point(139, 5);
            this.BtnIncrease_Penny.Margin = new System.Windows.Forms.Padding(0);
            this.BtnIncrease_Penny.Name = "BtnIncrease_Penny";
            this.BtnIncrease_Penny.Size = new System.Drawing.Size(47, 40);
            this.BtnIncrease_Penny.TabIndex = 21;
            this.BtnIncrease_Penny.Text = "+";
            this.BtnIncrease_Penny.UseVisualStyleBackColor = false;
            this.BtnIncrease_Penny.Click += new System.EventHandler(this.Counter_Increament);
            // 
            // label1
            // 
            this.label1.BackColor = System.Drawing.Color.LightGray;
            this.label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.label1.ForeColor = System.Drawing.Color.LightGray;
            this.label1.Location = new System.Drawing.Point(11, 94);
            this.label1.Margin = new System.Windows.Forms.Padding(0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(675, 2);
            this.label1.TabIndex = 35;
            // 
            // btnOK
            // 
            this.btnOK.BackColor = System.Drawing.Color.SkyBlue;
            this.btnOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnOK.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnOK.ForeColor = System.Drawing.Color.White;
            this.btnOK.Location = new System.Drawing.Point(640, 51);
            this.btnOK.Margin = new System.Windows.Forms.Padding(0);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(47, 35);
            this.btnOK.TabIndex = 34;
            this.btnOK.Text = "OK";
            this.btnOK.UseVisualStyleBackColor = false;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // txtEndOfDay
            // 
            this.txtEndOfDay.BackColor = System.Drawing.Color.White;
            this.txtEndOfDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtEndOfDay.Enabled = false;
            this.txtEndOfDay.Font = new System.Drawing.Font("Times New Roman", 16F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.txtEndOfDay.Location = new System.Drawing.Point(223, 52);
            this.txtEndOfDay.Margin = new System.Windows.Forms.Padding(0);
            this.txtEndOfDay.Name = "txtEndOfDay";
            this.txtEndOfDay.ReadOnly = true;
            this.txtEndOfDay.Size = new System.Drawing.Size(417, 32);
            this.txtEndOfDay.TabIndex = 33;
            this.txtEndOfDay.Text = "\r\n0";
            this.txtEndOfDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // ReserveAmtCount
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Salmon;
            this.ClientSize = new System.Drawing.Size(719, 464);
            this.Controls.Add(this.panel2);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "ReserveAmtCount";
            this.Padding = new System.Windows.Forms.Padding(10);
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "EndOfDay";
            this.Load += new System.EventHandler(this.ReserveAmtCount_Load);
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.panel3.ResumeLayout(false);
            this.panel12.ResumeLayout(false);
            this.panel12.PerformLayout();
            this.panel11.ResumeLayout(false);
            this.panel11.PerformLayout();
            this.panel9.ResumeLayout(false);
            this.panel9.PerformLayout();
            this.panel7.ResumeLayout(false);
            this.panel7.PerformLayout();
            this.panel4.ResumeLayout(false);
            this.panel4.PerformLayout();
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.panel6.ResumeLayout(false);
            this.panel6.PerformLayout();
            this.panel10.ResumeLayout(false);
            this.panel10.PerformLayout();
            this.panel13.ResumeLayout(false);
            this.panel13.PerformLayout();
            this.panel14.ResumeLayout(false);
            this.panel14.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel2;
        private Microsoft.Reporting.WinForms.ReportViewer reportViewer1;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label lblEndOfDay;
        private System.Windows.Forms.Button LBCashOut;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox TBExpected;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel12;
        private System.Windows.Forms.TextBox TBCount_Dime;
        private System.Windows.Forms.Button btn_Dime;
        private System.Windows.Forms.Button BtnDecrease_Dime;
        private System.Windows.Forms.Button BtnIncrease_Dime;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Panel panel11;
        private System.Windows.Forms.TextBox TBCount_10;
        private System.Windows.Forms.Button btn_10;
        private System.Windows.Forms.Button BtnDecrease_10;
        private System.Windows.Forms.Button BtnIncrease_10;
        private System.Windows.Forms.Label label17;
        private System.Windows.Forms.Panel panel9;
        private System.Windows.Forms.TextBox TBCount_20;
        private System.Windows.Forms.Button btn_20;
        private System.Windows.Forms.Button BtnDecrease_20;
        private System.Windows.Forms.Button BtnIncrease_20;
        private System.Windows.Forms.Label label15;
        private System.Windows.Forms.Panel panel7;
        private System.Windows.Forms.TextBox TBCount_50;
        private System.Windows.Forms.Button btn_50;
        private System.Windows.Forms.Button BtnDecrease_50;
        private System.Windows.Forms.Button BtnIncrease_50;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.TextBox TBCount_Nickle;
        private System.Windows.Forms.Button btn_Nickle;
        private System.Windows.Forms.Button BtnDecrease_Nickle;
        private System.Windows.Forms.Button BtnIncrease_Nickle;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.TextBox TBCount_100;
        private System.Windows.Forms.Button btn_100;
        private System.Windows.Forms.Button BtnDecrease_100;
        private System.Windows.Forms.Button BtnIncrease_100;
        private System.Windows.Forms.Label label11;
        private System.Windows.Forms.Panel panel6;
        private System.Windows.Forms.TextBox TBCount_1;
        private System.Windows.Forms.Button btn_1;
        private System.Windows.Forms.Button BtnDecrease_1;
        private System.Windows.Forms.Button BtnIncrease_1;
        private System.Windows.Forms.Label label21;
        private System.Windows.Forms.Panel panel10;
        private System.Windows.Forms.TextBox TBCount_5;
        private System.Windows.Forms.Button btn_5;
        private System.Windows.Forms.Button BtnDecrease_5;
        private System.Windows.Forms.Button BtnIncrease_5;
        private System.Windows.Forms.Label lbl5;
        private System.Windows.Forms.Panel panel13;
        private System.Windows.Forms.TextBox TBCount_Quarter;
        private System.Windows.Forms.Button btn_Quarter;
        private System.Windows.Forms.Button BtnDecrease_Quarter;
        private System.Windows.Forms.Button BtnIncrease_Quarter;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Panel panel14;
        private System.Windows.Forms.TextBox TBCount_Penny;
        private System.Windows.Forms.Button btn_Penny;
        private System.Windows.Forms.Button BtnDecrease_Penny;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Button BtnIncrease_Penny;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.TextBox txtEndOfDay;
    }
}
