namespace ObdeRo
{
    partial class EODReceipt
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (components != null) components.Dispose();
                EOD.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.LBLInvRptName = new System.Windows.Forms.Label();
            this.LBLCompany = new System.Windows.Forms.Label();
            this.dataGridViewEOD = new System.Windows.Forms.DataGridView();
            this.btnPrint = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewEOD)).BeginInit();
            this.SuspendLayout();
            // 
            // LBLInvRptName
            // 
            this.LBLInvRptName.Font = new System.Drawing.Font("Arial", 14F, System.Drawing.FontStyle.Bold);
            this.LBLInvRptName.Location = new System.Drawing.Point(12, 9);
            this.LBLInvRptName.Name = "LBLInvRptName";
            this.LBLInvRptName.Size = new System.Drawing.Size(360, 30);
            this.LBLInvRptName.TabIndex = 0;
            this.LBLInvRptName.Text = "End Of Day Receipt";
            // 
            // LBLCompany
            // 
            this.LBLCompany.Location = new System.Drawing.Point(12, 42);
            this.LBLCompany.Name = "LBLCompany";
            this.LBLCompany.Size = new System.Drawing.Size(360, 20);
            this.LBLCompany.TabIndex = 4;
            // 
            // dataGridViewEOD
            // 
            this.dataGridViewEOD.AllowUserToAddRows = false;
            this.dataGridViewEOD.AllowUserToDeleteRows = false;
            this.dataGridViewEOD.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dataGridViewEOD.BackgroundColor = System.Drawing.Color.White;
            this.dataGridViewEOD.Location = new System.Drawing.Point(12, 66);
            this.dataGridViewEOD.Name = "dataGridViewEOD";
            this.dataGridViewEOD.ReadOnly = true;
            this.dataGridViewEOD.RowHeadersVisible = false;
            this.dataGridViewEOD.Size = new System.Drawing.Size(360, 436);
            this.dataGridViewEOD.TabIndex = 1;
            // 
            // btnPrint
            // 
            this.btnPrint.Location = new System.Drawing.Point(216, 512);
            this.btnPrint.Name = "btnPrint";
            this.btnPrint.Size = new System.Drawing.Size(75, 30);
            this.btnPrint.TabIndex = 2;
            this.btnPrint.Text = "Print";
            this.btnPrint.UseVisualStyleBackColor = true;
            this.btnPrint.Click += new System.EventHandler(this.btnPrint_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.Location = new System.Drawing.Point(297, 512);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(75, 30);
            this.btnCancel.TabIndex = 3;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // EODReceipt
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Salmon;
            this.ClientSize = new System.Drawing.Size(384, 554);
            this.Controls.Add(this.LBLInvRptName);
            this.Controls.Add(this.LBLCompany);
            this.Controls.Add(this.dataGridViewEOD);
            this.Controls.Add(this.btnPrint);
            this.Controls.Add(this.btnCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "EODReceipt";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "EODReceipt";
            this.Load += new System.EventHandler(this.EODReceipt_Load);
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewEOD)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Label LBLInvRptName;
        private System.Windows.Forms.Label LBLCompany;
        private System.Windows.Forms.DataGridView dataGridViewEOD;
        private System.Windows.Forms.Button btnPrint;
        private System.Windows.Forms.Button btnCancel;
    }
}
