using System;
using System.Data;
using System.Windows.Forms;
using ObdeRo.App_Code;
using ObdeRo.Charge;

namespace ObdeRo
{
    /// <summary>
    /// The walk-in sale screen, embedded in SaleFrontPage: items by category to pick from, the
    /// cart kept in DTInvoiceDetails with its totals, keep the bill open, or charge it. An open
    /// bill reopened from Open Bills ("PendingCart") arrives already loaded in DTInvoiceDetails,
    /// with SessionVariables.InvID set to it.
    /// </summary>
    public partial class ItemCartPage : Form
    {
        public ItemCartPage()
        {
            InitializeComponent();
        }

        private void ItemCartPage_Load(object sender, EventArgs e)
        {
            if (DTInvoiceDetails.TempDT.Columns.Count == 0)
                DTInvoiceDetails.CreateDTTable();
            BindCategories();
            BindCart();
        }

        private void ItemCartPage_VisibleChanged(object sender, EventArgs e)
        {
            if (this.Visible && DTInvoiceDetails.TempDT.Columns.Count > 0)
                BindCart();
        }

        private void BindCategories()
        {
            while (flpCategories.Controls.Count > 0) flpCategories.Controls[0].Dispose();
            DataTable DT = InvDetails.GetCeTable("SELECT ID, Name FROM ItemCategories ORDER BY Name");
            for (int i = 0; i < DT.Rows.Count; i++)
            {
                Button btnCategory = new Button();
                btnCategory.Text = DT.Rows[i]["Name"].ToString();
                btnCategory.Tag = DT.Rows[i]["ID"].ToString();
                btnCategory.Size = new System.Drawing.Size(110, 40);
                btnCategory.Click += delegate (object s, EventArgs a) { BindItems(((Button)s).Tag.ToString()); };
                flpCategories.Controls.Add(btnCategory);
            }
            if (DT.Rows.Count > 0)
                BindItems(DT.Rows[0]["ID"].ToString());
        }

        private void BindItems(string CategoryID)
        {
            while (flpItems.Controls.Count > 0) flpItems.Controls[0].Dispose();
            DataTable DT = InvDetails.GetCeTable("SELECT Item.ID, Item.Name, ItemPrice.SalesPrice FROM Item INNER JOIN ItemPrice ON ItemPrice.ItemId = Item.ID WHERE Item.Category=@p0 ORDER BY Item.Name", CategoryID);
            for (int i = 0; i < DT.Rows.Count; i++)
            {
                Button btnItem = new Button();
                btnItem.Text = DT.Rows[i]["Name"].ToString() + Environment.NewLine + Convert.ToDecimal(DT.Rows[i]["SalesPrice"]).ToString("0.00");
                btnItem.Tag = DT.Rows[i]["ID"].ToString();
                btnItem.Size = new System.Drawing.Size(110, 60);
                btnItem.Click += delegate (object s, EventArgs a) { AddItem(((Button)s).Tag.ToString()); };
                flpItems.Controls.Add(btnItem);
            }
        }

        /// <summary>
        /// Adds one of the item to the cart. An item already in the cart goes through
        /// DTInvoiceDetails.PlusDTTable (its stock check); a new line is checked against QuickStock
        /// and priced like a reopened bill line (SaleFrontPage.SetInvoiceByID): tax stripped from a
        /// tax-inclusive price, then tax added on the price.
        /// </summary>
        private void AddItem(string ItemID)
        {
            if (DTInvoiceDetails.SelectDTTable(ItemID)[0] == ItemID)
            {
                DTInvoiceDetails.PlusDTTable(ItemID);
                BindCart();
                return;
            }

            DataTable dtStock = InvDetails.GetCeTable("SELECT * FROM QuickStock WHERE ItemID=@p0", ItemID);
            if (dtStock.Rows.Count == 0)
            {
                AlnorexGlobleMth.ShowAlertBox("Warning", "Item Stock Mismatch");
                return;
            }
            if (Convert.ToDecimal(dtStock.Rows[0]["Quantity"].ToString()) <= 0)
            {
                DTInvoiceDetails.OutOfStockItem = ItemID;
                DTInvoiceDetails.OutOfStockItemEmpID = SessionVariables.EmpID;
                using (OutOfStockItemPopUp popUp = new OutOfStockItemPopUp())
                    popUp.ShowDialog();
                DTInvoiceDetails.OutOfStockItem = "";
                return;
            }

            DataTable dtItem = InvDetails.GetCeTable("SELECT * FROM Item WHERE ID=@p0", ItemID);
            DataTable dtPrice = InvDetails.GetCeTable("SELECT * FROM ItemPrice WHERE ItemId=@p0", ItemID);
            if (dtItem.Rows.Count == 0 || dtPrice.Rows.Count == 0)
                return;
            decimal TaxPer = 0;
            DataTable dtTax = InvDetails.GetCeTable("SELECT * FROM Tax WHERE ID=@p0", dtItem.Rows[0]["SalesTaxDefinition"].ToString());
            if (dtTax.Rows.Count > 0 && dtTax.Rows[0]["Value"].ToString() != "")
                TaxPer = Convert.ToDecimal(dtTax.Rows[0]["Value"]);

            decimal ItemPrice = Convert.ToDecimal(dtPrice.Rows[0]["SalesPrice"]);
            decimal PriceWoTax = dtItem.Rows[0]["TaxInclude"].ToString() == "True" ? (100 / (100 + TaxPer)) * ItemPrice : ItemPrice;
            decimal TaxValue = (PriceWoTax * TaxPer) / 100;

            string[] ItemLine = new string[10];
            ItemLine[0] = ItemID;
            ItemLine[1] = dtItem.Rows[0]["Name"].ToString();
            ItemLine[2] = "1";
            ItemLine[3] = ItemPrice.ToString("0.00");
            ItemLine[4] = PriceWoTax.ToString("0.00");
            ItemLine[5] = "0.00";
            ItemLine[6] = "0.00";
            ItemLine[7] = TaxPer.ToString("0.00");
            ItemLine[8] = TaxValue.ToString("0.00");
            ItemLine[9] = (PriceWoTax + TaxValue).ToString("0.00");
            DTInvoiceDetails.InsertDTTable(ItemLine);
            BindCart();
        }

        private void BindCart()
        {
            dgvCart.DataSource = null;
            dgvCart.DataSource = DTInvoiceDetails.TempDT;
            string[] Totals = DTInvoiceDetails.TotalDetails();
            LBLTotalQty.Text = Totals[0];
            LBLSubTotal.Text = Convert.ToDecimal(Totals[1]).ToString("0.00");
            LBLDiscount.Text = Convert.ToDecimal(Totals[2]).ToString("0.00");
            LBLTax.Text = Convert.ToDecimal(Totals[3]).ToString("0.00");
            LBLGrandTotal.Text = Convert.ToDecimal(Totals[4]).ToString("0.00");
        }

        private string SelectedItemID()
        {
            if (dgvCart.CurrentRow == null || dgvCart.CurrentRow.Index >= DTInvoiceDetails.TempDT.Rows.Count)
                return null;
            return DTInvoiceDetails.TempDT.Rows[dgvCart.CurrentRow.Index]["ID"].ToString();
        }

        private void btnPlus_Click(object sender, EventArgs e)
        {
            string ID = SelectedItemID();
            if (ID == null) return;
            DTInvoiceDetails.PlusDTTable(ID);
            BindCart();
        }

        private void btnMinus_Click(object sender, EventArgs e)
        {
            string ID = SelectedItemID();
            if (ID == null) return;
            DTInvoiceDetails.MinusDTTable(ID);
            BindCart();
        }

        private void btnRemove_Click(object sender, EventArgs e)
        {
            string ID = SelectedItemID();
            if (ID == null) return;
            DTInvoiceDetails.DeletDTTable(ID);
            BindCart();
        }

        private void btnKeepOpen_Click(object sender, EventArgs e)
        {
            if (DTInvoiceDetails.TempDT.Rows.Count == 0)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", "The cart is empty.");
                return;
            }
            NewChargeForm.SaveInvoice(false, 0, "", 0, 0, NewChargeForm.CurrentInvNo(), null);
            DTInvoiceDetails.CreateDTTable();
            SessionVariables.InvID = "0";
            BindCart();
        }

        private void btnCharge_Click(object sender, EventArgs e)
        {
            if (DTInvoiceDetails.TempDT.Rows.Count == 0)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", "The cart is empty.");
                return;
            }
            using (NewChargeForm CF = new NewChargeForm())
                CF.ShowDialog();
            BindCart();
        }
    }
}
