namespace ObdeRo
{
    partial class OutOfStockItemPopUp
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
            this.LBLMessage = new System.Windows.Forms.Label();
            this.btnOK = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // LBLMessage
            // 
            this.LBLMessage.Font = new System.Drawing.Font("Microsoft Sans Serif", 12.25F);
            this.LBLMessage.Location = new System.Drawing.Point(12, 15);
            this.LBLMessage.Name = "LBLMessage";
            this.LBLMessage.Size = new System.Drawing.Size(300, 50);
            this.LBLMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // btnOK
            // 
            this.btnOK.BackColor = System.Drawing.Color.Crimson;
            this.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnOK.ForeColor = System.Drawing.Color.White;
            this.btnOK.Location = new System.Drawing.Point(112, 75);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(100, 30);
            this.btnOK.Text = "OK";
            this.btnOK.UseVisualStyleBackColor = false;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // OutOfStockItemPopUp
            // 
            this.ClientSize = new System.Drawing.Size(324, 120);
            this.Controls.Add(this.LBLMessage);
            this.Controls.Add(this.btnOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Name = "OutOfStockItemPopUp";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Out Of Stock";
            this.Load += new System.EventHandler(this.OutOfStockItemPopUp_Load);
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.Label LBLMessage;
        private System.Windows.Forms.Button btnOK;
    }
}
