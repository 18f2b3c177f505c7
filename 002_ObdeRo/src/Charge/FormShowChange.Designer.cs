namespace ObdeRo.Charge
{
    partial class FormShowChange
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
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.LBLCardReceipt_Message = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.btnCardReceiptYes = new System.Windows.Forms.Button();
            this.reportViewer1 = new Microsoft.Reporting.WinForms.ReportViewer();
            this.LBLChange = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.TBLeaveCash = new System.Windows.Forms.TextBox();
            this.LBLFinalChange = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 15.25F);
            this.label1.Location = new System.Drawing.Point(12, 9);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(256, 23);
            this.label1.TabIndex = 0;
            this.label1.Text = "Attention..................";
            // 
            // label2
            // 
            this.label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label2.Location = new System.Drawing.Point(13, 40);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(251, 2);
            this.label2.TabIndex = 1;
            this.label2.Text = "label2";
            // 
            // LBLCardReceipt_Message
            // 
            this.LBLCardReceipt_Message.Font = new System.Drawing.Font("Microsoft Sans Serif", 12.25F);
            this.LBLCardReceipt_Message.Location = new System.Drawing.Point(14, 114);
            this.LBLCardReceipt_Message.Name = "LBLCardReceipt_Message";
            this.LBLCardReceipt_Message.Size = new System.Drawing.Size(131, 29);
            this.LBLCardReceipt_Message.TabIndex = 0;
            this.LBLCardReceipt_Message.Text = "Change Amount";
            this.LBLCardReceipt_Message.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label7
            // 
            this.label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label7.Location = new System.Drawing.Point(17, 214);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(249, 2);
            this.label7.TabIndex = 1;
            this.label7.Text = "label2";
            // 
            // btnCardReceiptYes
            // 
            this.btnCardReceiptYes.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(192)))));
            this.btnCardReceiptYes.FlatAppearance.BorderSize = 0;
            this.btnCardReceiptYes.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCardReceiptYes.Location = new System.Drawing.Point(18, 236);
            this.btnCardReceiptYes.Name = "btnCardReceiptYes";
            this.btnCardReceiptYes.Size = new System.Drawing.Size(246, 37);
            this.btnCardReceiptYes.TabIndex = 2;
            this.btnCardReceiptYes.Text = "Go To Invoice";
            this.btnCardReceiptYes.UseVisualStyleBackColor = false;
            this.btnCardReceiptYes.Click += new System.EventHandler(this.btnCardReceiptYes_Click);
            // 
            // reportViewer1
            // 
            this.reportViewer1.Location = new System.Drawing.Point(17, 332);
            this.reportViewer1.Name = "reportViewer1";
            this.reportViewer1.Size = new System.Drawing.Size(0, 0);
            this.reportViewer1.TabIndex = 3;
            // 
            // LBLChange
            // 
            this.LBLChange.Font = new System.Drawing.Font("Microsoft Sans Serif", 12.25F);
            this.LBLChange.Location = new System.Drawing.Point(165, 114);
            this.LBLChange.Name = "LBLChange";
            this.LBLChange.Size = new System.Drawing.Size(99, 29);
            this.LBLChange.TabIndex = 4;
            this.LBLChange.Text = "............................................";
            this.LBLChange.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label4
            // 
            this.label4.Font = new System.Drawing.Font("Microsoft Sans Serif", 12.25F);
            this.label4.Location = new System.Drawing.Point(14, 55);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(99, 29);
            this.label4.TabIndex = 5;
            this.label4.Text = "Leave Cash";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.label4.Visible = false;
            // 
            // TBLeaveCash
            // 
            this.TBLeaveCash.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBLeaveCash.Location = new System.Drawing.Point(169, 55);
            this.TBLeaveCash.Multiline = true;
            this.TBLeaveCash.Name = "TBLeaveCash";
            this.TBLeaveCash.Size = new System.Drawing.Size(95, 31);
            this.TBLeaveCash.TabIndex = 41;
            this.TBLeaveCash.Text = "0";
            this.TBLeaveCash.Visible = false;
            this.TBLeaveCash.TextChanged += new System.EventHandler(this.TBLeaveCash_TextChanged);
            // 
            // LBLFinalChange
            // 
            this.LBLFinalChange.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Bold);
            this.LBLFinalChange.ForeColor = System.Drawing.Color.Firebrick;
            this.LBLFinalChange.Location = new System.Drawing.Point(165, 163);
            this.LBLFinalChange.Name = "LBLFinalChange";
            this.LBLFinalChange.Size = new System.Drawing.Size(99, 29);
            this.LBLFinalChange.TabIndex = 43;
            this.LBLFinalChange.Text = "............................................";
            this.LBLFinalChange.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.LBLFinalChange.Visible = false;
            // 
            // label5
            // 
            this.label5.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Bold);
            this.label5.Location = new System.Drawing.Point(14, 163);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(131, 29);
            this.label5.TabIndex = 42;
            this.label5.Text = "Change";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.label5.Visible = false;
            // 
            // FormShowChange
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.ClientSize = new System.Drawing.Size(286, 298);
            this.Controls.Add(this.LBLFinalChange);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.TBLeaveCash);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.LBLChange);
            this.Controls.Add(this.reportViewer1);
            this.Controls.Add(this.btnCardReceiptYes);
            this.Controls.Add(this.label7);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.LBLCardReceipt_Message);
            this.Controls.Add(this.label1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "FormShowChange";
            this.Padding = new System.Windows.Forms.Padding(10);
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "FormCardReceipt";
            this.Load += new System.EventHandler(this.FormCardReceipt_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label LBLCardReceipt_Message;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Button btnCardReceiptYes;
        private Microsoft.Reporting.WinForms.ReportViewer reportViewer1;
        private System.Windows.Forms.Label LBLChange;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.TextBox TBLeaveCash;
        private System.Windows.Forms.Label LBLFinalChange;
        private System.Windows.Forms.Label label5;
    }
}
