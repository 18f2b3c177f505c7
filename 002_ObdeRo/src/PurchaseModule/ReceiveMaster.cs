using System.Data;

namespace ObdeRo.PurchaseModule
{
    /// <summary>
    /// Typed DataSet behind the goods-receipt report (ReceivePrints). Rows are added by position
    /// as text, so the table order and the column order below are fixed.
    /// </summary>
    public class ReceiveMaster : DataSet
    {
        public ReceiveMaster()
        {
            this.DataSetName = "ReceiveMaster";
            AddTable("CompanyDetails", "ImagePath", "CompanyName", "Address1", "Address2", "City", "State", "Phone", "Country", "ZipCode", "TINNo");
            AddTable("SupplierDetails", "Name", "Address1", "Address2", "City", "State", "Phone", "ZipCode");
            AddTable("BusinessLocationDetails", "Name", "Address1", "Address2", "City", "State", "Phone", "ZipCode");
            AddTable("ReceiveMasterDetails", "ID", "OrgID", "RecItemCode", "BusinessLocation", "RecItemDate", "RecOnDate", "RecViaPO", "PONumber", "Supplier", "SupplierInvoiceNo", "PaymentTerm", "SupplierInvoiceDate", "Godown", "ReceivingEmp", "NumberOfPackages");
            AddTable("ReceiveProductsDetails", "Barcode", "Name", "CSQty", "BTLSQty");
        }

        private void AddTable(string name, params string[] columns)
        {
            DataTable table = new DataTable(name);
            foreach (string column in columns)
                table.Columns.Add(column, typeof(string));
            this.Tables.Add(table);
        }
    }
}
