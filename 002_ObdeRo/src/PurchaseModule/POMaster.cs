using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using ObdeRo.App_Code;
using static ObdeRo.App_Code.FormControls;

namespace ObdeRo.PurchaseModule
{
    /// <summary>
    /// Purchase Order screen. Items are picked by category in POByCategory, whose Submit hands the
    /// chosen IDs and quantities back through its static SelectedIDs/SelectedQtys; Submit here
    /// saves the order to POMaster and its lines to POProducts.
    /// </summary>
    public class POMaster : Form
    {
        private int OrgID;
        private DataTable TempDT = new DataTable();

        public POMaster()
        {
            InitializeComponent();
        }

        private void POMaster_Load(object sender, EventArgs e)
        {
            OrgID = SessionOrgID();
            CreateDTTable();
            LoadPOFormBasic();
            LoadPORecords();
        }

        private void CreateDTTable()
        {
            TempDT = new DataTable();
            TempDT.Columns.Add("ID", typeof(int));
            TempDT.Columns.Add("Barcode", typeof(string));
            TempDT.Columns.Add("ItemName", typeof(string));
            TempDT.Columns.Add("Quantity", typeof(string));
            TempDT.Columns.Add("UnitPrice", typeof(string));
            TempDT.Columns.Add("SubTotal", typeof(string));
        }

        #region Master Details
        /// <summary>The session's company as a number, 0 when none is set (POMaster, ReceiveItem).</summary>
        internal static int SessionOrgID()
        {
            return SessionVariables.OrgID != null && SessionVariables.OrgID != "" ? Convert.ToInt32(SessionVariables.OrgID) : 0;
        }

        /// <summary>
        /// Fills the business location and supplier lists with those of the company (all of them
        /// when OrgID is 0).
        /// </summary>
        internal static void BindLocationsAndSuppliers(ComboBox DDLBusinessLocation, ComboBox DDLSupplier, int OrgID)
        {
            DataTable DTBL = OrgID == 0 ? InvDetails.GetCeTable("SELECT * FROM BusinessLocation")
                                        : InvDetails.GetCeTable("SELECT * FROM BusinessLocation WHERE CompanyID=@p0", OrgID);
            DDLBusinessLocation.DataSource = DTBL;
            DDLBusinessLocation.DisplayMember = "BusinessLocationName";
            DDLBusinessLocation.ValueMember = "ID";

            DataTable DTSup = OrgID == 0 ? InvDetails.GetCeTable("SELECT * FROM Supplier")
                                         : InvDetails.GetCeTable("SELECT * FROM Supplier WHERE OrgID=@p0", OrgID);
            DDLSupplier.DataSource = DTSup;
            DDLSupplier.DisplayMember = "Name";
            DDLSupplier.ValueMember = "ID";
        }

        private void LoadPOFormBasic()
        {
            BindLocationsAndSuppliers(DDLBusinessLocation, DDLSupplier, OrgID);
            BindGodown();
            LBLPONumber.Text = NextPONumber();
            LBLDate.Text = DateTime.Now.ToString("MM/dd/yyyy");
        }

        private void BindGodown()
        {
            DataTable DTGod = InvDetails.GetCeTable("SELECT * FROM Godown WHERE BusinessLocationID=@p0", Convert.ToString(DDLBusinessLocation.SelectedValue));
            DDLGodown.DataSource = DTGod;
            DDLGodown.DisplayMember = "Name";
            DDLGodown.ValueMember = "ID";
        }

        private void DDLBusinessLocation_SelectionChangeCommitted(object sender, EventArgs e)
        {
            BindGodown();
        }

        private string NextPONumber()
        {
            return NextCode("PO", "SELECT PONumber FROM POMaster ORDER BY ID DESC");
        }

        /// <summary>
        /// The 2-letter prefix and five digits, one more than the number of the newest code that
        /// LastQry reads first (prefix and "00001" when there is none).
        /// </summary>
        internal static string NextCode(string Prefix, string LastQry)
        {
            int iCode = 1;
            DataTable DTLast = InvDetails.GetCeTable(LastQry);
            if (DTLast.Rows.Count > 0)
            {
                string Last = DTLast.Rows[0][0].ToString();
                int iLast;
                if (Last.Length > 2 && int.TryParse(Last.Substring(2), out iLast))
                    iCode = iLast + 1;
            }
            return Prefix + iCode.ToString("00000");
        }

        private void LoadPORecords()
        {
            DataTable DTResult = new DataTable();
            DTResult.Columns.Add("ID");
            DTResult.Columns.Add("PO Number");
            DTResult.Columns.Add("PO Date");
            DTResult.Columns.Add("Supplier");
            DTResult.Columns.Add("Total Qty");
            DTResult.Columns.Add("Total Amount");

            DataTable DTPO = OrgID == 0 ? InvDetails.GetCeTable("SELECT * FROM POMaster ORDER BY ID DESC")
                                        : InvDetails.GetCeTable("SELECT * FROM POMaster WHERE OrgID=@p0 ORDER BY ID DESC", OrgID);
            foreach (DataRow PO in DTPO.Rows)
            {
                string SupplierName = "";
                DataTable DTSup = InvDetails.GetCeTable("SELECT Name FROM Supplier WHERE ID=@p0", PO["Supplier"].ToString());
                if (DTSup.Rows.Count > 0)
                    SupplierName = DTSup.Rows[0]["Name"].ToString();
                DTResult.Rows.Add(PO["ID"].ToString(), PO["PONumber"].ToString(), PO["PODate"].ToString(), SupplierName,
                                  PO["TotalQty"].ToString(), PO["TotalAmount"].ToString());
            }
            GVPOMaster.DataSource = DTResult;
            if (GVPOMaster.Columns.Count > 0)
                GVPOMaster.Columns[0].Visible = false;
        }
        #endregion

        #region Items
        private void btnByCategory_Click(object sender, EventArgs e)
        {
            POByCategory ObjPOByCat = new POByCategory(this);
            ObjPOByCat.UpdateEventHandler += new POByCategory.updatedelegate(RefreshPOItems);
            ObjPOByCat.ShowDialog();
        }

        /// <summary>
        /// Reads the comma-terminated lists that POByCategory fills ("5,9," with "2.00,1.00,") and
        /// empties them, since that form only ever appends to them. An item already in the order
        /// takes the new quantity.
        /// </summary>
        private void RefreshPOItems(object sender, POByCategory.UpdateEventArgs Args)
        {
            string[] IDs = POByCategory.SelectedIDs.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
            string[] Qtys = POByCategory.SelectedQtys.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
            POByCategory.SelectedIDs = "";
            POByCategory.SelectedQtys = "";

            for (int i = 0; i < IDs.Length && i < Qtys.Length; i++)
            {
                DataTable DTItem = InvDetails.GetCeTable("SELECT * FROM Item WHERE ID=@p0", IDs[i]);
                if (DTItem.Rows.Count == 0)
                    continue;
                string UnitPrice = "0.00";
                DataTable DTPrice = InvDetails.GetCeTable("SELECT BasicOriginalPrice FROM ItemPrice WHERE ItemId=@p0", IDs[i]);
                if (DTPrice.Rows.Count > 0 && DTPrice.Rows[0][0].ToString() != "")
                    UnitPrice = Convert.ToDecimal(DTPrice.Rows[0][0]).ToString("0.00");

                DataRow[] Existing = TempDT.Select("ID=" + Convert.ToInt32(IDs[i]));
                DataRow Row = Existing.Length > 0 ? Existing[0] : TempDT.Rows.Add(Convert.ToInt32(IDs[i]), DTItem.Rows[0]["Barcode"].ToString(), DTItem.Rows[0]["Name"].ToString());
                Row["Quantity"] = Convert.ToDecimal(Qtys[i], CultureInfo.InvariantCulture).ToString("0.00");
                Row["UnitPrice"] = UnitPrice;
                Row["SubTotal"] = (Convert.ToDecimal(Row["Quantity"]) * Convert.ToDecimal(UnitPrice)).ToString("0.00");
            }
            BindGVPOItems();
        }

        private void BindGVPOItems()
        {
            GVPOItems.DataSource = TempDT;
            if (GVPOItems.Columns.Count > 0)
            {
                GVPOItems.Columns["ID"].Visible = false;
                foreach (DataGridViewColumn Col in GVPOItems.Columns)
                    Col.ReadOnly = Col.Name != "Quantity";
            }
            decimal TotalQty = 0, TotalAmt = 0;
            foreach (DataRow Row in TempDT.Rows)
            {
                TotalQty += Convert.ToDecimal(Row["Quantity"]);
                TotalAmt += Convert.ToDecimal(Row["SubTotal"]);
            }
            LBLTotalQty.Text = TotalQty.ToString("0.00");
            LBLTotAmount.Text = TotalAmt.ToString("0.00");
        }

        private void GVPOItems_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0 || GVPOItems.Columns[e.ColumnIndex].Name != "Quantity")
                return;
            DataRow Row = TempDT.Rows[e.RowIndex];
            decimal Qty;
            if (!decimal.TryParse(Row["Quantity"].ToString(), out Qty))
                Qty = 0;
            Row["Quantity"] = Qty.ToString("0.00");
            Row["SubTotal"] = (Qty * Convert.ToDecimal(Row["UnitPrice"])).ToString("0.00");
            BindGVPOItems();
        }
        #endregion

        #region Submit
        private void btnSave_Click(object sender, EventArgs e)
        {
            if (TempDT.Rows.Count == 0)
            {
                MessageBox.Show("Select Items For The Purchase Order....");
                return;
            }
            int MID = SubmitPORecord();
            if (MID > 0)
            {
                AlnorexGlobleMth.ShowAlertBox("Success", "Purchase Order " + LBLPONumber.Text + " Saved Successfully....");
                ClearRecord();
                LoadPORecords();
            }
            else
                AlnorexGlobleMth.ShowAlertBox("Error", "Purchase Order Not Saved....");
        }

        private int SubmitPORecord()
        {
            int iRE = InvDetails.ExecuteCe("INSERT INTO POMaster (OrgID,BusinessLocation,PONumber,PODate,Supplier,Godown,Notes,TotalQty,TotalAmount,CreatedBy) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9)",
                OrgID, Convert.ToString(DDLBusinessLocation.SelectedValue), LBLPONumber.Text, LBLDate.Text,
                Convert.ToString(DDLSupplier.SelectedValue), Convert.ToString(DDLGodown.SelectedValue), TBNotes.Text,
                Convert.ToDecimal(LBLTotalQty.Text), Convert.ToDecimal(LBLTotAmount.Text), SessionVariables.EmpID);
            if (iRE == 0)
                return 0;

            DataTable DTNew = InvDetails.GetCeTable("SELECT ID FROM POMaster WHERE PONumber=@p0 ORDER BY ID DESC", LBLPONumber.Text);
            if (DTNew.Rows.Count == 0)
                return 0;
            int MID = Convert.ToInt32(DTNew.Rows[0][0]);

            foreach (DataRow Row in TempDT.Rows)
            {
                InvDetails.ExecuteCe("INSERT INTO POProducts (MID,PID,Quantity,UnitPrice,SubTotal) VALUES (@p0,@p1,@p2,@p3,@p4)",
                    MID, Row["ID"], Convert.ToDecimal(Row["Quantity"]), Convert.ToDecimal(Row["UnitPrice"]), Convert.ToDecimal(Row["SubTotal"]));
            }
            return MID;
        }

        private void ClearRecord()
        {
            CreateDTTable();
            BindGVPOItems();
            TBNotes.Text = "";
            LBLPONumber.Text = NextPONumber();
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
        private ComboBox DDLSupplier;
        private ComboBox DDLGodown;
        private Label LBLPONumber;
        private Label LBLDate;
        private TextBox TBNotes;
        private Button btnByCategory;
        private DataGridView GVPOItems;
        private Label LBLTotalQty;
        private Label LBLTotAmount;
        private Button btnSave;
        private Button btnCancel;
        private DataGridView GVPOMaster;

        private void InitializeComponent()
        {
            this.SuspendLayout();
            NewTitle(this, "Purchase Order");
            NewButton(this, "pictureBoxCloseForm", "X", 858, 6, 30, new EventHandler(this.pictureBoxCloseForm_Click));
            NewLabel(this, "label1", "Business Location", 12, 45, 130);
            this.DDLBusinessLocation = NewCombo(this, "DDLBusinessLocation", 145, 43, 200);
            this.DDLBusinessLocation.SelectionChangeCommitted += new EventHandler(this.DDLBusinessLocation_SelectionChangeCommitted);
            NewLabel(this, "label2", "PO Number", 360, 45, 90);
            this.LBLPONumber = NewLabel(this, "LBLPONumber", "", 455, 45, 120);
            NewLabel(this, "label3", "Date", 600, 45, 50);
            this.LBLDate = NewLabel(this, "LBLDate", "", 655, 45, 120);
            NewLabel(this, "label4", "Supplier", 12, 75, 130);
            this.DDLSupplier = NewCombo(this, "DDLSupplier", 145, 73, 200);
            NewLabel(this, "label5", "Godown", 360, 75, 90);
            this.DDLGodown = NewCombo(this, "DDLGodown", 455, 73, 200);
            NewLabel(this, "label6", "Notes", 12, 105, 130);
            this.TBNotes = NewText(this, "TBNotes", 145, 103, 510);
            this.btnByCategory = NewButton(this, "btnByCategory", "Select Items By Category", 680, 100, 208, new EventHandler(this.btnByCategory_Click));
            this.GVPOItems = NewGrid(this, "GVPOItems", 135, 876, 200);
            this.GVPOItems.CellValueChanged += new DataGridViewCellEventHandler(this.GVPOItems_CellValueChanged);
            NewLabel(this, "label7", "Total Qty", 12, 345, 80);
            this.LBLTotalQty = NewLabel(this, "LBLTotalQty", "0.00", 95, 345, 100);
            NewLabel(this, "label8", "Total Amount", 210, 345, 100);
            this.LBLTotAmount = NewLabel(this, "LBLTotAmount", "0.00", 315, 345, 100);
            this.btnSave = NewButton(this, "btnSave", "Submit", 688, 340, 95, new EventHandler(this.btnSave_Click));
            this.btnCancel = NewButton(this, "btnCancel", "Cancel", 793, 340, 95, new EventHandler(this.btnCancel_Click));
            this.GVPOMaster = NewGrid(this, "GVPOMaster", 380, 876, 160);
            this.GVPOMaster.ReadOnly = true;
            // 
            // POMaster
            // 
            this.BackColor = Color.FromArgb(64, 64, 64);
            this.ClientSize = new Size(900, 552);
            this.FormBorderStyle = FormBorderStyle.None;
            this.Name = "POMaster";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "POMaster";
            this.Load += new EventHandler(this.POMaster_Load);
            this.ResumeLayout(false);
        }
        #endregion
    }
}
