using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;
using static ObdeRo.App_Code.FormControls;

namespace ObdeRo.PurchaseModule
{
    /// <summary>
    /// Purchase Receive: goods come in from a supplier, directly or against a purchase order.
    /// Submit writes ReceiveMaster and ReceiveProducts, raises QuickStock by the received quantity
    /// (CSQty; BTLSQty is kept with the line) and writes a StockLedger row per line, then shows the
    /// receipt (ReceivePrints) for the new record through SessionVariables.ReceiveNo.
    /// </summary>
    public class ReceiveItem : Form
    {
        private int OrgID;
        private DataTable TempDT = new DataTable();

        public ReceiveItem()
        {
            InitializeComponent();
        }

        private void ReceiveItem_Load(object sender, EventArgs e)
        {
            OrgID = POMaster.SessionOrgID();
            CreateDTTable();
            LoadReceiveFormBasic();
            BindGVReceiveItems();
        }

        private void CreateDTTable()
        {
            TempDT = new DataTable();
            TempDT.Columns.Add("ID", typeof(int));
            TempDT.Columns.Add("Barcode", typeof(string));
            TempDT.Columns.Add("ItemName", typeof(string));
            TempDT.Columns.Add("CSQty", typeof(string));
            TempDT.Columns.Add("BTLSQty", typeof(string));
        }

        #region Master Details
        private void LoadReceiveFormBasic()
        {
            POMaster.BindLocationsAndSuppliers(DDLBusinessLocation, DDLSupplier, OrgID);
            BindLocationLists();
            LBLRecItemCode.Text = NextRecItemCode();
            LBLDate.Text = DateTime.Now.ToString("MM/dd/yyyy");
        }

        private void BindLocationLists()
        {
            string Location = Convert.ToString(DDLBusinessLocation.SelectedValue);
            DDLGodown.DataSource = InvDetails.GetCeTable("SELECT * FROM Godown WHERE BusinessLocationID=@p0", Location);
            DDLGodown.DisplayMember = "Name";
            DDLGodown.ValueMember = "ID";

            DDLPONumber.DataSource = InvDetails.GetCeTable("SELECT ID, PONumber FROM POMaster WHERE BusinessLocation=@p0 ORDER BY ID DESC", Location);
            DDLPONumber.DisplayMember = "PONumber";
            DDLPONumber.ValueMember = "ID";
        }

        private void DDLBusinessLocation_SelectionChangeCommitted(object sender, EventArgs e)
        {
            BindLocationLists();
        }

        private string NextRecItemCode()
        {
            return POMaster.NextCode("RI", "SELECT RecItemCode FROM ReceiveMaster ORDER BY ID DESC");
        }

        private void CBRecViaPO_CheckedChanged(object sender, EventArgs e)
        {
            DDLPONumber.Enabled = CBRecViaPO.Checked;
            btnLoadPO.Enabled = CBRecViaPO.Checked;
        }

        /// <summary>
        /// Fills the lines from the chosen purchase order: its supplier and godown, and each
        /// ordered quantity as the received quantity.
        /// </summary>
        private void btnLoadPO_Click(object sender, EventArgs e)
        {
            if (DDLPONumber.SelectedValue == null)
                return;
            string POID = Convert.ToString(DDLPONumber.SelectedValue);
            DataTable DTPO = InvDetails.GetCeTable("SELECT * FROM POMaster WHERE ID=@p0", POID);
            if (DTPO.Rows.Count == 0)
                return;
            SelectValue(DDLSupplier, DTPO.Rows[0]["Supplier"]);
            SelectValue(DDLGodown, DTPO.Rows[0]["Godown"]);

            CreateDTTable();
            foreach (DataRow Line in InvDetails.GetCeTable("SELECT * FROM POProducts WHERE MID=@p0", POID).Rows)
            {
                DataTable DTItem = InvDetails.GetCeTable("SELECT * FROM Item WHERE ID=@p0", Line["PID"].ToString());
                if (DTItem.Rows.Count > 0)
                    TempDT.Rows.Add(Convert.ToInt32(Line["PID"]), DTItem.Rows[0]["Barcode"].ToString(), DTItem.Rows[0]["Name"].ToString(),
                                    Convert.ToDecimal(Line["Quantity"]).ToString("0.00"), "0.00");
            }
            BindGVReceiveItems();
        }

        /// <summary>
        /// Picks the list entry whose value reads the same: the IDs of a list and the ID columns
        /// that point at them can come back as different integer types.
        /// </summary>
        private static void SelectValue(ComboBox Combo, object Value)
        {
            foreach (DataRowView Row in Combo.Items)
            {
                if (Row[Combo.ValueMember].ToString() == Value.ToString())
                {
                    Combo.SelectedItem = Row;
                    return;
                }
            }
        }
        #endregion

        #region Items
        private void TBBarcode_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return && TBBarcode.Text.Trim() != "")
            {
                ProductSelect(TBBarcode.Text.Trim());
                TBBarcode.Text = string.Empty;
                TBBarcode.Focus();
            }
        }

        private void ProductSelect(string Barcode)
        {
            DataTable DTItem = InvDetails.GetCeTable("SELECT * FROM Item WHERE Barcode=@p0", Barcode);
            if (DTItem.Rows.Count == 0)
            {
                MessageBox.Show("Item Not Found....");
                return;
            }
            int ItemID = Convert.ToInt32(DTItem.Rows[0]["ID"]);
            if (TempDT.Select("ID=" + ItemID).Length == 0)
                TempDT.Rows.Add(ItemID, DTItem.Rows[0]["Barcode"].ToString(), DTItem.Rows[0]["Name"].ToString(), "1.00", "0.00");
            BindGVReceiveItems();
        }

        private void BindGVReceiveItems()
        {
            GVReceiveItems.DataSource = TempDT;
            if (GVReceiveItems.Columns.Count > 0)
            {
                GVReceiveItems.Columns["ID"].Visible = false;
                foreach (DataGridViewColumn Col in GVReceiveItems.Columns)
                    Col.ReadOnly = Col.Name != "CSQty" && Col.Name != "BTLSQty";
            }
            decimal TotalQty = 0;
            foreach (DataRow Row in TempDT.Rows)
                TotalQty += Convert.ToDecimal(Row["CSQty"]);
            LBLTotalQty.Text = TotalQty.ToString("0.00");
        }

        private void GVReceiveItems_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0)
                return;
            string Column = GVReceiveItems.Columns[e.ColumnIndex].Name;
            if (Column != "CSQty" && Column != "BTLSQty")
                return;
            decimal Qty;
            if (!decimal.TryParse(TempDT.Rows[e.RowIndex][Column].ToString(), out Qty))
                Qty = 0;
            TempDT.Rows[e.RowIndex][Column] = Qty.ToString("0.00");
            BindGVReceiveItems();
        }
        #endregion

        #region Submit
        private void btnSave_Click(object sender, EventArgs e)
        {
            if (TempDT.Rows.Count == 0)
            {
                MessageBox.Show("Add Items To Receive....");
                return;
            }
            int MID = SubmitReceiveRecord();
            if (MID > 0)
            {
                ClearRecord();
                SessionVariables.ReceiveNo = MID.ToString();
                ReceivePrints ObjPrint = new ReceivePrints();
                ObjPrint.ShowDialog();
            }
            else
                AlnorexGlobleMth.ShowAlertBox("Error", "Receive Entry Not Saved....");
        }

        private int SubmitReceiveRecord()
        {
            string RecItemCode = LBLRecItemCode.Text;
            string Godown = Convert.ToString(DDLGodown.SelectedValue);
            string PONumber = CBRecViaPO.Checked && DDLPONumber.SelectedValue != null ? DDLPONumber.Text : "";

            int iRE = InvDetails.ExecuteCe("INSERT INTO ReceiveMaster (OrgID,BusinessLocation,RecItemCode,RecItemDate,RecOnDate,RecViaPO,PONumber,Supplier,SupplierInvoiceNo,PaymentTerm,SupplierInvoiceDate,Godown,ReceivingEmp,NumberOfPackages) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13)",
                OrgID, Convert.ToString(DDLBusinessLocation.SelectedValue), RecItemCode, LBLDate.Text,
                DTPRecOnDate.Value.ToString("MM/dd/yyyy"), CBRecViaPO.Checked.ToString(), PONumber,
                Convert.ToString(DDLSupplier.SelectedValue), TBSupplierInvoiceNo.Text, TBPaymentTerm.Text,
                DTPSupplierInvoiceDate.Value.ToString("MM/dd/yyyy"), Godown, SessionVariables.EmpID, TBNoOfPackages.Text);
            if (iRE == 0)
                return 0;

            DataTable DTNew = InvDetails.GetCeTable("SELECT ID FROM ReceiveMaster WHERE RecItemCode=@p0 ORDER BY ID DESC", RecItemCode);
            if (DTNew.Rows.Count == 0)
                return 0;
            int MID = Convert.ToInt32(DTNew.Rows[0][0]);

            foreach (DataRow Row in TempDT.Rows)
            {
                decimal CSQty = Convert.ToDecimal(Row["CSQty"]);
                int iRP = InvDetails.ExecuteCe("INSERT INTO ReceiveProducts (MID,PID,CSQty,BTLSQty) VALUES (@p0,@p1,@p2,@p3)",
                    MID, Row["ID"], CSQty, Convert.ToDecimal(Row["BTLSQty"]));
                if (iRP == 0)
                    continue;

                DataTable DTStock = InvDetails.GetCeTable("SELECT ID FROM QuickStock WHERE ItemID=@p0 AND GodownNumber=@p1", Row["ID"], Godown);
                if (DTStock.Rows.Count > 0)
                    InvDetails.ExecuteCe("UPDATE QuickStock SET Quantity=Quantity+@p0 WHERE ItemID=@p1 AND GodownNumber=@p2", CSQty, Row["ID"], Godown);
                else
                    InvDetails.ExecuteCe("INSERT INTO QuickStock (ItemID,GodownNumber,Quantity) VALUES (@p0,@p1,@p2)", Row["ID"], Godown, CSQty);

                InvDetails.ExecuteCe("INSERT INTO StockLedger (Godown,ProductID,Date,TransactionStockIn,TransactionStockOut,Narration,DocumentType,DocumentNo,Status) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8)",
                    Godown, Row["ID"], LBLDate.Text, CSQty, 0m, "Receiving Stock", "Receiving", RecItemCode, true);
            }
            return MID;
        }

        private void ClearRecord()
        {
            CreateDTTable();
            BindGVReceiveItems();
            CBRecViaPO.Checked = false;
            TBSupplierInvoiceNo.Text = "";
            TBPaymentTerm.Text = "";
            TBNoOfPackages.Text = "";
            LBLRecItemCode.Text = NextRecItemCode();
            LBLDate.Text = DateTime.Now.ToString("MM/dd/yyyy");
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            ClearRecord();
        }

        private void pictureBoxCloseForm_Click(object sender, EventArgs e)
        {
            this.Close();
        }
        #endregion

        #region Designer
        private ComboBox DDLBusinessLocation;
        private Label LBLRecItemCode;
        private Label LBLDate;
        private CheckBox CBRecViaPO;
        private ComboBox DDLPONumber;
        private Button btnLoadPO;
        private ComboBox DDLSupplier;
        private TextBox TBSupplierInvoiceNo;
        private DateTimePicker DTPSupplierInvoiceDate;
        private DateTimePicker DTPRecOnDate;
        private TextBox TBPaymentTerm;
        private ComboBox DDLGodown;
        private TextBox TBNoOfPackages;
        private TextBox TBBarcode;
        private DataGridView GVReceiveItems;
        private Label LBLTotalQty;
        private Button btnSave;
        private Button btnCancel;

        private void InitializeComponent()
        {
            this.SuspendLayout();
            NewTitle(this, "Purchase Receive");
            NewButton(this, "pictureBoxCloseForm", "X", 858, 6, 30, new EventHandler(this.pictureBoxCloseForm_Click));
            NewLabel(this, "label1", "Business Location", 12, 45, 125);
            this.DDLBusinessLocation = NewCombo(this, "DDLBusinessLocation", 140, 43, 180);
            this.DDLBusinessLocation.SelectionChangeCommitted += new EventHandler(this.DDLBusinessLocation_SelectionChangeCommitted);
            NewLabel(this, "label2", "Receive No", 330, 45, 90);
            this.LBLRecItemCode = NewLabel(this, "LBLRecItemCode", "", 425, 45, 120);
            NewLabel(this, "label3", "Date", 600, 45, 50);
            this.LBLDate = NewLabel(this, "LBLDate", "", 655, 45, 120);
            this.CBRecViaPO = new CheckBox();
            this.CBRecViaPO.Name = "CBRecViaPO";
            this.CBRecViaPO.Text = "Receive Via PO";
            this.CBRecViaPO.ForeColor = Color.White;
            this.CBRecViaPO.Location = new Point(12, 75);
            this.CBRecViaPO.Size = new Size(125, 20);
            this.CBRecViaPO.CheckedChanged += new EventHandler(this.CBRecViaPO_CheckedChanged);
            this.Controls.Add(this.CBRecViaPO);
            this.DDLPONumber = NewCombo(this, "DDLPONumber", 140, 73, 180);
            this.DDLPONumber.Enabled = false;
            this.btnLoadPO = NewButton(this, "btnLoadPO", "Load PO Items", 330, 70, 130, new EventHandler(this.btnLoadPO_Click));
            this.btnLoadPO.Enabled = false;
            NewLabel(this, "label4", "Supplier", 12, 105, 125);
            this.DDLSupplier = NewCombo(this, "DDLSupplier", 140, 103, 180);
            NewLabel(this, "label5", "Supplier Inv. No", 330, 105, 120);
            this.TBSupplierInvoiceNo = NewText(this, "TBSupplierInvoiceNo", 455, 103, 140);
            NewLabel(this, "label6", "Supplier Inv. Date", 610, 105, 125);
            this.DTPSupplierInvoiceDate = NewDate(this, "DTPSupplierInvoiceDate", 740, 103, 148);
            NewLabel(this, "label7", "Godown", 12, 135, 125);
            this.DDLGodown = NewCombo(this, "DDLGodown", 140, 133, 180);
            NewLabel(this, "label8", "Payment Term", 330, 135, 120);
            this.TBPaymentTerm = NewText(this, "TBPaymentTerm", 455, 133, 140);
            NewLabel(this, "label9", "Received On", 610, 135, 125);
            this.DTPRecOnDate = NewDate(this, "DTPRecOnDate", 740, 133, 148);
            NewLabel(this, "label10", "No Of Packages", 12, 165, 125);
            this.TBNoOfPackages = NewText(this, "TBNoOfPackages", 140, 163, 180);
            NewLabel(this, "label11", "Barcode", 330, 165, 120);
            this.TBBarcode = NewText(this, "TBBarcode", 455, 163, 140);
            this.TBBarcode.KeyDown += new KeyEventHandler(this.TBBarcode_KeyDown);
            this.GVReceiveItems = NewGrid(this, "GVReceiveItems", 195, 876, 230);
            this.GVReceiveItems.CellValueChanged += new DataGridViewCellEventHandler(this.GVReceiveItems_CellValueChanged);
            NewLabel(this, "label12", "Total Qty", 12, 440, 80);
            this.LBLTotalQty = NewLabel(this, "LBLTotalQty", "0.00", 95, 440, 100);
            this.btnSave = NewButton(this, "btnSave", "Submit", 688, 435, 95, new EventHandler(this.btnSave_Click));
            this.btnCancel = NewButton(this, "btnCancel", "Cancel", 793, 435, 95, new EventHandler(this.btnCancel_Click));
            // 
            // ReceiveItem
            // 
            this.BackColor = Color.FromArgb(64, 64, 64);
            this.ClientSize = new Size(900, 475);
            this.FormBorderStyle = FormBorderStyle.None;
            this.Name = "ReceiveItem";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "ReceiveItem";
            this.Load += new EventHandler(this.ReceiveItem_Load);
            this.ResumeLayout(false);
        }
        #endregion
    }
}
