namespace ObdeRo
{
    partial class ItemCartPage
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
            this.flpCategories = new System.Windows.Forms.FlowLayoutPanel();
            this.flpItems = new System.Windows.Forms.FlowLayoutPanel();
            this.panelCart = new System.Windows.Forms.Panel();
            this.dgvCart = new System.Windows.Forms.DataGridView();
            this.panelTotals = new System.Windows.Forms.Panel();
            this.LBLTotalQty = new System.Windows.Forms.Label();
            this.LBLTotalQtyCaption = new System.Windows.Forms.Label();
            this.LBLSubTotal = new System.Windows.Forms.Label();
            this.LBLSubTotalCaption = new System.Windows.Forms.Label();
            this.LBLDiscount = new System.Windows.Forms.Label();
            this.LBLDiscountCaption = new System.Windows.Forms.Label();
            this.LBLTax = new System.Windows.Forms.Label();
            this.LBLTaxCaption = new System.Windows.Forms.Label();
            this.LBLGrandTotal = new System.Windows.Forms.Label();
            this.LBLGrandTotalCaption = new System.Windows.Forms.Label();
            this.btnPlus = new System.Windows.Forms.Button();
            this.btnMinus = new System.Windows.Forms.Button();
            this.btnRemove = new System.Windows.Forms.Button();
            this.btnKeepOpen = new System.Windows.Forms.Button();
            this.btnCharge = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.dgvCart)).BeginInit();
            this.panelCart.SuspendLayout();
            this.panelTotals.SuspendLayout();
            this.SuspendLayout();
            // 
            // flpCategories
            // 
            this.flpCategories.AutoScroll = true;
            this.flpCategories.Dock = System.Windows.Forms.DockStyle.Top;
            this.flpCategories.Name = "flpCategories";
            this.flpCategories.Size = new System.Drawing.Size(500, 50);
            // 
            // flpItems
            // 
            this.flpItems.AutoScroll = true;
            this.flpItems.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flpItems.Name = "flpItems";
            // 
            // panelCart
            // 
            this.panelCart.Controls.Add(this.dgvCart);
            this.panelCart.Controls.Add(this.panelTotals);
            this.panelCart.Dock = System.Windows.Forms.DockStyle.Right;
            this.panelCart.Name = "panelCart";
            this.panelCart.Size = new System.Drawing.Size(460, 500);
            // 
            // dgvCart
            // 
            this.dgvCart.AllowUserToAddRows = false;
            this.dgvCart.AllowUserToDeleteRows = false;
            this.dgvCart.ReadOnly = true;
            this.dgvCart.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvCart.MultiSelect = false;
            this.dgvCart.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvCart.Name = "dgvCart";
            // 
            // panelTotals
            // 
            this.panelTotals.Controls.Add(this.LBLTotalQtyCaption);
            this.panelTotals.Controls.Add(this.LBLTotalQty);
            this.panelTotals.Controls.Add(this.LBLSubTotalCaption);
            this.panelTotals.Controls.Add(this.LBLSubTotal);
            this.panelTotals.Controls.Add(this.LBLDiscountCaption);
            this.panelTotals.Controls.Add(this.LBLDiscount);
            this.panelTotals.Controls.Add(this.LBLTaxCaption);
            this.panelTotals.Controls.Add(this.LBLTax);
            this.panelTotals.Controls.Add(this.LBLGrandTotalCaption);
            this.panelTotals.Controls.Add(this.LBLGrandTotal);
            this.panelTotals.Controls.Add(this.btnPlus);
            this.panelTotals.Controls.Add(this.btnMinus);
            this.panelTotals.Controls.Add(this.btnRemove);
            this.panelTotals.Controls.Add(this.btnKeepOpen);
            this.panelTotals.Controls.Add(this.btnCharge);
            this.panelTotals.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panelTotals.Name = "panelTotals";
            this.panelTotals.Size = new System.Drawing.Size(460, 200);
            // 
            // LBLTotalQty
            // 
            this.LBLTotalQtyCaption.Location = new System.Drawing.Point(10, 5);
            this.LBLTotalQtyCaption.Name = "LBLTotalQtyCaption";
            this.LBLTotalQtyCaption.Size = new System.Drawing.Size(120, 22);
            this.LBLTotalQtyCaption.Text = "Qty";
            this.LBLTotalQty.Location = new System.Drawing.Point(140, 5);
            this.LBLTotalQty.Name = "LBLTotalQty";
            this.LBLTotalQty.Size = new System.Drawing.Size(120, 22);
            this.LBLTotalQty.Text = "0";
            // 
            // LBLSubTotal
            // 
            this.LBLSubTotalCaption.Location = new System.Drawing.Point(10, 31);
            this.LBLSubTotalCaption.Name = "LBLSubTotalCaption";
            this.LBLSubTotalCaption.Size = new System.Drawing.Size(120, 22);
            this.LBLSubTotalCaption.Text = "Sub Total";
            this.LBLSubTotal.Location = new System.Drawing.Point(140, 31);
            this.LBLSubTotal.Name = "LBLSubTotal";
            this.LBLSubTotal.Size = new System.Drawing.Size(120, 22);
            this.LBLSubTotal.Text = "0";
            // 
            // LBLDiscount
            // 
            this.LBLDiscountCaption.Location = new System.Drawing.Point(10, 57);
            this.LBLDiscountCaption.Name = "LBLDiscountCaption";
            this.LBLDiscountCaption.Size = new System.Drawing.Size(120, 22);
            this.LBLDiscountCaption.Text = "Discount";
            this.LBLDiscount.Location = new System.Drawing.Point(140, 57);
            this.LBLDiscount.Name = "LBLDiscount";
            this.LBLDiscount.Size = new System.Drawing.Size(120, 22);
            this.LBLDiscount.Text = "0";
            // 
            // LBLTax
            // 
            this.LBLTaxCaption.Location = new System.Drawing.Point(10, 83);
            this.LBLTaxCaption.Name = "LBLTaxCaption";
            this.LBLTaxCaption.Size = new System.Drawing.Size(120, 22);
            this.LBLTaxCaption.Text = "Tax";
            this.LBLTax.Location = new System.Drawing.Point(140, 83);
            this.LBLTax.Name = "LBLTax";
            this.LBLTax.Size = new System.Drawing.Size(120, 22);
            this.LBLTax.Text = "0";
            // 
            // LBLGrandTotal
            // 
            this.LBLGrandTotalCaption.Location = new System.Drawing.Point(10, 109);
            this.LBLGrandTotalCaption.Name = "LBLGrandTotalCaption";
            this.LBLGrandTotalCaption.Size = new System.Drawing.Size(120, 22);
            this.LBLGrandTotalCaption.Text = "Grand Total";
            this.LBLGrandTotal.Location = new System.Drawing.Point(140, 109);
            this.LBLGrandTotal.Name = "LBLGrandTotal";
            this.LBLGrandTotal.Size = new System.Drawing.Size(120, 22);
            this.LBLGrandTotal.Text = "0";
            // 
            // btnPlus
            // 
            this.btnPlus.BackColor = System.Drawing.Color.SteelBlue;
            this.btnPlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnPlus.ForeColor = System.Drawing.Color.White;
            this.btnPlus.Location = new System.Drawing.Point(5, 145);
            this.btnPlus.Name = "btnPlus";
            this.btnPlus.Size = new System.Drawing.Size(85, 45);
            this.btnPlus.TabIndex = 0;
            this.btnPlus.Text = "+";
            this.btnPlus.UseVisualStyleBackColor = false;
            this.btnPlus.Click += new System.EventHandler(this.btnPlus_Click);
            // 
            // btnMinus
            // 
            this.btnMinus.BackColor = System.Drawing.Color.SteelBlue;
            this.btnMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnMinus.ForeColor = System.Drawing.Color.White;
            this.btnMinus.Location = new System.Drawing.Point(95, 145);
            this.btnMinus.Name = "btnMinus";
            this.btnMinus.Size = new System.Drawing.Size(85, 45);
            this.btnMinus.TabIndex = 1;
            this.btnMinus.Text = "-";
            this.btnMinus.UseVisualStyleBackColor = false;
            this.btnMinus.Click += new System.EventHandler(this.btnMinus_Click);
            // 
            // btnRemove
            // 
            this.btnRemove.BackColor = System.Drawing.Color.Crimson;
            this.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnRemove.ForeColor = System.Drawing.Color.White;
            this.btnRemove.Location = new System.Drawing.Point(185, 145);
            this.btnRemove.Name = "btnRemove";
            this.btnRemove.Size = new System.Drawing.Size(85, 45);
            this.btnRemove.TabIndex = 2;
            this.btnRemove.Text = "Remove";
            this.btnRemove.UseVisualStyleBackColor = false;
            this.btnRemove.Click += new System.EventHandler(this.btnRemove_Click);
            // 
            // btnKeepOpen
            // 
            this.btnKeepOpen.BackColor = System.Drawing.Color.DarkOrange;
            this.btnKeepOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnKeepOpen.ForeColor = System.Drawing.Color.White;
            this.btnKeepOpen.Location = new System.Drawing.Point(275, 145);
            this.btnKeepOpen.Name = "btnKeepOpen";
            this.btnKeepOpen.Size = new System.Drawing.Size(85, 45);
            this.btnKeepOpen.TabIndex = 3;
            this.btnKeepOpen.Text = "Keep Open";
            this.btnKeepOpen.UseVisualStyleBackColor = false;
            this.btnKeepOpen.Click += new System.EventHandler(this.btnKeepOpen_Click);
            // 
            // btnCharge
            // 
            this.btnCharge.BackColor = System.Drawing.Color.SeaGreen;
            this.btnCharge.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCharge.ForeColor = System.Drawing.Color.White;
            this.btnCharge.Location = new System.Drawing.Point(365, 145);
            this.btnCharge.Name = "btnCharge";
            this.btnCharge.Size = new System.Drawing.Size(85, 45);
            this.btnCharge.TabIndex = 4;
            this.btnCharge.Text = "Charge";
            this.btnCharge.UseVisualStyleBackColor = false;
            this.btnCharge.Click += new System.EventHandler(this.btnCharge_Click);
            // 
            // ItemCartPage
            // 
            this.ClientSize = new System.Drawing.Size(960, 500);
            this.Controls.Add(this.flpItems);
            this.Controls.Add(this.flpCategories);
            this.Controls.Add(this.panelCart);
            this.Name = "ItemCartPage";
            this.Text = "Walk In";
            this.Load += new System.EventHandler(this.ItemCartPage_Load);
            this.VisibleChanged += new System.EventHandler(this.ItemCartPage_VisibleChanged);
            ((System.ComponentModel.ISupportInitialize)(this.dgvCart)).EndInit();
            this.panelTotals.ResumeLayout(false);
            this.panelCart.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.FlowLayoutPanel flpCategories;
        private System.Windows.Forms.FlowLayoutPanel flpItems;
        private System.Windows.Forms.Panel panelCart;
        private System.Windows.Forms.DataGridView dgvCart;
        private System.Windows.Forms.Panel panelTotals;
        private System.Windows.Forms.Label LBLTotalQty;
        private System.Windows.Forms.Label LBLTotalQtyCaption;
        private System.Windows.Forms.Label LBLSubTotal;
        private System.Windows.Forms.Label LBLSubTotalCaption;
        private System.Windows.Forms.Label LBLDiscount;
        private System.Windows.Forms.Label LBLDiscountCaption;
        private System.Windows.Forms.Label LBLTax;
        private System.Windows.Forms.Label LBLTaxCaption;
        private System.Windows.Forms.Label LBLGrandTotal;
        private System.Windows.Forms.Label LBLGrandTotalCaption;
        private System.Windows.Forms.Button btnPlus;
        private System.Windows.Forms.Button btnMinus;
        private System.Windows.Forms.Button btnRemove;
        private System.Windows.Forms.Button btnKeepOpen;
        private System.Windows.Forms.Button btnCharge;
    }
}
