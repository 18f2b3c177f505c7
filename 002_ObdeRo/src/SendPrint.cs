using System;
using System.Data;

namespace ObdeRo
{
    /// <summary>
    /// Typed DataSet behind RDLCReports\InvSendPrint.rdlc (DataSet1..DataSet5). The tables are
    /// found by name and by position, and filled by position, so the order of tables and columns
    /// is fixed.
    /// </summary>
    public class SendPrint : DataSet
    {
        public SendPrint()
        {
            DataSetName = "SendPrint";
            AddTable("CompanyDetails", "ImagePath", "CompanyName", "Address1", "Address2", "City", "State", "MobileNo", "Country", "ZipCode", "TINNo");
            AddTable("InvoicePrint", "CustomerName", "Cashier", "InvDate", "InvNo", "TotalValue", "GrandTotal", "TaxValue", "DiscountValue", "Gratuity", "InvTime", "InvTranType", "Tendered", "Returned", "PayMode");
            AddTable("InvoiceDetails", "ItemName", "Qty", "UnitValue", "TotalValue");
            Tables.Add("QRCode").Columns.Add("QRCode", typeof(byte[]));
            AddTable("CardData", "InvAmt", "CardType", "CardNo", "ExpDate", "CardHolderName", "RefNo", "GCBalance", "TranType", "PayType", "AuthCode");
        }

        private void AddTable(string name, params string[] columns)
        {
            DataTable table = Tables.Add(name);
            foreach (string column in columns)
                table.Columns.Add(column, typeof(string));
        }
    }
}
