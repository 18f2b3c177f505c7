namespace ObdeRo.Charge
{
    partial class ChargeInvoicePrint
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
            this.label1 = new System.Windows.Forms.Label();
            this.btnMailInvoice = new System.Windows.Forms.Button();
            this.btnTextInvoice = new System.Windows.Forms.Button();
            this.btnNotPrint = new System.Windows.Forms.Button();
            this.btnPrintInvoice = new System.Windows.Forms.Button();
            this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.label3 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.reportViewer1 = new Microsoft.Reporting.WinForms.ReportViewer();
            this.tableLayoutPanel3.SuspendLayout();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("Arial", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label1.ForeColor = System.Drawing.Color.DimGray;
            this.label1.Location = new System.Drawing.Point(13, 8);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(150, 18);
            this.label1.TabIndex = 4;
            this.label1.Text = "Invoice Print Option";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // btnMailInvoice
            // 
            this.btnMailInvoice.BackColor = System.Drawing.Color.White;
            this.btnMailInvoice.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.btnMailInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnMailInvoice.Font = new System.Drawing.Font("Arial", 12F);
            this.btnMailInvoice.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(178)))), ((int)(((byte)(143)))), ((int)(((byte)(6)))));
            this.btnMailInvoice.Location = new System.Drawing.Point(291, 57);
            this.btnMailInvoice.Margin = new System.Windows.Forms.Padding(0);
            this.btnMailInvoice.Name = "btnMailInvoice";
            this.btnMailInvoice.Size = new System.Drawing.Size(90, 65);
            this.btnMailInvoice.TabIndex = 15;
            this.btnMailInvoice.Text = "Mail Invoice";
            this.btnMailInvoice.UseVisualStyleBackColor = false;
            this.btnMailInvoice.Click += new System.EventHandler(this.btnMailInvoice_Click);
            // 
            // btnTextInvoice
            // 
            this.btnTextInvoice.BackColor = System.Drawing.Color.White;
            this.btnTextInvoice.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.btnTextInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnTextInvoice.Font = new System.Drawing.Font("Arial", 12F);
            this.btnTextInvoice.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(188)))), ((int)(((byte)(212)))));
            this.btnTextInvoice.Location = new System.Drawing.Point(420, 57);
            this.btnTextInvoice.Margin = new System.Windows.Forms.Padding(0);
            this.btnTextInvoice.Name = "btnTextInvoice";
            this.btnTextInvoice.Size = new System.Drawing.Size(90, 65);
            this.btnTextInvoice.TabIndex = 14;
            this.btnTextInvoice.Text = "Text Invoice";
            this.btnTextInvoice.UseVisualStyleBackColor = false;
            this.btnTextInvoice.Click += new System.EventHandler(this.btnTextInvoice_Click);
            // 
            // btnNotPrint
            // 
            this.btnNotPrint.BackColor = System.Drawing.Color.White;
            this.btnNotPrint.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.btnNotPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnNotPrint.Font = new System.Drawing.Font("Arial", 12F);
            this.btnNotPrint.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(188)))), ((int)(((byte)(212)))));
            this.btnNotPrint.Location = new System.Drawing.Point(33, 57);
            this.btnNotPrint.Margin = new System.Windows.Forms.Padding(0);
            this.btnNotPrint.Name = "btnNotPrint";
            this.btnNotPrint.Size = new System.Drawing.Size(90, 65);
            this.btnNotPrint.TabIndex = 13;
            this.btnNotPrint.Text = "  Not   Print";
            this.btnNotPrint.UseVisualStyleBackColor = false;
            this.btnNotPrint.Click += new System.EventHandler(this.btnNotPrint_Click);
            // 
            // btnPrintInvoice
            // 
            this.btnPrintInvoice.BackColor = System.Drawing.Color.White;
            this.btnPrintInvoice.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.btnPrintInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnPrintInvoice.Font = new System.Drawing.Font("Arial", 12F);
            this.btnPrintInvoice.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(83)))), ((int)(((byte)(79)))));
            this.btnPrintInvoice.Location = new System.Drawing.Point(161, 57);
            this.btnPrintInvoice.Margin = new System.Windows.Forms.Padding(0);
            this.btnPrintInvoice.Name = "btnPrintInvoice";
            this.btnPrintInvoice.Size = new System.Drawing.Size(90, 65);
            this.btnPrintInvoice.TabIndex = 12;
            this.btnPrintInvoice.Text = "Print Invoice";
            this.btnPrintInvoice.UseVisualStyleBackColor = false;
            this.btnPrintInvoice.Click += new System.EventHandler(this.btnPrintInvoice_Click);
            // 
            // tableLayoutPanel3
            // 
            this.tableLayoutPanel3.ColumnCount = 1;
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel3.Controls.Add(this.panel1, 0, 0);
            this.tableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel3.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel3.Name = "tableLayoutPanel3";
            this.tableLayoutPanel3.RowCount = 1;
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel3.Size = new System.Drawing.Size(562, 171);
            this.tableLayoutPanel3.TabIndex = 1;
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.White;
            this.panel1.Controls.Add(this.label3);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.btnMailInvoice);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.btnTextInvoice);
            this.panel1.Controls.Add(this.btnNotPrint);
            this.panel1.Controls.Add(this.btnPrintInvoice);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(3, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(556, 165);
            this.panel1.TabIndex = 0;
            // 
            // label3
            // 
            this.label3.BackColor = System.Drawing.Color.LightGray;
            this.label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.label3.ForeColor = System.Drawing.Color.LightGray;
            this.label3.Location = new System.Drawing.Point(10, 135);
            this.label3.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(530, 2);
            this.label3.TabIndex = 25;
            // 
            // label2
            // 
            this.label2.BackColor = System.Drawing.Color.LightGray;
            this.label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.label2.ForeColor = System.Drawing.Color.LightGray;
            this.label2.Location = new System.Drawing.Point(10, 41);
            this.label2.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(530, 2);
            this.label2.TabIndex = 24;
            // 
            // reportViewer1
            // 
            this.reportViewer1.DocumentMapWidth = 14;
            this.reportViewer1.Location = new System.Drawing.Point(0, 0);
            this.reportViewer1.Name = "reportViewer1";
            this.reportViewer1.Size = new System.Drawing.Size(396, 246);
            this.reportViewer1.TabIndex = 0;
            // 
            // ChargeInvoicePrint
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(562, 171);
            this.Controls.Add(this.tableLayoutPanel3);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "ChargeInvoicePrint";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "ChargeInvoicePrint";
            this.tableLayoutPanel3.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Button btnMailInvoice;
        private System.Windows.Forms.Button btnTextInvoice;
        private System.Windows.Forms.Button btnNotPrint;
        private System.Windows.Forms.Button btnPrintInvoice;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel3;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label2;
        private Microsoft.Reporting.WinForms.ReportViewer reportViewer1;
    }
}
