/*
 * Runs a purchase-return screen: it lists saved returns from PurReturnMaster, lets the user build
 * a return's line items, and writes the return, its product rows, stock changes and ledger entries
 * back through SQLCEHelper. Line items are held as text in the in-memory table TempDT. They enter
 * it from a barcode, name or search-code lookup, from a chosen receipt, or from a saved return
 * being edited, and each change is followed by rebinding the inner grid and recomputing the totals
 * labels. The Save button's text, "Submit" or "Update", tells SubmitReturnRecord whether to insert
 * a new return or rewrite the one whose ID sits in the hidden HFMasterID label. Many methods catch
 * and discard exceptions, so a failed query usually leaves the controls as they were.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using ObdeRo.App_Code;
using System.Drawing.Imaging;
using System.Data.SqlServerCe;
using PaymentEngine;

namespace ObdeRo.PurchaseModule
{
    /// <summary>
    /// Windows Forms screen whose state is spread over its controls, the TempDT line table and the
    /// static organisation fields; handlers pass results to each other through those controls
    /// rather than through parameters.
    /// </summary>
    public class PurchaseReturn : Form
    {
        public PurchaseReturn()
        {
            InitializeComponent();
        }
        /// <summary>
        /// The close image in the top corner acts as the form's close button; nothing is saved
        /// before the form closes.
        /// </summary>
        private void pictureBox1_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Organisation filter taken from the session on Load; 0 means queries that test it run
        /// without an OrgID condition. Being static, it is shared by every instance of the form and
        /// holds whatever the latest Load wrote.
        /// </summary>
        public static int OrgID = 0;

        /// <summary>
        /// Business location read from the session on Load, static like OrgID. Methods that take a
        /// BLID parameter use that parameter, which hides this field inside them.
        /// </summary>
        public static int BLID = 0;

        private DataTable DTReturnMaster;
        private DataTable DTReturnDetails;

        /// <summary>
        /// Scratch table reassigned by LoadReturnRecords and by each Bind method, so its contents
        /// are those of whichever query ran last; a dropdown bound earlier keeps the table object
        /// it was given.
        /// </summary>
        private DataTable DTRecords = new DataTable();
        /// <summary>
        /// Working set of the return's line items, one row per added item; it is the DataSource of
        /// GVPurchaseReturnInner and the source of every saved product row. CreateDTTable replaces
        /// the object, so the grid must be rebound after that.
        /// </summary>
        private DataTable TempDT = new DataTable();
        /// <summary>
        /// Shared 15-slot buffer filled by SelectDTTable; every caller that receives it holds this
        /// same array, so a later SelectDTTable call overwrites what an earlier one returned.
        /// </summary>
        private string[] ItemArray = new string[15];

        /// <summary>
        /// Replaces TempDT with a new empty table of 15 columns, discarding all line items; the
        /// grid still shows the old table until BindGVPurReturnInner rebinds it.
        /// </summary>
        private void CreateDTTable()
        {
            TempDT = new DataTable();
            if (TempDT.Columns.Count == 0)
            {

                // Column order is relied on by position elsewhere: 0 ID, 4 ReturnQty, 8 UnitPrice,
                // 11 TaxPer, 12 TaxAmount and 14 SubTotal are read by index in TotalDetails, the
                // quantity-edit handler and SubmitReturnRecord, so inserting a column here shifts
                // all of them.
                TempDT.Columns.Add("ID", typeof(int));
                TempDT.Columns.Add("Image", typeof(string));
                TempDT.Columns.Add("Barcode", typeof(string));
                TempDT.Columns.Add("ItemName", typeof(string));
                TempDT.Columns.Add("ReturnQty", typeof(string));
                TempDT.Columns.Add("AvStock", typeof(string));
                TempDT.Columns.Add("MaxReturn", typeof(string));
                TempDT.Columns.Add("MeasuringUnit", typeof(string));
                TempDT.Columns.Add("UnitPrice", typeof(string));
                TempDT.Columns.Add("SubTotalBTax", typeof(string));
                TempDT.Columns.Add("TaxName", typeof(string));
                TempDT.Columns.Add("TaxPer", typeof(string));
                TempDT.Columns.Add("TaxAmount", typeof(string));
                TempDT.Columns.Add("UnitPriceATax", typeof(string));
                TempDT.Columns.Add("SubTotal", typeof(string));

            }
        }
        /// <summary>
        /// Appends one row from a 15-element array in TempDT column order. The DataTable converts
        /// slot 0 into the int ID column, so a non-numeric item ID makes Rows.Add throw; there is
        /// no duplicate check, so adding the same item twice gives two rows with one ID.
        /// </summary>
        private void InsertDTTable(string[] ItemArray)
        {
            TempDT.Rows.Add(ItemArray[0], ItemArray[1], ItemArray[2], ItemArray[3], ItemArray[4], ItemArray[5], ItemArray[6], ItemArray[7],
                ItemArray[8], ItemArray[9], ItemArray[10], ItemArray[11], ItemArray[12],
                ItemArray[13], ItemArray[14]);

        }
        /// <summary>
        /// Copies slots 1 to 14 of the row whose ID matches into the shared ItemArray field and
        /// returns that field; slot 0 is not written here. The loop runs from the last row down and
        /// does not stop on a match, so with duplicate IDs the lowest-index row's values are the
        /// ones left. With no match the array keeps what an earlier call put there.
        /// </summary>
        private string[] SelectDTTable(int ID)
        {

            for (int index = TempDT.Rows.Count - 1; index >= 0; index--)
            {
                System.Data.DataRow DRow = TempDT.Rows[index];
                // DRow[0] is unboxed straight to int, which works because CreateDTTable types the
                // ID column as int.
                if ((int)DRow[0] == (int)ID)
                {
                    ItemArray[1] = DRow["Image"].ToString();
                    ItemArray[2] = DRow["Barcode"].ToString();
                    ItemArray[3] = DRow["ItemName"].ToString();
                    ItemArray[4] = DRow["ReturnQty"].ToString();
                    ItemArray[5] = DRow["AvStock"].ToString();
                    ItemArray[6] = DRow["MaxReturn"].ToString();
                    ItemArray[7] = DRow["MeasuringUnit"].ToString();
                    ItemArray[8] = DRow["UnitPrice"].ToString();
                    ItemArray[9] = DRow["SubTotalBTax"].ToString();
                    ItemArray[10] = DRow["TaxName"].ToString();
                    ItemArray[11] = DRow["TaxPer"].ToString();
                    ItemArray[12] = DRow["TaxAmount"].ToString();
                    ItemArray[13] = DRow["UnitPriceATax"].ToString();
                    ItemArray[14] = DRow["SubTotal"].ToString();
                }
            }
            return ItemArray;
        }
        /// <summary>
        /// Writes slots 1 to 14 of the array into every row whose ID equals RecordID, so all
        /// duplicates of an item receive the same values. RecordID is an object unboxed as int, so
        /// the caller must pass a boxed int, not a string.
        /// </summary>
        private void UpdateDTTable(object RecordID, string[] ItemArray)
        {
            for (int index = TempDT.Rows.Count - 1; index >= 0; index--)
            {
                System.Data.DataRow DRow = TempDT.Rows[index];
                if ((int)DRow[0] == (int)RecordID)
                {
                    DRow["Image"] = ItemArray[1].ToString();
                    DRow["Barcode"] = ItemArray[2].ToString();
                    DRow["ItemName"] = ItemArray[3].ToString();
                    DRow["ReturnQty"] = ItemArray[4].ToString();
                    DRow["AvStock"] = ItemArray[5].ToString();
                    DRow["MaxReturn"] = ItemArray[6].ToString();
                    DRow["MeasuringUnit"] = ItemArray[7].ToString();
                    DRow["UnitPrice"] = ItemArray[8].ToString();
                    DRow["SubTotalBTax"] = ItemArray[9].ToString();
                    DRow["TaxName"] = ItemArray[10].ToString();
                    DRow["TaxPer"] = ItemArray[11].ToString();
                    DRow["TaxAmount"] = ItemArray[12].ToString();
                    DRow["UnitPriceATax"] = ItemArray[13].ToString();
                    DRow["SubTotal"] = ItemArray[14].ToString();
                }

            }
        }
        /// <summary>
        /// Removes every row carrying the given ID. Rows still in the Added state leave the
        /// collection as soon as Delete is called, which is why the loop walks from the end;
        /// AcceptChanges then drops rows that had only been marked Deleted, so later loops reading
        /// DRow[0] do not meet a deleted row.
        /// </summary>
        private void DeletDTTable(int ID)
        {
            for (int index = TempDT.Rows.Count - 1; index >= 0; index--)
            {
                System.Data.DataRow DRow = TempDT.Rows[index];
                if ((int)DRow[0] == (int)ID)
                {
                    DRow.Delete();
                }
            }
            TempDT.AcceptChanges();
        }
        private string[] TotalDetails()
        {
            string[] arry = new string[3];

            double Qty = 0;
            double SubTotal = 0;
            double TaxAmt = 0;

            for (int index = TempDT.Rows.Count - 1; index >= 0; index--)
            {
                Qty += Convert.ToDouble(TempDT.Rows[index][4]);
                SubTotal += Convert.ToDouble(TempDT.Rows[index][14]);
                TaxAmt += Convert.ToDouble(TempDT.Rows[index][12]);
            }
            arry[0] = Qty.ToString();
            arry[1] = SubTotal.ToString();
            arry[2] = TaxAmt.ToString();

            return arry;
        }

        /// <summary>
        /// Loads every Item name, with no organisation filter, into TBItemName's suggestion list,
        /// building a fresh collection on each call. A failure is shown in an alert box rather than
        /// thrown.
        /// </summary>
        private void BindAutoCompItemName()
        {
            try
            {
                AutoCompleteStringCollection MyAuto = new AutoCompleteStringCollection();
                string strGetItem = "SELECT Name FROM Item";
                DataTable tblItem = SQLCEHelper.GetDTRecord(strGetItem);
                if (tblItem.Rows.Count > 0)
                {
                    for (int iLoop = 0; iLoop < tblItem.Rows.Count; iLoop++)
                    {
                        MyAuto.Add(tblItem.Rows[iLoop]["Name"].ToString());
                    }
                }
                TBItemName.AutoCompleteCustomSource = MyAuto;
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }
        /// <summary>
        /// Same as BindAutoCompItemName but for barcodes, feeding TBBarcode.
        /// </summary>
        private void BindAutoCompItemBarcode()
        {
            try
            {
                AutoCompleteStringCollection MyAuto = new AutoCompleteStringCollection();
                string strGetItem = "SELECT Barcode FROM Item";
                DataTable tblItem = SQLCEHelper.GetDTRecord(strGetItem);
                if (tblItem.Rows.Count > 0)
                {
                    for (int iLoop = 0; iLoop < tblItem.Rows.Count; iLoop++)
                    {
                        MyAuto.Add(tblItem.Rows[iLoop]["Barcode"].ToString());
                    }
                }
                TBBarcode.AutoCompleteCustomSource = MyAuto;
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }
        /// <summary>
        /// Same again for search codes, feeding TBSearchCode. The three lists are built
        /// independently, so one failing query does not stop the other two boxes from getting their
        /// lists.
        /// </summary>
        private void BindAutoCompItemSearchCode()
        {
            try
            {
                AutoCompleteStringCollection MyAuto = new AutoCompleteStringCollection();
                string strGetItem = "SELECT SearchCode FROM Item";
                DataTable tblItem = SQLCEHelper.GetDTRecord(strGetItem);
                if (tblItem.Rows.Count > 0)
                {
                    for (int iLoop = 0; iLoop < tblItem.Rows.Count; iLoop++)
                    {
                        MyAuto.Add(tblItem.Rows[iLoop]["SearchCode"].ToString());
                    }
                }
                TBSearchCode.AutoCompleteCustomSource = MyAuto;
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }


        /// <summary>
        /// Load handler: reads the session organisation and location, fills the saved-returns grid
        /// and the header dropdowns, loads the suggestion lists and gives TempDT its columns.
        /// </summary>
        private void PurchaseReturn_Load(object sender, EventArgs e)
        {

            // SessionVariables.OrgID is cast to object only for the null test; null or empty text
            // gives 0, and other text is parsed with Convert.ToInt32, which throws FormatException
            // for a non-integer since Load has no catch.
            OrgID = (object)SessionVariables.OrgID != null && SessionVariables.OrgID.ToString() != "" ? Convert.ToInt32(SessionVariables.OrgID.ToString()) : 0;
            BLID = (object)SessionVariables.BLID != null && SessionVariables.BLID.ToString() != "" ? Convert.ToInt32(SessionVariables.BLID.ToString()) : 0;
            // TempDT must have its 15 columns before InsertDTTable runs; CreateDTTable at the end
            // of Load provides them.
            LoadReturnRecords();
            LoadReturnFormBasic();

            BindAutoCompItemBarcode();
            BindAutoCompItemName();
            BindAutoCompItemSearchCode();
            CreateDTTable();
        }
        /// <summary>
        /// Rebuilds the saved-returns grid: reads PurReturnMaster (all rows when OrgID is 0,
        /// otherwise that organisation's), turns the location, supplier and godown IDs into names
        /// with one query each per return, and binds a 16-column display table plus Edit and Delete
        /// button columns. When the query yields no rows the grid is left as it was, and exceptions
        /// are discarded.
        /// </summary>
        private void LoadReturnRecords()
        {
            try
            {
                DataTable DTResult = new DataTable();
                if (DTResult.Columns.Count == 0)
                {
                    // Positions matter: index 0 holds the hidden record ID that
                    // GVPOMaster_CellClick reads, and the two button columns added later land at
                    // 16 and 17.
                    DTResult.Columns.Add("ID");
                    DTResult.Columns.Add("S.No.");
                    DTResult.Columns.Add("Doc Code");
                    DTResult.Columns.Add("Business Location");
                    DTResult.Columns.Add("Doc Date");

                    DTResult.Columns.Add("RIE Enable");
                    DTResult.Columns.Add("RIE Code");
                    DTResult.Columns.Add("Store Manager");
                    DTResult.Columns.Add("Supplier");
                    DTResult.Columns.Add("Total Tax");

                    DTResult.Columns.Add("No Of Packages");
                    DTResult.Columns.Add("Sub Total");
                    DTResult.Columns.Add("Adjest Amount");
                    DTResult.Columns.Add("Total Amount");
                    DTResult.Columns.Add("Document Status");

                    DTResult.Columns.Add("Status");

                }
                string strGet = "";
                if (OrgID == 0)
                {
                    strGet = "SELECT * FROM PurReturnMaster";
                    DTRecords = SQLCEHelper.GetDTRecord(strGet);
                }
                else
                {
                    strGet = "SELECT * FROM PurReturnMaster WHERE OrgID='" + OrgID + "'";
                    DTRecords = SQLCEHelper.GetDTRecord(strGet);
                }

                if (DTRecords.Rows.Count > 0)
                {


                    for (int index = 0; index < DTRecords.Rows.Count; index++)
                    {
                        // Names default to empty text, so a return whose location, supplier or
                        // godown row is missing still gets a grid row with a blank name.
                        string BusinessLocationName = "";
                        string SupplierName = "";
                        string GodownName = "";

                        string strBL = "SELECT * FROM BusinessLocation WHERE ID='" + DTRecords.Rows[index]["BusinessLocation"].ToString() + "'";
                        DataTable tblBL = SQLCEHelper.GetDTRecord(strBL);
                        if (tblBL.Rows.Count > 0)
                            BusinessLocationName = tblBL.Rows[0]["BusinessLocationName"].ToString();

                        string strSupp = "SELECT * FROM Supplier WHERE ID='" + DTRecords.Rows[index]["Supplier"].ToString() + "'";
                        DataTable tblSupp = SQLCEHelper.GetDTRecord(strSupp);
                        if (tblSupp.Rows.Count > 0)
                            SupplierName = tblSupp.Rows[0]["Name"].ToString();

                        string strGod = "SELECT * FROM Godown WHERE ID='" + DTRecords.Rows[index]["Godown"].ToString() + "'";
                        DataTable tblGod = SQLCEHelper.GetDTRecord(strGod);
                        if (tblGod.Rows.Count > 0)
                            GodownName = tblGod.Rows[0]["Name"].ToString();

                        // S.No. is the 1-based position in this result rather than a stored value,
                        // so it shifts when returns are deleted; the godown's name fills the Store
                        // Manager column.
                        DTResult.Rows.Add(new Object[] {
                           DTRecords.Rows[index]["ID"].ToString(),
                           index+1,
                           DTRecords.Rows[index]["PRNumber"].ToString(),
                           (BusinessLocationName),
                           DTRecords.Rows[index]["DocDate"].ToString(),

                           DTRecords.Rows[index]["AllowRIE"].ToString(),
                           DTRecords.Rows[index]["RIENumber"].ToString(),
                           (GodownName),
                           (SupplierName),
                           DTRecords.Rows[index]["TotalTax"].ToString(),

                           DTRecords.Rows[index]["NoOfPackages"].ToString(),
                           DTRecords.Rows[index]["SubTotal"].ToString(),
                           DTRecords.Rows[index]["AdjAmount"].ToString(),
                           DTRecords.Rows[index]["TotalAmount"].ToString(),
                           DTRecords.Rows[index]["RecordStatus"].ToString(),

                           DTRecords.Rows[index]["Status"].ToString(),
                        });

                    }
                    if (DTResult.Rows.Count > 0)
                    {
                        // Clearing before rebinding removes the Edit and Delete columns added by
                        // an earlier call, so repeated reloads do not pile up extra button
                        // columns.
                        GVPOMaster.Columns.Clear();
                        GVPOMaster.DataSource = DTResult;

                        // ID stays in the grid but hidden so the click handler can read it from
                        // cell 0; Document Status and Status at 14 and 15 are hidden as well.
                        GVPOMaster.Columns[0].Visible = false;
                        GVPOMaster.Columns[1].Width = 50;
                        GVPOMaster.Columns[2].Width = 100;
                        GVPOMaster.Columns[3].Width = 220;
                        GVPOMaster.Columns[4].Width = 100;

                        GVPOMaster.Columns[5].Width = 100;
                        GVPOMaster.Columns[6].Width = 100;
                        GVPOMaster.Columns[7].Width = 220;
                        GVPOMaster.Columns[8].Width = 220;
                        GVPOMaster.Columns[9].Width = 100;

                        GVPOMaster.Columns[10].Width = 100;
                        GVPOMaster.Columns[11].Width = 100;
                        GVPOMaster.Columns[12].Width = 100;
                        GVPOMaster.Columns[13].Width = 100;

                        GVPOMaster.Columns[14].Visible = false;
                        GVPOMaster.Columns[15].Visible = false;

                        // Added after binding, so with 16 bound columns this button column takes
                        // index 16 and the Delete column index 17, the values the click handler
                        // tests.
                        DataGridViewButtonColumn btnEdit = new DataGridViewButtonColumn();
                        this.GVPOMaster.Columns.Add(btnEdit);
                        btnEdit.HeaderText = "Edit";
                        btnEdit.Text = "Edit";
                        btnEdit.Name = "btnEdit";
                        btnEdit.Width = 100;
                        // Each button shows the column's Text rather than a cell value.
                        btnEdit.UseColumnTextForButtonValue = true;

                        DataGridViewButtonColumn btnDelete = new DataGridViewButtonColumn();
                        this.GVPOMaster.Columns.Add(btnDelete);
                        btnDelete.HeaderText = "Delete";
                        btnDelete.Text = "Delete";
                        btnDelete.Name = "btnDelete";
                        btnDelete.Width = 100;
                        btnDelete.UseColumnTextForButtonValue = true;
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Edit clicks load the chosen return into the form and switch the save button to "Update",
        /// which is how SubmitReturnRecord picks the rewrite path. Delete clicks remove the return
        /// and reload the list. Both read the record ID from hidden cell 0.
        /// </summary>
        private void GVPOMaster_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.ColumnIndex == 16 || e.ColumnIndex == 0)
            {
                System.Windows.Forms.DataGridViewCell cell = GVPOMaster.Rows[e.RowIndex].Cells[0];
                string IRecordID = cell.Value.ToString();

                int v = Convert.ToInt32(IRecordID);


                EditPRRecord(IRecordID);
                btnSave.Text = "Update";
            }
            if (e.ColumnIndex == 17 || e.ColumnIndex == 1)
            {
                System.Windows.Forms.DataGridViewCell cell = GVPOMaster.Rows[e.RowIndex].Cells[0];
                string IRecordID = cell.Value.ToString();
                DeletePRRecord(IRecordID);
                LoadReturnRecords();
            }
        }

        /// <summary>
        /// Fills the header controls from the chosen PurReturnMaster row and appends its products
        /// to TempDT. The ID goes into the hidden HFMasterID label, where the update path of
        /// SubmitReturnRecord reads it back. Each dropdown is rebound before its SelectedValue is
        /// set so the stored ID can be found among the items.
        /// </summary>
        private void EditPRRecord(string IRecordID)
        {
            try
            {
                string strData = "SELECT * FROM PurReturnMaster WHERE ID='" + IRecordID + "'";
                DataTable tblData = SQLCEHelper.GetDTRecord(strData);
                if (tblData.Rows.Count > 0)
                {

                    this.HFMasterID.Text = IRecordID;
                    BindBusinessLocation();
                    DDLBusinessLocation.SelectedValue = tblData.Rows[0]["BusinessLocation"].ToString();
                    LBLPRNumber.Text = tblData.Rows[0]["PRNumber"].ToString();
                    LBLDate.Text = tblData.Rows[0]["DocDate"].ToString();

                    // The receipt list is rebound and set only when the stored AllowRIE text
                    // equals "true"; otherwise the box is cleared. Changing Checked also runs
                    // CBAllowRIENumber_CheckedChanged, which switches which inputs are enabled.
                    if (tblData.Rows[0]["AllowRIE"].ToString() == "true")
                    {
                        CBAllowRIENumber.Checked = true;
                        BindRIENo();
                        DDLRecItemEntry.SelectedValue = tblData.Rows[0]["RIENumber"].ToString();
                    }
                    else
                    {
                        CBAllowRIENumber.Checked = false;
                    }
                    // Godowns are bound for the location just selected, so the location has to be
                    // set first.
                    BindStoreManager(DDLBusinessLocation.SelectedValue.ToString());
                    DDLGodown.SelectedValue = tblData.Rows[0]["Godown"].ToString();

                    BindSupplier();
                    DDLSupplier.SelectedValue = tblData.Rows[0]["Supplier"].ToString();

                    string ProdString = "SELECT * FROM PurReturnProducts WHERE MID='" + IRecordID + "'";
                    DataTable ProdTable = SQLCEHelper.GetDTRecord(ProdString);
                    if (ProdTable.Rows.Count > 0)
                    {
                        // Each stored product is looked up again and appended with its saved
                        // quantity; price, tax and unit come from the current Item, ItemPrice, Tax
                        // and MeasuringUnit rows, not from the saved return.
                        for (int j = 0; j < ProdTable.Rows.Count; j++)
                        {
                            BindPurReturnItems(ProdTable.Rows[j]["PID"].ToString(), ProdTable.Rows[j]["Quantity"].ToString());
                        }
                    }

                    TBNotes.Text = tblData.Rows[0]["Notes"].ToString();

                    // These run after the items were added, so the stored master figures replace
                    // the totals InnerGVData has just computed from TempDT.
                    LBLTotalTaxAmount.Text = tblData.Rows[0]["TotalTax"].ToString();
                    LBLSubTotal.Text = tblData.Rows[0]["NoOfPackages"].ToString();
                    LBLTotAmount.Text = tblData.Rows[0]["TotalAmount"].ToString();
                }

            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(ex.Message.ToString());
            }

        }
        /// <summary>
        /// Looks up one item by ID within the current organisation, collects its base price,
        /// purchase tax name and rate and purchase unit, and appends a TempDT line with the given
        /// quantity. The line's amounts start as "00.00" and are filled in only when its quantity
        /// cell is edited. An unknown ID adds nothing, but the grid is still rebound; exceptions
        /// are discarded.
        /// </summary>
        private void BindPurReturnItems(string ItemID, string Qty)
        {
            try
            {

                DataTable DTResult = new DataTable();
                if (DTResult.Columns.Count == 0)
                {

                    DTResult.Columns.Add("ID");
                    DTResult.Columns.Add("Image");
                    DTResult.Columns.Add("Barcode");
                    DTResult.Columns.Add("ItemName");
                    DTResult.Columns.Add("BasicOriginalPrice");
                    DTResult.Columns.Add("PurchaseTaxName");
                    DTResult.Columns.Add("PurchaseTaxValue");
                    DTResult.Columns.Add("PurchaseMeasuringUnitName");

                }
                string[] ItemArray = new string[15];
                // LIKE with a value holding no % or _ compares as equality; the OrgID condition
                // means an item of another organisation is not found.
                string strItem = "SELECT * FROM Item WHERE OrgID='" + OrgID + "' AND ID LIKE '" + ItemID + "'";
                DataTable tblItem = SQLCEHelper.GetDTRecord(strItem);
                if (tblItem.Rows.Count > 0)
                {
                    // Each lookup below leaves its value empty when the referenced price, tax or
                    // unit row is missing.
                    string OBP = "";
                    string TName = "";
                    string TPer = "";
                    string MName = "";

                    string strItemPrice = "SELECT * FROM ItemPrice WHERE ItemId='" + tblItem.Rows[0]["ID"].ToString() + "'";
                    DataTable tblItemPrice = SQLCEHelper.GetDTRecord(strItemPrice);
                    if (tblItemPrice.Rows.Count > 0)
                    {
                        OBP = tblItemPrice.Rows[0]["BasicOriginalPrice"].ToString();
                    }
                    string strTax = "SELECT * FROM Tax WHERE ID='" + tblItem.Rows[0]["PurchaseTaxDefinition"].ToString() + "'";
                    DataTable tblTax = SQLCEHelper.GetDTRecord(strTax);
                    if (tblTax.Rows.Count > 0)
                    {
                        TName = tblTax.Rows[0]["Name"].ToString();
                        TPer = tblTax.Rows[0]["Value"].ToString();
                    }

                    string strMU = "SELECT * FROM MeasuringUnit WHERE ID='" + tblItem.Rows[0]["PurchaseMeasuringUnit"].ToString() + "'";
                    DataTable tblMU = SQLCEHelper.GetDTRecord(strMU);
                    if (tblMU.Rows.Count > 0)
                    {
                        MName = tblMU.Rows[0]["Name"].ToString();
                    }

                    DTResult.Rows.Add(new Object[]{

                            tblItem.Rows[0]["ID"].ToString(),
                            "",
                            tblItem.Rows[0]["Barcode"].ToString(),
                            tblItem.Rows[0]["Name"].ToString(),
                            (OBP),
                            (TName),

                            (TPer),
                            (MName),

                        });

                }
                if (DTResult.Rows.Count > 0)
                {
                    // Slots follow the TempDT column order; Image is left empty, while AvStock and
                    // MaxReturn get "00.00".
                    string[] ItemArray1 = new string[15];
                    ItemArray1[0] = DTResult.Rows[0]["ID"].ToString();
                    ItemArray1[1] = (DTResult.Rows[0]["Image"].ToString());
                    ItemArray1[2] = DTResult.Rows[0]["Barcode"].ToString();
                    ItemArray1[3] = (DTResult.Rows[0]["ItemName"].ToString());
                    ItemArray1[4] = (Qty);
                    ItemArray1[5] = "00.00";
                    ItemArray1[6] = "00.00";
                    ItemArray1[7] = (DTResult.Rows[0]["PurchaseMeasuringUnitName"].ToString());
                    ItemArray1[8] = (DTResult.Rows[0]["BasicOriginalPrice"].ToString());
                    ItemArray1[9] = "00.00";
                    ItemArray1[10] = (DTResult.Rows[0]["PurchaseTaxName"].ToString());
                    ItemArray1[11] = (DTResult.Rows[0]["PurchaseTaxValue"].ToString()) == "" ? "0" : (DTResult.Rows[0]["PurchaseTaxValue"].ToString());
                    ItemArray1[12] = "00.00";
                    ItemArray1[13] = "00.00";
                    ItemArray1[14] = "00.00";

                    InsertDTTable(ItemArray1);
                }
                BindGVPurReturnInner();

            }
            catch (Exception)
            {

            }
        }


        /// <summary>
        /// Deletes the product rows first and the master only when at least one product row was
        /// removed, so a return saved with no products reports the details error and its master
        /// stays.
        /// </summary>
        private void DeletePRRecord(string IRecordID)
        {
            try
            {
                string strDelProd = "DELETE FROM PurReturnProducts WHERE MID='" + IRecordID + "'";
                int icount = SQLCEHelper.DeleteRecord(strDelProd);
                if (icount > 0)
                {
                    string strDelMaster = "DELETE FROM PurReturnMaster WHERE ID='" + IRecordID + "'";
                    int icMaster = SQLCEHelper.DeleteRecord(strDelMaster);
                    if (icMaster > 0)
                        System.Windows.Forms.MessageBox.Show("Purchase Return Successfully Deleted.......");
                    else
                        System.Windows.Forms.MessageBox.Show("Error Occur Deleting Master Record.......");

                }
                else
                    System.Windows.Forms.MessageBox.Show("Error Occur Deleting Details Record.......");
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(ex.Message.ToString());
            }
        }





        #region Return Master Details Code Call
        /// <summary>
        /// Prepares an empty header for a new return. BindBusinessLocation runs first because the
        /// return number and the godown list are both built from its SelectedValue; the date is
        /// written as MM/dd/yyyy, the format SubmitReturnRecord parses.
        /// </summary>
        private void LoadReturnFormBasic()
        {
            BindBusinessLocation();
            BindPurReturnCode(DDLBusinessLocation.SelectedValue.ToString());
            BindRIENo();
            BindStoreManager(DDLBusinessLocation.SelectedValue.ToString());
            BindSupplier();
            LBLDate.Text = DateTime.Now.ToString("MM/dd/yyyy");

        }
        /// <summary>
        /// Binds the location dropdown to every location, or to those whose CompanyID equals OrgID
        /// when one is set. When nothing is found the dropdown keeps its previous DataSource.
        /// </summary>
        private void BindBusinessLocation()
        {
            try
            {

                string strBL = "";
                if (OrgID == 0)
                {
                    strBL = "SELECT * FROM BusinessLocation";
                    DTRecords = SQLCEHelper.GetDTRecord(strBL);
                }
                else
                {
                    strBL = "SELECT * FROM BusinessLocation WHERE CompanyID='" + OrgID + "'";
                    DTRecords = SQLCEHelper.GetDTRecord(strBL);
                }

                if (DTRecords.Rows.Count > 0)
                {
                    DDLBusinessLocation.DataSource = DTRecords;
                    DDLBusinessLocation.DisplayMember = "BusinessLocationName";
                    DDLBusinessLocation.ValueMember = "ID";
                }
            }
            catch (Exception)
            {

            }
        }
        /// <summary>
        /// Builds the next return number from the newest PurReturnMaster row: the second piece of a
        /// split on 'R' is parsed, incremented and left-padded with zeros to five digits, with the
        /// location's DocumentPrefix, if any, in front. Example: "PR00007" splits into "P" and
        /// "00007", giving 8, padding "0000" and "PR00008"; with prefix "AB" the label shows
        /// "ABPR00008".
        /// </summary>
        private void BindPurReturnCode(string BLID)
        {
            try
            {
                string strPref = "PR";
                string strCode = "";
                int iCode = 1;
                string DocugentPrefix = "";

                string strDocPref = "SELECT DocumentPrefix FROM BusinessLocation WHERE ID='" + BLID + "'";
                DataTable tblDoc = SQLCEHelper.GetDTRecord(strDocPref);
                if (tblDoc.Rows.Count > 0)
                {
                    DocugentPrefix = tblDoc.Rows[0]["DocumentPrefix"].ToString();
                }


                // No location filter here, so numbering is one sequence across all locations;
                // ordering by ID takes the most recently inserted return as the base.
                string strGlobPref = "SELECT PRNumber FROM PurReturnMaster ORDER BY ID DESC ";
                DataTable tblGlobPref = SQLCEHelper.GetDTRecord(strGlobPref);

                // With no saved returns the number starts at "PR00001", without the location
                // prefix.
                if (tblGlobPref.Rows.Count > 0)
                {
                    strCode = tblGlobPref.Rows[0]["PRNumber"].ToString();
                    string[] sCount = strCode.Split('R');
                    // Once the number needs six digits, the padding count passed to new string
                    // goes negative and throws, and the catch leaves the label unchanged; a piece
                    // that is not an integer ends the same way.
                    iCode = Convert.ToInt32(sCount[1]) + 1;
                    string sCode = new string('0', 5 - iCode.ToString().Length);
                    if (DocugentPrefix == "")
                        LBLPRNumber.Text = strPref + sCode + iCode.ToString();
                    else
                        LBLPRNumber.Text = DocugentPrefix + strPref + sCode + iCode.ToString();

                }
                else
                    LBLPRNumber.Text = "PR00001";



            }
            catch (Exception)
            {
            }
        }
        /// <summary>
        /// Lists receipts (ReceiveMaster rows) for the selected location, also filtered by OrgID
        /// when one is set, showing RecItemCode and keeping ID as the value. It reads
        /// DDLBusinessLocation, so the location list must already be bound.
        /// </summary>
        private void BindRIENo()
        {
            try
            {
                string strGRN = "";
                if (OrgID == 0)
                    strGRN = "SELECT * FROM ReceiveMaster WHERE  BusinessLocation='" + DDLBusinessLocation.SelectedValue + "'";
                else
                    strGRN = "SELECT * FROM ReceiveMaster WHERE OrgID='" + OrgID + "' AND BusinessLocation='" + DDLBusinessLocation.SelectedValue + "'";

                DTRecords = SQLCEHelper.GetDTRecord(strGRN);
                if (DTRecords.Rows.Count > 0)
                {
                    DDLRecItemEntry.DataSource = DTRecords;
                    DDLRecItemEntry.DisplayMember = "RecItemCode";
                    DDLRecItemEntry.ValueMember = "ID";
                }
            }
            catch (Exception)
            {
            }
        }
        /// <summary>
        /// Binds the godown dropdown: a BLID of "0" selects godowns flagged as default, any other
        /// value those of that location.
        /// </summary>
        private void BindStoreManager(string BLID)
        {
            try
            {
                string strSM = "";
                if (BLID == "0")
                {
                    // Concatenating true yields the text "True", so the filter compares
                    // IsDefaultGodown with 'True'.
                    strSM = "SELECT * FROM Godown WHERE IsDefaultGodown='" + true + "'";
                    DTRecords = SQLCEHelper.GetDTRecord(strSM);
                }
                else
                {
                    strSM = "SELECT * FROM Godown WHERE BusinessLocationID='" + BLID + "'";
                    DTRecords = SQLCEHelper.GetDTRecord(strSM);
                }

                // With no matching godown the dropdown keeps its earlier list, which may belong to
                // another location.
                if (DTRecords.Rows.Count > 0)
                {
                    DDLGodown.DataSource = DTRecords;
                    DDLGodown.DisplayMember = "Name";
                    DDLGodown.ValueMember = "ID";
                }
            }
            catch (Exception)
            {
            }
        }
        /// <summary>
        /// Binds suppliers, all of them or only the current organisation's; used for a fresh form
        /// and before setting a stored or receipt supplier.
        /// </summary>
        private void BindSupplier()
        {
            try
            {

                string strSup = "";
                if (OrgID == 0)
                {
                    strSup = "SELECT * FROM Supplier";
                    DTRecords = SQLCEHelper.GetDTRecord(strSup);
                }
                else
                {
                    strSup = "SELECT * FROM Supplier WHERE OrgID='" + OrgID + "'";
                    DTRecords = SQLCEHelper.GetDTRecord(strSup);
                }
                if (DTRecords.Rows.Count > 0)
                {
                    DDLSupplier.DataSource = DTRecords;
                    DDLSupplier.DisplayMember = "Name";
                    DDLSupplier.ValueMember = "ID";
                }
            }
            catch (Exception)
            {
            }
        }
        #endregion

        #region Return Inner Table Details Code
        /// <summary>
        /// Switches between two entry modes. Checked means a return without a receipt: the receipt
        /// list and Add All Items are disabled and godown, supplier and the three item boxes
        /// enabled. Unchecked reverses each setting; choosing a receipt afterwards re-enables the
        /// item boxes.
        /// </summary>
        private void CBAllowRIENumber_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                if (CBAllowRIENumber.Checked)
                {
                    DDLRecItemEntry.Enabled = false;
                    DDLGodown.Enabled = true;
                    DDLSupplier.Enabled = true;
                    TBBarcode.Enabled = true;
                    TBItemName.Enabled = true;
                    TBSearchCode.Enabled = true;
                    LBAddAllItem.Enabled = false;
                }
                else
                {
                    DDLRecItemEntry.Enabled = true;
                    DDLGodown.Enabled = false;
                    DDLSupplier.Enabled = false;
                    TBBarcode.Enabled = false;
                    TBItemName.Enabled = false;
                    TBSearchCode.Enabled = false;
                    LBAddAllItem.Enabled = true;
                }
            }
            catch (Exception)
            {

            }
        }
        /// <summary>
        /// Reacts to a receipt being chosen: enables item entry, selects the receipt's supplier,
        /// selects a godown of the current location and narrows the three suggestion lists to items
        /// on that receipt.
        /// </summary>
        private void DDLRecItemEntry_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                TBBarcode.Enabled = true;
                TBItemName.Enabled = true;
                TBSearchCode.Enabled = true;
                LBAddAllItem.Enabled = true;

                string strRec = "SELECT Supplier FROM ReceiveMaster WHERE ID='" + DDLRecItemEntry.SelectedValue + "'";
                DataTable tblRec = SQLCEHelper.GetDTRecord(strRec);
                if (tblRec.Rows.Count > 0)
                {
                    BindSupplier();
                    DDLSupplier.SelectedValue = tblRec.Rows[0][0].ToString();
                }

                // The godown chosen is the first row this query returns for the current location.
                string strGod = "SELECT ID FROM Godown WHERE BusinessLocationID='" + DDLBusinessLocation.SelectedValue + "'";
                DataTable tblGod = SQLCEHelper.GetDTRecord(strGod);
                if (tblGod.Rows.Count > 0)
                {
                    BindStoreManager(DDLBusinessLocation.SelectedValue.ToString());
                    // When the index changes, setting the godown raises
                    // DDLGodown_SelectedIndexChanged, which reloads the full item lists; the
                    // receipt-specific lists are assigned after this, so they are the ones left in
                    // place.
                    DDLGodown.SelectedValue = tblGod.Rows[0][0].ToString();
                }

                string strProd = "SELECT * FROM ReceiveProducts WHERE MID='" + DDLRecItemEntry.SelectedValue + "'";
                DataTable tblProd = SQLCEHelper.GetDTRecord(strProd);
                if (tblProd.Rows.Count > 0)
                {
                    AutoCompleteStringCollection AutoBarcode = new AutoCompleteStringCollection();
                    AutoCompleteStringCollection AutoItemName = new AutoCompleteStringCollection();
                    AutoCompleteStringCollection AutoSearchCode = new AutoCompleteStringCollection();
                    for (int j = 0; j < tblProd.Rows.Count; j++)
                    {
                        // One item query per receipt line; items not found are skipped, and an
                        // item on several lines is suggested several times.
                        string strItem = "SELECT * FROM Item WHERE ID LIKE '" + tblProd.Rows[j]["PID"] + "'";
                        DataTable tblItem = SQLCEHelper.GetDTRecord(strItem);
                        if (tblItem.Rows.Count > 0)
                        {
                            AutoBarcode.Add(tblItem.Rows[0]["Barcode"].ToString());
                            AutoItemName.Add(tblItem.Rows[0]["Name"].ToString());
                            AutoSearchCode.Add(tblItem.Rows[0]["SearchCode"].ToString());
                        }
                    }

                    TBBarcode.AutoCompleteCustomSource = AutoBarcode;
                    TBItemName.AutoCompleteCustomSource = AutoItemName;
                    TBSearchCode.AutoCompleteCustomSource = AutoSearchCode;
                }
            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// A godown change restores the suggestion lists to every item in the Item table, replacing
        /// any lists narrowed to a receipt.
        /// </summary>
        private void DDLGodown_SelectedIndexChanged(object sender, EventArgs e)
        {
            BindAutoCompItemBarcode();
            BindAutoCompItemName();
            BindAutoCompItemSearchCode();
        }

        /// <summary>
        /// Enter with non-blank text looks the item up by name; the barcode and search-code
        /// handlers below do the same for their fields.
        /// </summary>
        private void TBItemName_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
            {
                if (TBItemName.Text.Trim() != "")
                    ProductSelect("ItemName");
            }
        }
        private void TBBarcode_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
            {
                if (TBBarcode.Text.Trim() != "")
                    ProductSelect("Barcode");
            }
        }
        private void TBSearchCode_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
            {
                if (TBSearchCode.Text.Trim() != "")
                    ProductSelect("SearchCode");
            }
        }
        /// <summary>
        /// Looks up the item typed in the named box (Ctrl is "ItemName", "Barcode" or
        /// "SearchCode"), gathers its price, purchase tax and unit as BindPurReturnItems does,
        /// appends a line, rebinds the grid and clears and refocuses the box for the next entry.
        /// There is no catch here, so a failing query or insert propagates out of the key handler.
        /// </summary>
        protected void ProductSelect(string Ctrl)
        {

            DataTable DTResult = new DataTable();
            if (DTResult.Columns.Count == 0)
            {

                DTResult.Columns.Add("ID");
                DTResult.Columns.Add("Image");
                DTResult.Columns.Add("Barcode");
                DTResult.Columns.Add("ItemName");
                DTResult.Columns.Add("BasicOriginalPrice");
                DTResult.Columns.Add("PurchaseTaxName");
                DTResult.Columns.Add("PurchaseTaxValue");
                DTResult.Columns.Add("PurchaseMeasuringUnitName");

            }

            string[] ItemArray = new string[15];

            string strItem = "SELECT * FROM Item";
            // Single quotes are doubled for the SQL literal. The text goes into LIKE, so a typed %
            // or _ acts as a wildcard, and with several matches only the first row returned is
            // used.
            if (Ctrl == "ItemName")
                strItem = strItem + " WHERE OrgID='" + OrgID + "' AND Name LIKE '" + TBItemName.Text.Trim().Replace("'", "''") + "'";
            else if (Ctrl == "Barcode")
                strItem = strItem + " WHERE OrgID='" + OrgID + "' AND Barcode LIKE '" + TBBarcode.Text.Trim().Replace("'", "''") + "'";
            else if (Ctrl == "SearchCode")
                strItem = strItem + " WHERE OrgID='" + OrgID + "' AND SearchCode LIKE '" + TBSearchCode.Text.Trim().Replace("'", "''") + "'";

            DataTable tblItem = SQLCEHelper.GetDTRecord(strItem);
            if (tblItem.Rows.Count > 0)
            {
                string OBP = "";
                string TName = "";
                string TPer = "";
                string MName = "";

                string strItemPrice = "SELECT * FROM ItemPrice WHERE ItemId='" + tblItem.Rows[0]["ID"].ToString() + "'";
                DataTable tblItemPrice = SQLCEHelper.GetDTRecord(strItemPrice);
                if (tblItemPrice.Rows.Count > 0)
                {
                    OBP = tblItemPrice.Rows[0]["BasicOriginalPrice"].ToString();
                }
                string strTax = "SELECT * FROM Tax WHERE ID='" + tblItem.Rows[0]["PurchaseTaxDefinition"].ToString() + "'";
                DataTable tblTax = SQLCEHelper.GetDTRecord(strTax);
                if (tblTax.Rows.Count > 0)
                {
                    TName = tblTax.Rows[0]["Name"].ToString();
                    TPer = tblTax.Rows[0]["Value"].ToString();
                }

                string strMU = "SELECT * FROM MeasuringUnit WHERE ID='" + tblItem.Rows[0]["PurchaseMeasuringUnit"].ToString() + "'";
                DataTable tblMU = SQLCEHelper.GetDTRecord(strMU);
                if (tblMU.Rows.Count > 0)
                {
                    MName = tblMU.Rows[0]["Name"].ToString();
                }

                DTResult.Rows.Add(new Object[]{

                            tblItem.Rows[0]["ID"].ToString(),
                            "",
                            tblItem.Rows[0]["Barcode"].ToString(),
                            tblItem.Rows[0]["Name"].ToString(),
                            (OBP),
                            (TName),

                            (TPer),
                            (MName),

                        });

            }
            // A line is added only when the item was found; the box is cleared below either way.
            if (DTResult.Rows.Count > 0)
            {
                string[] ItemArray1 = new string[15];
                ItemArray1[0] = DTResult.Rows[0]["ID"].ToString();
                ItemArray1[1] = (DTResult.Rows[0]["Image"].ToString());
                ItemArray1[2] = DTResult.Rows[0]["Barcode"].ToString();
                ItemArray1[3] = (DTResult.Rows[0]["ItemName"].ToString());
                // Quantity and the computed amounts start at "00.00"; editing the quantity cell in
                // the grid triggers the recalculation.
                ItemArray1[4] = "00.00";
                ItemArray1[5] = "00.00";
                ItemArray1[6] = "00.00";
                ItemArray1[7] = (DTResult.Rows[0]["PurchaseMeasuringUnitName"].ToString());
                ItemArray1[8] = (DTResult.Rows[0]["BasicOriginalPrice"].ToString());
                ItemArray1[9] = "00.00";
                ItemArray1[10] = (DTResult.Rows[0]["PurchaseTaxName"].ToString());
                ItemArray1[11] = (DTResult.Rows[0]["PurchaseTaxValue"].ToString()) == "" ? "0" : (DTResult.Rows[0]["PurchaseTaxValue"].ToString());
                ItemArray1[12] = "00.00";
                ItemArray1[13] = "00.00";
                ItemArray1[14] = "00.00";

                InsertDTTable(ItemArray1);
            }
            BindGVPurReturnInner();
            if (Ctrl == "Barcode")
            {
                TBBarcode.Text = string.Empty;
                TBBarcode.Focus();
            }
            if (Ctrl == "ItemName")
            {
                TBItemName.Text = string.Empty;
                TBItemName.Focus();
            }
            if (Ctrl == "SearchCode")
            {
                TBSearchCode.Text = string.Empty;
                TBSearchCode.Focus();
            }
        }

        /// <summary>
        /// Points the inner grid at the current TempDT, which is needed after CreateDTTable swaps
        /// the table, hides columns 1 and 2 (the bound ID and Image columns, since the Remove
        /// button column sits at 0), then refreshes the totals.
        /// </summary>
        private void BindGVPurReturnInner()
        {
            try
            {

                GVPurchaseReturnInner.DataSource = TempDT;
                GVPurchaseReturnInner.Columns[1].Visible = false;
                GVPurchaseReturnInner.Columns[2].Visible = false;
                InnerGVData();
            }
            catch (Exception)
            {

            }
        }
        /// <summary>
        /// Copies TotalDetails into the labels: total quantity into LBLSubTotal (beside the "Total
        /// Qty" caption), total with tax into LBLTotAmount and tax into LBLTotalTaxAmount. With an
        /// empty grid the labels are not touched and keep their last values.
        /// </summary>
        private void InnerGVData()
        {
            try
            {
                if (GVPurchaseReturnInner.Rows.Count > 0)
                {
                    string[] TDetails = new string[3];
                    TDetails = TotalDetails();
                    LBLSubTotal.Text = TDetails[0];
                    LBLTotAmount.Text = TDetails[1];
                    LBLTotalTaxAmount.Text = TDetails[2];
                }
            }
            catch (Exception)
            {

            }
        }
        /// <summary>
        /// Acts only when the checkbox is clear and a receipt is selected. For each receipt line it
        /// looks up the item, its price, tax, unit and a QuickStock quantity, collecting them in
        /// DTResult, from which a TempDT line is then built.
        /// </summary>
        protected void LBAddAllItem_Click(object sender, EventArgs e)
        {
            try
            {
                if (CBAllowRIENumber.Checked)
                {
                }
                else if (DDLRecItemEntry.SelectedIndex >= 0)
                {
                    DataTable DTResult = new DataTable();
                    if (DTResult.Columns.Count == 0)
                    {
                        DTResult.Columns.Add("ID");
                        DTResult.Columns.Add("Image");
                        DTResult.Columns.Add("Barcode");
                        DTResult.Columns.Add("Name");
                        DTResult.Columns.Add("UnitPrice");
                        DTResult.Columns.Add("TaxName");
                        DTResult.Columns.Add("TaxPer");
                        DTResult.Columns.Add("MeasuringUnit");
                        DTResult.Columns.Add("AvailableQty");
                    }
                    string strItem = "SELECT * FROM ReceiveProducts WHERE MID='" + DDLRecItemEntry.SelectedValue + "'";
                    DataTable tblItem = SQLCEHelper.GetDTRecord(strItem);
                    if (tblItem.Rows.Count > 0)
                    {
                        for (int j = 0; j < tblItem.Rows.Count; j++)
                        {
                            string strPRItem = "SELECT * FROM Item WHERE ID='" + tblItem.Rows[j]["PID"].ToString() + "'";
                            DataTable tblPRItem = SQLCEHelper.GetDTRecord(strPRItem);
                            if (tblPRItem.Rows.Count > 0)
                            {
                                string OBP = "";
                                string TName = "";
                                string TPer = "";
                                string MName = "";
                                string AvQty = "0";

                                string strItemPrice = "SELECT * FROM ItemPrice WHERE ItemId='" + tblPRItem.Rows[0]["ID"].ToString() + "'";
                                DataTable tblItemPrice = SQLCEHelper.GetDTRecord(strItemPrice);
                                if (tblItemPrice.Rows.Count > 0)
                                {
                                    OBP = tblItemPrice.Rows[0]["BasicOriginalPrice"].ToString();
                                }
                                string strTax = "SELECT * FROM Tax WHERE ID='" + tblPRItem.Rows[0]["PurchaseTaxDefinition"].ToString() + "'";
                                DataTable tblTax = SQLCEHelper.GetDTRecord(strTax);
                                if (tblTax.Rows.Count > 0)
                                {
                                    TName = tblTax.Rows[0]["Name"].ToString();
                                    TPer = tblTax.Rows[0]["Value"].ToString();
                                }

                                string strMU = "SELECT * FROM MeasuringUnit WHERE ID='" + tblPRItem.Rows[0]["PurchaseMeasuringUnit"].ToString() + "'";
                                DataTable tblMU = SQLCEHelper.GetDTRecord(strMU);
                                if (tblMU.Rows.Count > 0)
                                {
                                    MName = tblMU.Rows[0]["Name"].ToString();
                                }

                                // QuickStock is matched by item only, not by godown, and the first
                                // row's Quantity is used; with no row the quantity stays "0".
                                string strQty = "SELECT * FROM QuickStock WHERE ItemID='" + tblPRItem.Rows[0]["ID"].ToString() + "'";
                                DataTable tblQty = SQLCEHelper.GetDTRecord(strQty);
                                if (tblQty.Rows.Count > 0)
                                {
                                    AvQty = tblQty.Rows[0]["Quantity"].ToString();
                                }

                                DTResult.Rows.Add(new Object[]{

                            tblItem.Rows[0]["PID"].ToString(),
                            "",
                            tblPRItem.Rows[0]["Barcode"].ToString(),
                            tblPRItem.Rows[0]["Name"].ToString(),
                            (OBP),
                            (TName),

                            (TPer),
                            (MName),
                            (AvQty),

                        });
                            }
                        }
                    }
                    if (DTResult.Rows.Count > 0)
                    {
                        string[] ItemArray1 = new string[15];
                        ItemArray1[0] = DTResult.Rows[0]["ID"].ToString();
                        ItemArray1[1] = (DTResult.Rows[0]["Image"].ToString());
                        ItemArray1[2] = DTResult.Rows[0]["Barcode"].ToString();
                        ItemArray1[3] = (DTResult.Rows[0]["Name"].ToString());
                        ItemArray1[4] = "00.00";
                        // The looked-up quantity fills both AvStock and MaxReturn.
                        ItemArray1[5] = (DTResult.Rows[0]["AvailableQty"].ToString());
                        ItemArray1[6] = (DTResult.Rows[0]["AvailableQty"].ToString());
                        ItemArray1[7] = (DTResult.Rows[0]["MeasuringUnit"].ToString());
                        ItemArray1[8] = (DTResult.Rows[0]["UnitPrice"].ToString());
                        ItemArray1[9] = "00.00";
                        ItemArray1[10] = (DTResult.Rows[0]["TaxName"].ToString());
                        ItemArray1[11] = (DTResult.Rows[0]["TaxPer"].ToString()) == "" ? "0" : (DTResult.Rows[0]["TaxPer"].ToString());
                        ItemArray1[12] = "00.00";
                        ItemArray1[13] = "00.00";
                        ItemArray1[14] = "00.00";

                        InsertDTTable(ItemArray1);
                    }
                    BindGVPurReturnInner();
                }
            }
            catch (Exception)
            {

            }
        }
        #endregion

        #region Submit Button Events
        /// <summary>
        /// Shared Click handler for Save and Cancel, told apart by comparing sender. Save writes
        /// the return, resets the form and reloads the saved list; exceptions from
        /// SubmitReturnRecord are not caught here.
        /// </summary>
        protected void BottomBtnControls(object sender, EventArgs e)
        {
            if (sender == btnSave)
            {
                int DocID = SubmitReturnRecord();
                ClearRecord();
                LoadReturnRecords();
            }
            else if (sender == btnCancel)
            {
                ClearRecord();
                TempDT.Columns.Clear();
            }
        }
        /// <summary>
        /// Writes the return and returns its master ID. With btnSave reading "Submit" it inserts a
        /// master row; with "Update" it rewrites the master whose ID is in HFMasterID and replaces
        /// its product rows; any other text writes nothing and returns 0. For each TempDT line it
        /// saves a product row and, when that insert reports a row, adjusts QuickStock for the
        /// selected godown and adds a StockLedger entry.
        /// </summary>
        private int SubmitReturnRecord()
        {
            int INewRecord = 0;

            if (btnSave.Text == "Submit")
            {
                // LBLDate must be in MM/dd/yyyy or ParseExact throws FormatException; the date is
                // then stored in yyyy-MM-dd form.
                DateTime strDocDate = DateTime.ParseExact(LBLDate.Text, "MM/dd/yyyy", CultureInfo.InvariantCulture);

                // Text fields have their quotes doubled; dropdown values, the checkbox state and
                // the total labels go in as their string forms, so AllowRIE is stored as "True" or
                // "False".
                string strMREntry = "INSERT INTO PurReturnMaster (" +
                                    "BusinessLocation,PRNumber,DocDate,RIENumber,Godown,Supplier,AllowRIE,Notes,TotalTax,SubTotal,TotalAmount,OrgID)" +
                                    " VALUES ('" +
                    DDLBusinessLocation.SelectedValue + "','" +
                    this.LBLPRNumber.Text.Replace("'", "''") + "','" +
                    strDocDate.ToString("yyyy-MM-dd") + "','" +
                    this.DDLRecItemEntry.Text.ToString().Replace("'", "''") + "','" +
                    this.DDLGodown.SelectedValue + "','" +
                    this.DDLSupplier.SelectedValue + "','" +
                    this.CBAllowRIENumber.Checked + "','" +
                    this.TBNotes.Text.Replace("'", "''") + "','" +
                    this.LBLTotalTaxAmount.Text + "','" +
                    this.LBLSubTotal.Text + "','" +
                    this.LBLTotAmount.Text + "','" +
                    OrgID +
                                    "')";

                int iRE = SQLCEHelper.InsertRecord(strMREntry);

                // The new master ID is taken as the highest ID in the table, so the product rows
                // attach to whichever master row was inserted most recently.
                string strIRENo = "SELECT TOP(1) ID FROM PurReturnMaster ORDER BY ID DESC";
                DataTable DTIRENo = SQLCEHelper.GetDTRecord(strIRENo);
                if (DTIRENo.Rows.Count > 0)
                {
                    INewRecord = Convert.ToInt32(DTIRENo.Rows[0][0]);
                }

                for (int index = 0; index < TempDT.Rows.Count; index++)
                {
                    DataRow DRow = TempDT.Rows[index];
                    // ReturnQty text is parsed in the current culture and reformatted with two
                    // decimals, e.g. "3" becomes "3.00"; that same text goes to the product row,
                    // the stock change and the ledger.
                    string RQty = Convert.ToDouble(DRow[4]).ToString("0.00");

                    string strRIEr = "INSERT INTO PurReturnProducts (" +
                                "MID,PID,Quantity" +
                                ") VALUES ('" +
                                        INewRecord + "','" +
                                        DRow[0] + "','" +
                                        RQty + "')";
                    int iRIER = SQLCEHelper.InsertRecord(strRIEr);
                    if (iRIER > 0)
                    {
                        string strDocItem4 = "SELECT * FROM QuickStock WHERE ItemID='" + DRow[0] + "' AND GodownNumber='" + Convert.ToInt32(this.DDLGodown.SelectedValue) + "'";
                        DataTable DTDocItem4 = SQLCEHelper.GetDTRecord(strDocItem4);
                        if (DTDocItem4.Rows.Count > 0)
                        {
                            // An existing stock row for this item and godown has the returned
                            // quantity subtracted; e.g. 10 on hand and a return of "3.00" leaves
                            // 7.
                            string strUpMr = "UPDATE QuickStock Set Quantity=Quantity-'" + RQty + "' WHERE ItemID='" + DRow[0] + "' AND GodownNumber='" + Convert.ToInt32(this.DDLGodown.SelectedValue) + "'";
                            Int32 temp = SQLCEHelper.UpdateRecord(strUpMr);
                        }
                        else
                        {
                            // With no stock row for this item and godown, a new row is inserted
                            // holding the returned quantity.
                            string strUpMr = "INSERT INTO QuickStock (ItemID,GodownNumber,Quantity) VALUES ('" + DRow[0] + "','" + Convert.ToInt32(this.DDLGodown.SelectedValue) + "','" + RQty + "')";
                            Int32 temp = SQLCEHelper.InsertRecord(strUpMr);
                        }

                        // Each line is logged as stock out: TransactionStockIn is "0.00",
                        // TransactionStockOut the returned quantity, the return number is the
                        // document number and the date label's text is the date.
                        string strIns = "INSERT INTO StockLedger (Godown,ProductID,Date,TransactionStockIn,TransactionStockOut,Narration,DocumentType,DocumentNo,Status) VALUES ('" +
                                   Convert.ToInt32(this.DDLGodown.SelectedValue) + "','" +
                                   DRow[0] + "','" +
                                   this.LBLDate.Text + "','0.00','" +
                                   RQty + "','Returning Stock','Returning','" + this.LBLPRNumber.Text.Replace("'", "''") + "','" + true + "')";

                        int RRtn = SQLCEHelper.InsertRecord(strIns);
                    }
                }
            }
            else if (btnSave.Text == "Update")
            {
                DateTime strDocDate = DateTime.ParseExact(LBLDate.Text, "MM/dd/yyyy", CultureInfo.InvariantCulture);


                // Rewrites every header field of the master row named by HFMasterID; HFMasterID
                // must hold an integer or Convert.ToInt32 throws.
                string strMREntry = "UPDATE PurReturnMaster SET " +
                                    "BusinessLocation='" + DDLBusinessLocation.SelectedValue + "'," +
                                    "PRNumber='" + this.LBLPRNumber.Text.Replace("'", "''") + "'," +
                                    "DocDate='" + strDocDate.ToString("yyyy-MM-dd") + "'," +
                                    "RIENumber='" + this.DDLRecItemEntry.SelectedItem.ToString().Replace("'", "''") + "'," +
                                    "Godown='" + this.DDLGodown.SelectedValue + "'," +
                                    "Supplier='" + this.DDLSupplier.SelectedValue + "'," +
                                    "AllowRIE='" + this.CBAllowRIENumber.Checked + "'," +
                                    "Notes='" + this.TBNotes.Text.Replace("'", "''") + "'," +
                                    "TotalTax='" + this.LBLTotalTaxAmount.Text + "'," +
                                    "SubTotal='" + this.LBLSubTotal.Text + "'," +
                                    "TotalAmount='" + this.LBLTotAmount.Text + "'" +
                                    " WHERE ID='" + Convert.ToInt32(HFMasterID.Text) + "'";

                int iRE = SQLCEHelper.UpdateRecord(strMREntry);

                // The return's product rows are deleted and re-inserted from TempDT, so after an
                // update the saved lines match the grid; the stock and ledger steps then run per
                // line as in the insert path.
                INewRecord = Convert.ToInt32(HFMasterID.Text);
                string strDelDetail = "DELETE FROM PurReturnProducts WHERE MID='" + INewRecord + "'";
                int iDel = SQLCEHelper.DeleteRecord(strDelDetail);

                for (int index = 0; index < TempDT.Rows.Count; index++)
                {
                    DataRow DRow = TempDT.Rows[index];
                    string RQty = Convert.ToDouble(DRow[4]).ToString("0.00");
                    string strSMEr = "INSERT INTO PurReturnProducts (" +
                                "MID,PID,Quantity" +
                                ") VALUES ('" +
                                        INewRecord + "','" +
                                        DRow[0] + "','" +
                                        RQty + "')";
                    int iRER = SQLCEHelper.InsertRecord(strSMEr);
                    if (iRER > 0)
                    {

                        string strDocItem4 = "SELECT * FROM QuickStock WHERE ItemID='" + DRow[0] + "' AND GodownNumber='" + Convert.ToInt32(this.DDLGodown.SelectedValue) + "'";
                        DataTable DTDocItem4 = SQLCEHelper.GetDTRecord(strDocItem4);
                        if (DTDocItem4.Rows.Count > 0)
                        {
                            string strUpMr = "UPDATE QuickStock Set Quantity=Quantity-'" + RQty + "' WHERE ItemID='" + DRow[0] + "' AND GodownNumber='" + Convert.ToInt32(this.DDLGodown.SelectedValue) + "'";
                            Int32 temp = SQLCEHelper.UpdateRecord(strUpMr);
                        }
                        else
                        {
                            string strUpMr = "INSERT INTO QuickStock (ItemID,GodownNumber,Quantity) VALUES ('" + DRow[0] + "','" + Convert.ToInt32(this.DDLGodown.SelectedValue) + "','" + RQty + "')";
                            Int32 temp = SQLCEHelper.InsertRecord(strUpMr);
                        }

                        string strIns = "INSERT INTO StockLedger (Godown,ProductID,Date,TransactionStockIn,TransactionStockOut,Narration,DocumentType,DocumentNo) VALUES ('" +
                            Convert.ToInt32(this.DDLGodown.SelectedValue) + "','" +
                            DRow[0] + "','" +
                            this.LBLDate.Text + "','0.00','" +
                            RQty + "','Returning Stock','Returning','" + this.LBLPRNumber.Text.Replace("'", "''") + "')";
                        int RRtn = SQLCEHelper.InsertRecord(strIns);
                    }
                }
                btnSave.Text = "Save";
            }
            return INewRecord;
        }


        /// <summary>
        /// Returns the form to the new-return state: rebinds the header lists in the same order as
        /// LoadReturnFormBasic, computes a fresh return number, sets today's date, clears the text
        /// boxes and totals, sets the button back to "Submit" and replaces TempDT with an empty
        /// table.
        /// </summary>
        private void ClearRecord()
        {
            BindBusinessLocation();
            BindPurReturnCode(DDLBusinessLocation.SelectedValue.ToString());
            BindRIENo();
            BindStoreManager(DDLBusinessLocation.SelectedValue.ToString());
            BindSupplier();
            LBLDate.Text = DateTime.Now.ToString("MM/dd/yyyy");
            // Clearing the box raises its CheckedChanged handler when it was checked, putting the
            // inputs back into receipt mode.
            CBAllowRIENumber.Checked = false;
            TBBarcode.Text = "";
            TBItemName.Text = "";
            TBSearchCode.Text = "";
            TBNotes.Text = "";

            LBLTotalTaxAmount.Text = "0";
            LBLSubTotal.Text = "0";
            LBLTotAmount.Text = "0";
            btnSave.Text = "Submit";
            // CreateDTTable is followed by BindGVPurReturnInner because the grid still shows the
            // previous table until rebound; with the grid now empty, InnerGVData leaves the "0"
            // totals set above.
            CreateDTTable();
            BindGVPurReturnInner();
        }


        #endregion

        /// <summary>
        /// Recomputes a line after its quantity is edited, reading the record ID from cell 1, the
        /// bound ID column. Unit tax = unit price × rate / 100, then the line gets quantity,
        /// subtotal before tax, tax amount, unit price with tax and line total. Example: price 100,
        /// rate 5, quantity 3 give unit tax 5 and "3.00", "300.00", "15.00", "105.00", "315.00".
        /// </summary>
        private void GVPurchaseReturnInner_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            // Changes reported for the header row (RowIndex -1) are ignored.
            if (e.RowIndex >= 0)
            {
                string IRecordID = "0";
                string IEnterQty = "0";
                switch (GVPurchaseReturnInner.Columns[e.ColumnIndex].Name)
                {
                    case "ReturnQty":
                        IEnterQty = (GVPurchaseReturnInner.Rows[e.RowIndex].Cells[e.ColumnIndex].Value).ToString();
                        IRecordID = (GVPurchaseReturnInner.Rows[e.RowIndex].Cells[1].Value).ToString();
                        break;
                }
                string[] ItemArray1 = new string[15];
                // ItemArray1 becomes the shared ItemArray field; its slots are edited in place and
                // written back by UpdateDTTable.
                ItemArray1 = SelectDTTable(Convert.ToInt32(IRecordID));
                var TaxPer = Convert.ToDouble(ItemArray1[11]);
                var Qty = Convert.ToDouble(IEnterQty);
                var UnitPBRTax = Convert.ToDouble(ItemArray1[8]);
                var UnitTaxAmt = UnitPBRTax * TaxPer / 100;

                ItemArray1[4] = Qty.ToString("0.00");
                ItemArray1[9] = (UnitPBRTax * Qty).ToString("0.00");
                ItemArray1[12] = (UnitTaxAmt * Qty).ToString("0.00");
                // The "00.00" format keeps at least two integer digits, so 5.5 shows as "05.50",
                // while quantity, subtotal and tax use "0.00".
                ItemArray1[13] = (UnitPBRTax + UnitTaxAmt).ToString("00.00");
                ItemArray1[14] = ((UnitPBRTax + UnitTaxAmt) * Qty).ToString("00.00");
                UpdateDTTable(Convert.ToInt32(IRecordID), ItemArray1);

                // Rebinding reloads the grid from TempDT and refreshes the totals labels.
                BindGVPurReturnInner();
            }
        }

        /// <summary>
        /// A click on a button cell of a data row removes that item's lines from TempDT; the Remove
        /// column is the button column this grid gets in InitializeComponent. The ID is read from
        /// cell 1, and every line sharing it is removed.
        /// </summary>
        private void GVPurchaseReturnInner_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            DataGridView myDGV = (DataGridView)sender;
            if (myDGV.Columns[e.ColumnIndex] is DataGridViewButtonColumn && e.RowIndex >= 0)
            {
                int IRecordID = Convert.ToInt32(GVPurchaseReturnInner.Rows[e.RowIndex].Cells[1].Value.ToString());
                DeletDTTable(IRecordID);
                BindGVPurReturnInner();
            }
        }

      



        #region "Region1"
        /// <summary>
        /// Component container released when the form is disposed.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            // The container is released only on an explicit dispose (disposing true); the base
            // Form then disposes its controls.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.CBAllowRIENumber = new System.Windows.Forms.CheckBox();
            this.TBSearchCode = new System.Windows.Forms.TextBox();
            this.TBItemName = new System.Windows.Forms.TextBox();
            this.TBBarcode = new System.Windows.Forms.TextBox();
            this.TBNotes = new System.Windows.Forms.TextBox();
            this.DDLSupplier = new System.Windows.Forms.ComboBox();
            this.DDLRecItemEntry = new System.Windows.Forms.ComboBox();
            this.DDLGodown = new System.Windows.Forms.ComboBox();
            this.DDLBusinessLocation = new System.Windows.Forms.ComboBox();
            this.btnCancel = new System.Windows.Forms.Button();
            this.LBAddAllItem = new System.Windows.Forms.Button();
            this.btnSave = new System.Windows.Forms.Button();
            this.label7 = new System.Windows.Forms.Label();
            this.label27 = new System.Windows.Forms.Label();
            this.LBLTotAmount = new System.Windows.Forms.Label();
            this.LBLSubTotal = new System.Windows.Forms.Label();
            this.LBLTotalTaxAmount = new System.Windows.Forms.Label();
            this.label16 = new System.Windows.Forms.Label();
            this.label25 = new System.Windows.Forms.Label();
            this.label15 = new System.Windows.Forms.Label();
            this.label10 = new System.Windows.Forms.Label();
            this.label14 = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.label13 = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.LBLDate = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.LBLPRNumber = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.GVPurchaseReturnInner = new System.Windows.Forms.DataGridView();
            this.GVPOMaster = new System.Windows.Forms.DataGridView();
            this.label34 = new System.Windows.Forms.Label();
            this.label33 = new System.Windows.Forms.Label();
            this.label32 = new System.Windows.Forms.Label();
            this.label31 = new System.Windows.Forms.Label();
            this.Remove = new System.Windows.Forms.DataGridViewButtonColumn();
            this.HFMasterID = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GVPurchaseReturnInner)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GVPOMaster)).BeginInit();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label1.Location = new System.Drawing.Point(27, 4);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(268, 29);
            this.label1.TabIndex = 0;
            this.label1.Text = "Purchase Return Manager";
            // 
            // label2
            // 
            this.label2.BackColor = System.Drawing.Color.Blue;
            this.label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label2.Location = new System.Drawing.Point(31, 39);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(1223, 2);
            this.label2.TabIndex = 0;
            // 
            // pictureBox1
            // 
            this.pictureBox1.Image = global::ObdeRo.Properties.Resources.CloseBtn;
            this.pictureBox1.Location = new System.Drawing.Point(1252, 1);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(35, 29);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pictureBox1.TabIndex = 49;
            this.pictureBox1.TabStop = false;
            this.pictureBox1.Click += new System.EventHandler(this.pictureBox1_Click);
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.White;
            this.panel1.Controls.Add(this.HFMasterID);
            this.panel1.Controls.Add(this.CBAllowRIENumber);
            this.panel1.Controls.Add(this.TBSearchCode);
            this.panel1.Controls.Add(this.TBItemName);
            this.panel1.Controls.Add(this.TBBarcode);
            this.panel1.Controls.Add(this.TBNotes);
            this.panel1.Controls.Add(this.DDLSupplier);
            this.panel1.Controls.Add(this.DDLRecItemEntry);
            this.panel1.Controls.Add(this.DDLGodown);
            this.panel1.Controls.Add(this.DDLBusinessLocation);
            this.panel1.Controls.Add(this.btnCancel);
            this.panel1.Controls.Add(this.LBAddAllItem);
            this.panel1.Controls.Add(this.btnSave);
            this.panel1.Controls.Add(this.label7);
            this.panel1.Controls.Add(this.label27);
            this.panel1.Controls.Add(this.LBLTotAmount);
            this.panel1.Controls.Add(this.LBLSubTotal);
            this.panel1.Controls.Add(this.LBLTotalTaxAmount);
            this.panel1.Controls.Add(this.label16);
            this.panel1.Controls.Add(this.label25);
            this.panel1.Controls.Add(this.label15);
            this.panel1.Controls.Add(this.label10);
            this.panel1.Controls.Add(this.label14);
            this.panel1.Controls.Add(this.label5);
            this.panel1.Controls.Add(this.label13);
            this.panel1.Controls.Add(this.label6);
            this.panel1.Controls.Add(this.LBLDate);
            this.panel1.Controls.Add(this.label4);
            this.panel1.Controls.Add(this.LBLPRNumber);
            this.panel1.Controls.Add(this.label3);
            this.panel1.Controls.Add(this.GVPurchaseReturnInner);
            this.panel1.Controls.Add(this.GVPOMaster);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.pictureBox1);
            this.panel1.Controls.Add(this.label34);
            this.panel1.Controls.Add(this.label33);
            this.panel1.Controls.Add(this.label32);
            this.panel1.Controls.Add(this.label31);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.panel1.Location = new System.Drawing.Point(4, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1285, 742);
            this.panel1.TabIndex = 50;
            // 
            // CBAllowRIENumber
            // 
            this.CBAllowRIENumber.AutoSize = true;
            this.CBAllowRIENumber.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.CBAllowRIENumber.Location = new System.Drawing.Point(830, 255);
            this.CBAllowRIENumber.Name = "CBAllowRIENumber";
            this.CBAllowRIENumber.Size = new System.Drawing.Size(248, 23);
            this.CBAllowRIENumber.TabIndex = 60;
            this.CBAllowRIENumber.Text = "Allow to return without RIE Number";
            this.CBAllowRIENumber.UseVisualStyleBackColor = true;
            this.CBAllowRIENumber.CheckedChanged += new System.EventHandler(this.CBAllowRIENumber_CheckedChanged);
            // 
            // TBSearchCode
            // 
            this.TBSearchCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend;
            this.TBSearchCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource;
            this.TBSearchCode.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBSearchCode.Location = new System.Drawing.Point(1054, 385);
            this.TBSearchCode.Name = "TBSearchCode";
            this.TBSearchCode.Size = new System.Drawing.Size(200, 25);
            this.TBSearchCode.TabIndex = 59;
            this.TBSearchCode.KeyDown += new System.Windows.Forms.KeyEventHandler(this.TBSearchCode_KeyDown);
            // 
            // TBItemName
            // 
            this.TBItemName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend;
            this.TBItemName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource;
            this.TBItemName.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBItemName.Location = new System.Drawing.Point(1054, 354);
            this.TBItemName.Name = "TBItemName";
            this.TBItemName.Size = new System.Drawing.Size(200, 25);
            this.TBItemName.TabIndex = 59;
            this.TBItemName.KeyDown += new System.Windows.Forms.KeyEventHandler(this.TBItemName_KeyDown);
            // 
            // TBBarcode
            // 
            this.TBBarcode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend;
            this.TBBarcode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource;
            this.TBBarcode.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBBarcode.Location = new System.Drawing.Point(1054, 320);
            this.TBBarcode.Name = "TBBarcode";
            this.TBBarcode.Size = new System.Drawing.Size(200, 25);
            this.TBBarcode.TabIndex = 59;
            this.TBBarcode.KeyDown += new System.Windows.Forms.KeyEventHandler(this.TBBarcode_KeyDown);
            // 
            // TBNotes
            // 
            this.TBNotes.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBNotes.Location = new System.Drawing.Point(31, 584);
            this.TBNotes.Multiline = true;
            this.TBNotes.Name = "TBNotes";
            this.TBNotes.Size = new System.Drawing.Size(424, 89);
            this.TBNotes.TabIndex = 58;
            // 
            // DDLSupplier
            // 
            this.DDLSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.DDLSupplier.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.DDLSupplier.FormattingEnabled = true;
            this.DDLSupplier.Location = new System.Drawing.Point(255, 385);
            this.DDLSupplier.Name = "DDLSupplier";
            this.DDLSupplier.Size = new System.Drawing.Size(200, 25);
            this.DDLSupplier.TabIndex = 53;
            // 
            // DDLRecItemEntry
            // 
            this.DDLRecItemEntry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.DDLRecItemEntry.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.DDLRecItemEntry.FormattingEnabled = true;
            this.DDLRecItemEntry.Location = new System.Drawing.Point(255, 320);
            this.DDLRecItemEntry.Name = "DDLRecItemEntry";
            this.DDLRecItemEntry.Size = new System.Drawing.Size(200, 25);
            this.DDLRecItemEntry.TabIndex = 53;
            this.DDLRecItemEntry.SelectedIndexChanged += new System.EventHandler(this.DDLRecItemEntry_SelectedIndexChanged);
            // 
            // DDLGodown
            // 
            this.DDLGodown.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.DDLGodown.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.DDLGodown.FormattingEnabled = true;
            this.DDLGodown.Location = new System.Drawing.Point(255, 353);
            this.DDLGodown.Name = "DDLGodown";
            this.DDLGodown.Size = new System.Drawing.Size(200, 25);
            this.DDLGodown.TabIndex = 53;
            this.DDLGodown.SelectedIndexChanged += new System.EventHandler(this.DDLGodown_SelectedIndexChanged);
            // 
            // DDLBusinessLocation
            // 
            this.DDLBusinessLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.DDLBusinessLocation.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.DDLBusinessLocation.FormattingEnabled = true;
            this.DDLBusinessLocation.Location = new System.Drawing.Point(255, 255);
            this.DDLBusinessLocation.Name = "DDLBusinessLocation";
            this.DDLBusinessLocation.Size = new System.Drawing.Size(200, 25);
            this.DDLBusinessLocation.TabIndex = 53;
            // 
            // btnCancel
            // 
            this.btnCancel.BackColor = System.Drawing.Color.Blue;
            this.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand;
            this.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCancel.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnCancel.ForeColor = System.Drawing.Color.White;
            this.btnCancel.Location = new System.Drawing.Point(1117, 697);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(137, 32);
            this.btnCancel.TabIndex = 52;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = false;
            this.btnCancel.Click += new System.EventHandler(this.BottomBtnControls);
            // 
            // LBAddAllItem
            // 
            this.LBAddAllItem.BackColor = System.Drawing.Color.Blue;
            this.LBAddAllItem.Cursor = System.Windows.Forms.Cursors.Hand;
            this.LBAddAllItem.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.LBAddAllItem.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBAddAllItem.ForeColor = System.Drawing.Color.White;
            this.LBAddAllItem.Location = new System.Drawing.Point(567, 377);
            this.LBAddAllItem.Name = "LBAddAllItem";
            this.LBAddAllItem.Size = new System.Drawing.Size(137, 32);
            this.LBAddAllItem.TabIndex = 52;
            this.LBAddAllItem.Text = "Add All Items";
            this.LBAddAllItem.UseVisualStyleBackColor = false;
            this.LBAddAllItem.Click += new System.EventHandler(this.LBAddAllItem_Click);
            // 
            // btnSave
            // 
            this.btnSave.BackColor = System.Drawing.Color.Blue;
            this.btnSave.Cursor = System.Windows.Forms.Cursors.Hand;
            this.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnSave.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnSave.ForeColor = System.Drawing.Color.White;
            this.btnSave.Location = new System.Drawing.Point(947, 697);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(137, 32);
            this.btnSave.TabIndex = 52;
            this.btnSave.Text = "Submit";
            this.btnSave.UseVisualStyleBackColor = false;
            this.btnSave.Click += new System.EventHandler(this.BottomBtnControls);
            // 
            // label7
            // 
            this.label7.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label7.Location = new System.Drawing.Point(957, 651);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(139, 22);
            this.label7.TabIndex = 51;
            this.label7.Text = "Total Amount : ";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label27
            // 
            this.label27.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label27.Location = new System.Drawing.Point(957, 615);
            this.label27.Name = "label27";
            this.label27.Size = new System.Drawing.Size(139, 22);
            this.label27.TabIndex = 51;
            this.label27.Text = "Total Qty : ";
            this.label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLTotAmount
            // 
            this.LBLTotAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLTotAmount.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLTotAmount.Location = new System.Drawing.Point(1126, 651);
            this.LBLTotAmount.Name = "LBLTotAmount";
            this.LBLTotAmount.Size = new System.Drawing.Size(128, 22);
            this.LBLTotAmount.TabIndex = 51;
            this.LBLTotAmount.Text = "...";
            this.LBLTotAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLSubTotal
            // 
            this.LBLSubTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLSubTotal.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLSubTotal.Location = new System.Drawing.Point(1126, 615);
            this.LBLSubTotal.Name = "LBLSubTotal";
            this.LBLSubTotal.Size = new System.Drawing.Size(128, 22);
            this.LBLSubTotal.TabIndex = 51;
            this.LBLSubTotal.Text = "...";
            this.LBLSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLTotalTaxAmount
            // 
            this.LBLTotalTaxAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLTotalTaxAmount.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLTotalTaxAmount.Location = new System.Drawing.Point(1126, 583);
            this.LBLTotalTaxAmount.Name = "LBLTotalTaxAmount";
            this.LBLTotalTaxAmount.Size = new System.Drawing.Size(128, 22);
            this.LBLTotalTaxAmount.TabIndex = 51;
            this.LBLTotalTaxAmount.Text = "...";
            this.LBLTotalTaxAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label16
            // 
            this.label16.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label16.Location = new System.Drawing.Point(830, 385);
            this.label16.Name = "label16";
            this.label16.Size = new System.Drawing.Size(211, 22);
            this.label16.TabIndex = 51;
            this.label16.Text = "Search Code :";
            this.label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label25
            // 
            this.label25.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label25.Location = new System.Drawing.Point(957, 581);
            this.label25.Name = "label25";
            this.label25.Size = new System.Drawing.Size(139, 22);
            this.label25.TabIndex = 51;
            this.label25.Text = "Total Tax Amount : ";
            this.label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label15
            // 
            this.label15.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label15.Location = new System.Drawing.Point(830, 320);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(211, 22);
            this.label15.TabIndex = 51;
            this.label15.Text = "Barcode :";
            this.label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label10
            // 
            this.label10.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label10.Location = new System.Drawing.Point(31, 385);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(211, 22);
            this.label10.TabIndex = 51;
            this.label10.Text = "Supplier : ";
            this.label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label14
            // 
            this.label14.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label14.Location = new System.Drawing.Point(830, 353);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(211, 22);
            this.label14.TabIndex = 51;
            this.label14.Text = "Item Name :";
            this.label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label5
            // 
            this.label5.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label5.Location = new System.Drawing.Point(31, 320);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(211, 22);
            this.label5.TabIndex = 51;
            this.label5.Text = "Select Received Item Entry : ";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label13
            // 
            this.label13.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label13.Location = new System.Drawing.Point(830, 288);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(211, 22);
            this.label13.TabIndex = 51;
            this.label13.Text = "Date : ";
            this.label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label6
            // 
            this.label6.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label6.Location = new System.Drawing.Point(31, 353);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(211, 22);
            this.label6.TabIndex = 51;
            this.label6.Text = "Store Manager : ";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLDate
            // 
            this.LBLDate.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLDate.Location = new System.Drawing.Point(1054, 290);
            this.LBLDate.Name = "LBLDate";
            this.LBLDate.Size = new System.Drawing.Size(200, 22);
            this.LBLDate.TabIndex = 51;
            this.LBLDate.Text = "...";
            // 
            // label4
            // 
            this.label4.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label4.Location = new System.Drawing.Point(31, 288);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(211, 22);
            this.label4.TabIndex = 51;
            this.label4.Text = "Purchase Return Number : ";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLPRNumber
            // 
            this.LBLPRNumber.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLPRNumber.Location = new System.Drawing.Point(255, 290);
            this.LBLPRNumber.Name = "LBLPRNumber";
            this.LBLPRNumber.Size = new System.Drawing.Size(200, 22);
            this.LBLPRNumber.TabIndex = 51;
            this.LBLPRNumber.Text = "...";
            // 
            // label3
            // 
            this.label3.Font = new System.Drawing.Font("Segoe UI", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label3.Location = new System.Drawing.Point(31, 255);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(211, 22);
            this.label3.TabIndex = 51;
            this.label3.Text = "Select Business Location : ";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // GVPurchaseReturnInner
            // 
            this.GVPurchaseReturnInner.AllowUserToAddRows = false;
            this.GVPurchaseReturnInner.AllowUserToDeleteRows = false;
            this.GVPurchaseReturnInner.BackgroundColor = System.Drawing.Color.White;
            this.GVPurchaseReturnInner.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.GVPurchaseReturnInner.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Remove});
            this.GVPurchaseReturnInner.Location = new System.Drawing.Point(31, 426);
            this.GVPurchaseReturnInner.Name = "GVPurchaseReturnInner";
            this.GVPurchaseReturnInner.Size = new System.Drawing.Size(1223, 139);
            this.GVPurchaseReturnInner.TabIndex = 50;
            this.GVPurchaseReturnInner.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.GVPurchaseReturnInner_CellContentClick);
            this.GVPurchaseReturnInner.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this.GVPurchaseReturnInner_CellValueChanged);
            // 
            // GVPOMaster
            // 
            this.GVPOMaster.AllowUserToAddRows = false;
            this.GVPOMaster.AllowUserToDeleteRows = false;
            this.GVPOMaster.BackgroundColor = System.Drawing.Color.White;
            this.GVPOMaster.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.GVPOMaster.Location = new System.Drawing.Point(31, 68);
            this.GVPOMaster.Name = "GVPOMaster";
            this.GVPOMaster.Size = new System.Drawing.Size(1223, 164);
            this.GVPOMaster.TabIndex = 50;
            this.GVPOMaster.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.GVPOMaster_CellClick);
            // 
            // label34
            // 
            this.label34.BackColor = System.Drawing.Color.Blue;
            this.label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label34.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label34.Location = new System.Drawing.Point(31, 685);
            this.label34.Name = "label34";
            this.label34.Size = new System.Drawing.Size(1223, 2);
            this.label34.TabIndex = 0;
            // 
            // label33
            // 
            this.label33.BackColor = System.Drawing.Color.Blue;
            this.label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label33.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label33.Location = new System.Drawing.Point(31, 570);
            this.label33.Name = "label33";
            this.label33.Size = new System.Drawing.Size(1223, 2);
            this.label33.TabIndex = 0;
            // 
            // label32
            // 
            this.label32.BackColor = System.Drawing.Color.Blue;
            this.label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label32.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label32.Location = new System.Drawing.Point(31, 419);
            this.label32.Name = "label32";
            this.label32.Size = new System.Drawing.Size(1223, 2);
            this.label32.TabIndex = 0;
            // 
            // label31
            // 
            this.label31.BackColor = System.Drawing.Color.Blue;
            this.label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label31.Font = new System.Drawing.Font("Microsoft Sans Serif", 14F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label31.Location = new System.Drawing.Point(31, 241);
            this.label31.Name = "label31";
            this.label31.Size = new System.Drawing.Size(1223, 2);
            this.label31.TabIndex = 0;
            // 
            // Remove
            // 
            this.Remove.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.Remove.HeaderText = "Remove";
            this.Remove.Name = "Remove";
            this.Remove.Text = "Remove";
            this.Remove.UseColumnTextForButtonValue = true;
            this.Remove.Width = 80;
            // 
            // HFMasterID
            // 
            this.HFMasterID.Location = new System.Drawing.Point(544, 255);
            this.HFMasterID.Name = "HFMasterID";
            this.HFMasterID.Size = new System.Drawing.Size(114, 32);
            this.HFMasterID.TabIndex = 61;
            this.HFMasterID.Visible = false;
            // 
            // PurchaseReturn
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Blue;
            this.ClientSize = new System.Drawing.Size(1293, 749);
            this.Controls.Add(this.panel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "PurchaseReturn";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "POMaster";
            this.Load += new System.EventHandler(this.PurchaseReturn_Load);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GVPurchaseReturnInner)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GVPOMaster)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.Panel panel1;
        /// <summary>
        /// Lists saved returns; filled and rebuilt by LoadReturnRecords.
        /// </summary>
        private System.Windows.Forms.DataGridView GVPOMaster;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label label4;
        /// <summary>
        /// Holds the return number built by BindPurReturnCode or loaded by EditPRRecord; saved as
        /// PRNumber and used as the ledger document number.
        /// </summary>
        private System.Windows.Forms.Label LBLPRNumber;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label27;
        private System.Windows.Forms.Label LBLTotalTaxAmount;
        private System.Windows.Forms.Label label25;
        /// <summary>
        /// Shows TempDT's line items; its ReturnQty cells are edited directly and drive the line
        /// recalculation.
        /// </summary>
        private System.Windows.Forms.DataGridView GVPurchaseReturnInner;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Button btnSave;
        private System.Windows.Forms.Label label34;
        private System.Windows.Forms.Label label33;
        private System.Windows.Forms.Label label32;
        private System.Windows.Forms.Label label31;
        private System.Windows.Forms.ComboBox DDLRecItemEntry;
        private System.Windows.Forms.ComboBox DDLBusinessLocation;
        private System.Windows.Forms.TextBox TBNotes;
        private System.Windows.Forms.ComboBox DDLSupplier;
        private System.Windows.Forms.ComboBox DDLGodown;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Label LBLTotAmount;
        private System.Windows.Forms.Label LBLSubTotal;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Label label6;
        /// <summary>
        /// Chooses between a return without a receipt and one against a receipt; its state is saved
        /// as AllowRIE.
        /// </summary>
        private System.Windows.Forms.CheckBox CBAllowRIENumber;
        private System.Windows.Forms.TextBox TBSearchCode;
        private System.Windows.Forms.TextBox TBItemName;
        private System.Windows.Forms.TextBox TBBarcode;
        private System.Windows.Forms.Button LBAddAllItem;
        private System.Windows.Forms.Label label16;
        private System.Windows.Forms.Label label15;
        private System.Windows.Forms.Label label14;
        private System.Windows.Forms.Label label13;
        /// <summary>
        /// Holds the document date as text, written as MM/dd/yyyy by LoadReturnFormBasic and
        /// ClearRecord and parsed in that format by SubmitReturnRecord.
        /// </summary>
        private System.Windows.Forms.Label LBLDate;

        #endregion

        /// <summary>
        /// Button column added to the inner grid before binding, so it sits at index 0 and the
        /// bound TempDT columns start at index 1.
        /// </summary>
        private System.Windows.Forms.DataGridViewButtonColumn Remove;
        /// <summary>
        /// Hidden label used as storage for the ID of the return being edited; EditPRRecord writes
        /// it and the update path of SubmitReturnRecord reads it.
        /// </summary>
        private System.Windows.Forms.Label HFMasterID;

    }
}
