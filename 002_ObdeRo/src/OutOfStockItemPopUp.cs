using System;
using System.Data;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo
{
    /// <summary>
    /// Tells the cashier that the item in DTInvoiceDetails.OutOfStockItem has no stock left; the
    /// cart has already dropped it.
    /// </summary>
    public partial class OutOfStockItemPopUp : Form
    {
        public OutOfStockItemPopUp()
        {
            InitializeComponent();
        }

        private void OutOfStockItemPopUp_Load(object sender, EventArgs e)
        {
            DataTable DT = InvDetails.GetCeTable("SELECT Name FROM Item WHERE ID=@p0", DTInvoiceDetails.OutOfStockItem);
            string Name = DT.Rows.Count > 0 ? DT.Rows[0]["Name"].ToString() : DTInvoiceDetails.OutOfStockItem;
            LBLMessage.Text = Name + " is out of stock.";
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            this.Close();
        }
    }
}
