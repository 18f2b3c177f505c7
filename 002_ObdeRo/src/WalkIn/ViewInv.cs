using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;
using static ObdeRo.App_Code.FormControls;

namespace ObdeRo.WalkIn
{
    /// <summary>
    /// Shows one walk-in bill: the invoice whose ID is in SessionVariables.PrintInvCode, with its
    /// lines (InvoiceDetails) and its payments (InvPayment and the card rows of
    /// InvoiceDigitalPayment, which are keyed by the invoice number).
    /// </summary>
    public class ViewInv : Form
    {
        public ViewInv()
        {
            InitializeComponent();
        }

        private void ViewInv_Load(object sender, EventArgs e)
        {
            try
            {
                BindInvoice(SessionVariables.PrintInvCode);
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        private void BindInvoice(string InvID)
        {
            DataTable DTInv = InvDetails.GetCeTable("SELECT * FROM InvoiceMaster WHERE ID=@p0", InvID);
            if (DTInv.Rows.Count == 0)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", "Invoice ID Not Found");
                return;
            }
            DataRow Inv = DTInv.Rows[0];

            string CustName = Inv["InvType"].ToString();
            DataTable DTCust = InvDetails.GetCeTable("SELECT FirstName FROM Customer WHERE ID=@p0", Inv["Customer"].ToString());
            if (DTCust.Rows.Count > 0)
                CustName = DTCust.Rows[0]["FirstName"].ToString();

            int CashierID;
            string Cashier = int.TryParse(Inv["Cashier"].ToString(), out CashierID) ? AlnorexGlobleMth.GetCashierName(CashierID) : "";

            LBLInvNo.Text = "Bill No : " + Inv["InvNo"].ToString();
            LBLInvDate.Text = "Date : " + Inv["InvDate"].ToString() + " " + Inv["InvTime"].ToString();
            LBLCustomer.Text = "Customer : " + CustName;
            LBLCashier.Text = "Cashier : " + Cashier;
            LBLStatus.Text = Inv["InvStatus"].ToString() == "True" ? "Closed Bill" : "Open Bill";
            LBLTotal.Text = "Total : " + Inv["TotalValue"].ToString();
            LBLTax.Text = "Tax : " + Inv["TaxValue"].ToString();
            LBLDiscount.Text = "Discount : " + Inv["DiscountValue"].ToString();
            LBLGratuity.Text = "Gratuity : " + Inv["Gratuity"].ToString();
            LBLGrandTotal.Text = "Grand Total : " + Inv["GrandTotal"].ToString();
            LBLTendered.Text = "Tendered : " + Inv["Tendered"].ToString() + "   Returned : " + Inv["Returned"].ToString();

            DataTable DTItems = new DataTable();
            DTItems.Columns.Add("Item");
            DTItems.Columns.Add("Qty");
            DTItems.Columns.Add("Unit Price");
            DTItems.Columns.Add("Total");
            DataTable DTDetails = InvDetails.GetCeTable("SELECT * FROM InvoiceDetails WHERE InvID=@p0", InvID);
            foreach (DataRow Line in DTDetails.Rows)
            {
                // Lines without a stock item (ItemID 0) carry their own name, as on the printed bill.
                string ItemName = Line["ItemName"].ToString();
                DataTable DTItem = InvDetails.GetCeTable("SELECT Name FROM Item WHERE ID=@p0", Line["ItemID"].ToString());
                if (DTItem.Rows.Count > 0)
                    ItemName = DTItem.Rows[0]["Name"].ToString();
                DTItems.Rows.Add(ItemName, Line["Qty"].ToString(), Line["UnitValue"].ToString(), Line["TotalValue"].ToString());
            }
            GVItems.DataSource = DTItems;

            DataTable DTPay = new DataTable();
            DTPay.Columns.Add("Pay Type");
            DTPay.Columns.Add("Card Type");
            DTPay.Columns.Add("Card No");
            DTPay.Columns.Add("Amount");
            DTPay.Columns.Add("Auth Code");
            foreach (DataRow Pay in InvDetails.GetCeTable("SELECT * FROM InvPayment WHERE InvID=@p0", InvID).Rows)
                DTPay.Rows.Add(Pay["PayType"].ToString(), "", "", "", "");
            foreach (DataRow Card in InvDetails.GetCeTable("SELECT * FROM InvoiceDigitalPayment WHERE InvID=@p0", Inv["InvNo"].ToString()).Rows)
                DTPay.Rows.Add("Card", Card["CardType"].ToString(), Card["AcctNo"].ToString(), Card["InvAmt"].ToString(), Card["AuthCode"].ToString());
            GVPayments.DataSource = DTPay;
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        #region Designer
        private Label LBLInvNo;
        private Label LBLInvDate;
        private Label LBLCustomer;
        private Label LBLCashier;
        private Label LBLStatus;
        private Label LBLTotal;
        private Label LBLTax;
        private Label LBLDiscount;
        private Label LBLGratuity;
        private Label LBLGrandTotal;
        private Label LBLTendered;
        private DataGridView GVItems;
        private DataGridView GVPayments;

        private Label NewLabel(string name, int x, int y, int width)
        {
            Label label = FormControls.NewLabel(this, name, "", x, y, width);
            label.Font = new Font("Arial", 9.75F, FontStyle.Bold);
            return label;
        }

        private DataGridView NewGrid(string name, int y, int height)
        {
            DataGridView grid = FormControls.NewGrid(this, name, y, 576, height);
            grid.ReadOnly = true;
            return grid;
        }

        private void InitializeComponent()
        {
            this.SuspendLayout();
            NewTitle(this, "View Bill");
            this.LBLInvNo = NewLabel("LBLInvNo", 12, 40, 280);
            this.LBLInvDate = NewLabel("LBLInvDate", 300, 40, 288);
            this.LBLCustomer = NewLabel("LBLCustomer", 12, 62, 280);
            this.LBLCashier = NewLabel("LBLCashier", 300, 62, 288);
            this.LBLStatus = NewLabel("LBLStatus", 12, 84, 280);
            this.GVItems = NewGrid("GVItems", 110, 180);
            this.LBLTotal = NewLabel("LBLTotal", 12, 298, 190);
            this.LBLTax = NewLabel("LBLTax", 205, 298, 190);
            this.LBLDiscount = NewLabel("LBLDiscount", 398, 298, 190);
            this.LBLGratuity = NewLabel("LBLGratuity", 12, 320, 190);
            this.LBLGrandTotal = NewLabel("LBLGrandTotal", 205, 320, 190);
            this.LBLTendered = NewLabel("LBLTendered", 12, 342, 576);
            this.GVPayments = NewGrid("GVPayments", 368, 110);
            NewButton(this, "btnClose", "Close", 493, 488, 95, new EventHandler(this.btnClose_Click));
            // 
            // ViewInv
            // 
            this.BackColor = Color.FromArgb(0, 188, 212);
            this.ClientSize = new Size(600, 528);
            this.FormBorderStyle = FormBorderStyle.FixedToolWindow;
            this.Name = "ViewInv";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "ViewInv";
            this.Load += new EventHandler(this.ViewInv_Load);
            this.ResumeLayout(false);
        }
        #endregion
    }
}
