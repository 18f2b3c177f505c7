namespace ObdeRo.Charge
{
    partial class NewChargeForm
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
            this.LBLTotalDue = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.TBTendered = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.LBLPayMode = new System.Windows.Forms.Label();
            this.btnCash = new System.Windows.Forms.Button();
            this.btnCard = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 12.25F);
            this.label1.Location = new System.Drawing.Point(12, 15);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(140, 25);
            this.label1.Text = "Total Due";
            // 
            // LBLTotalDue
            // 
            this.LBLTotalDue.Font = new System.Drawing.Font("Microsoft Sans Serif", 15.25F, System.Drawing.FontStyle.Bold);
            this.LBLTotalDue.Location = new System.Drawing.Point(160, 12);
            this.LBLTotalDue.Name = "LBLTotalDue";
            this.LBLTotalDue.Size = new System.Drawing.Size(180, 30);
            this.LBLTotalDue.Text = "0.00";
            // 
            // label2
            // 
            this.label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 12.25F);
            this.label2.Location = new System.Drawing.Point(12, 60);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(140, 25);
            this.label2.Text = "Tendered";
            // 
            // TBTendered
            // 
            this.TBTendered.Font = new System.Drawing.Font("Microsoft Sans Serif", 12.25F);
            this.TBTendered.Location = new System.Drawing.Point(160, 57);
            this.TBTendered.Name = "TBTendered";
            this.TBTendered.Size = new System.Drawing.Size(180, 26);
            this.TBTendered.TabIndex = 0;
            // 
            // label3
            // 
            this.label3.Font = new System.Drawing.Font("Microsoft Sans Serif", 12.25F);
            this.label3.Location = new System.Drawing.Point(12, 100);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(140, 25);
            this.label3.Text = "Card Processor";
            // 
            // LBLPayMode
            // 
            this.LBLPayMode.Font = new System.Drawing.Font("Microsoft Sans Serif", 12.25F);
            this.LBLPayMode.Location = new System.Drawing.Point(160, 100);
            this.LBLPayMode.Name = "LBLPayMode";
            this.LBLPayMode.Size = new System.Drawing.Size(180, 25);
            // 
            // btnCash
            // 
            this.btnCash.BackColor = System.Drawing.Color.SeaGreen;
            this.btnCash.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCash.ForeColor = System.Drawing.Color.White;
            this.btnCash.Location = new System.Drawing.Point(12, 145);
            this.btnCash.Name = "btnCash";
            this.btnCash.Size = new System.Drawing.Size(100, 35);
            this.btnCash.TabIndex = 1;
            this.btnCash.Text = "Cash";
            this.btnCash.UseVisualStyleBackColor = false;
            this.btnCash.Click += new System.EventHandler(this.btnCash_Click);
            // 
            // btnCard
            // 
            this.btnCard.BackColor = System.Drawing.Color.RoyalBlue;
            this.btnCard.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCard.ForeColor = System.Drawing.Color.White;
            this.btnCard.Location = new System.Drawing.Point(126, 145);
            this.btnCard.Name = "btnCard";
            this.btnCard.Size = new System.Drawing.Size(100, 35);
            this.btnCard.TabIndex = 2;
            this.btnCard.Text = "Card";
            this.btnCard.UseVisualStyleBackColor = false;
            this.btnCard.Click += new System.EventHandler(this.btnCard_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.BackColor = System.Drawing.Color.Crimson;
            this.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCancel.ForeColor = System.Drawing.Color.White;
            this.btnCancel.Location = new System.Drawing.Point(240, 145);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(100, 35);
            this.btnCancel.TabIndex = 3;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = false;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // NewChargeForm
            // 
            this.AcceptButton = this.btnCash;
            this.ClientSize = new System.Drawing.Size(356, 195);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.LBLTotalDue);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.TBTendered);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.LBLPayMode);
            this.Controls.Add(this.btnCash);
            this.Controls.Add(this.btnCard);
            this.Controls.Add(this.btnCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "NewChargeForm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Charge";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label LBLTotalDue;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox TBTendered;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label LBLPayMode;
        private System.Windows.Forms.Button btnCash;
        private System.Windows.Forms.Button btnCard;
        private System.Windows.Forms.Button btnCancel;
    }
}
