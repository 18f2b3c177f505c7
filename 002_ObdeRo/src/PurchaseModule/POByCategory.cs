/*
 * Lets the user pick an item category, load that category's items into an in-memory DataTable,
 * enter order quantities, and hand the checked rows back to whoever listens to UpdateEventHandler.
 * On Load, OrgID is set, the category drop-down is filled from ItemCategories, and the empty
 * POCatDT schema is built; Load must run before "View Items" so the table has its columns. "View
 * Items" queries Item and, for each row, adds the stock, price, supplier name and category name
 * from further queries through SQLCEHelper, then binds the table to GVItem. "Submit" checks the
 * checked rows, appends their IDs and quantities to the static SelectedIDs and SelectedQtys
 * strings, raises the event and closes the form.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo.PurchaseModule
{
    public partial class POByCategory : Form
    {
        /// <summary>
        /// Event payload with a single string Data; RefreshDT sends it with Data left unset, so
        /// listeners get their results from the static fields instead.
        /// </summary>
        public class UpdateEventArgs : EventArgs
        {
            string s;
            public string Data
            {
                get { return s; }
                set { s = value; }
            }
            public UpdateEventArgs()
            { }
        }
        public delegate void updatedelegate(Object sender, UpdateEventArgs Args);

        public event updatedelegate UpdateEventHandler;

        /// <summary>
        /// Raises UpdateEventHandler with new empty args. button2_Click calls it only after
        /// SelectedIDs and SelectedQtys have been appended, so subscribers can read them.
        /// </summary>
        private void RefreshDT()
        {
            UpdateEventArgs args = new UpdateEventArgs();
            UpdateEventHandler(this, args);
        }
        /// <summary>
        /// Holds the rows shown in GVItem; CreatePOCatDTTable replaces it with a new instance.
        /// </summary>
        System.Data.DataTable POCatDT = new System.Data.DataTable();
        /// <summary>
        /// Eleven slots: index 0 is unused and slots 1 to 10 map in order to the columns ID through
        /// Quantity, matching the positions InsertPOCatDTTable reads.
        /// </summary>
        string[] POCatArray = new string[11];
        private void CreatePOCatDTTable()
        {
            POCatDT = new System.Data.DataTable();
            // The table was just created, so this test always passes and the columns are always
            // added.
            if (POCatDT.Columns.Count == 0)
            {
                // Column order is relied on by index elsewhere: BindInnerGVq formats columns 0 to
                // 10, and button2_Click reads cell 0 as Select and cell 1 as ID.
                POCatDT.Columns.Add("Select", typeof(System.Boolean));
                POCatDT.Columns.Add("ID", typeof(System.Int32));
                POCatDT.Columns.Add("Supplier", typeof(System.String));
                POCatDT.Columns.Add("Category", typeof(System.String));
                POCatDT.Columns.Add("Barcode", typeof(System.String));
                POCatDT.Columns.Add("Item Name", typeof(System.String));
                POCatDT.Columns.Add("Sales Price", typeof(System.String));
                POCatDT.Columns.Add("Current Qty", typeof(System.String));
                POCatDT.Columns.Add("Physical Qty", typeof(System.String));
                POCatDT.Columns.Add("Last Sale Qty", typeof(System.String));
                POCatDT.Columns.Add("Quantity", typeof(System.String));
            }
        }
        private void InsertPOCatDTTable(string[] POCatArray)
        {
            // Each new row starts unchecked; the ten values after false come from slots 1 to 10 of
            // the array.
            POCatDT.Rows.Add(false, POCatArray[1], POCatArray[2], POCatArray[3], POCatArray[4], POCatArray[5], POCatArray[6], POCatArray[7], POCatArray[8], POCatArray[9], POCatArray[10]);
        }
        private string[] SelectPOCatDTTable(int ID)
        {
            // Scans backward and copies every matching row into the shared POCatArray field, so
            // when several rows match, the lowest-index one is copied last and wins. With no
            // match, the array keeps whatever an earlier call left in it. The returned array is
            // that same field.
            for (int i = POCatDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow dr = POCatDT.Rows[i];
                if ((int)dr[0] == ID)
                {
                    POCatArray[1] = dr["ID"].ToString();
                    POCatArray[2] = dr["Supplier"].ToString();
                    POCatArray[3] = dr["Category"].ToString();
                    POCatArray[4] = dr["Barcode"].ToString();
                    POCatArray[5] = dr["Item Name"].ToString();
                    POCatArray[6] = dr["Sales Price"].ToString();
                    POCatArray[7] = dr["Current Qty"].ToString();
                    POCatArray[8] = dr["Physical Qty"].ToString();
                    POCatArray[9] = dr["Last Sale Qty"].ToString();
                    POCatArray[10] = dr["Quantity"].ToString();
                }
            }
            return POCatArray;
        }
        private void UpdatePOCatDTTable(object RecordID, string[] POCatArray)
        {
            // Writes slots 1 to 10 back into every matching row; slot 0 is ignored.
            for (int i = POCatDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow dr = POCatDT.Rows[i];
                if ((int)dr[0] == Convert.ToInt32(RecordID))
                {
                    dr["ID"] = POCatArray[1].ToString();
                    dr["Supplier"] = POCatArray[2].ToString();
                    dr["Category"] = POCatArray[3].ToString();
                    dr["Barcode"] = POCatArray[4].ToString();
                    dr["Item Name"] = POCatArray[5].ToString();
                    dr["Sales Price"] = POCatArray[6].ToString();
                    dr["Current Qty"] = POCatArray[7].ToString();
                    dr["Physical Qty"] = POCatArray[8].ToString();
                    dr["Last Sale Qty"] = POCatArray[9].ToString();
                    dr["Quantity"] = POCatArray[10].ToString();
                }
            }
        }
        private void DeletPOCatDTTable(int ID)
        {
            for (int i = POCatDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow dr = POCatDT.Rows[i];
                // Compares the ID column. Walking from the last row down keeps the indexes of rows
                // not yet visited unchanged when a row is deleted.
                if ((int)dr[1] == ID)
                {
                    dr.Delete();
                }
            }
            // Commits the deletions so deleted rows leave the table and the grid.
            POCatDT.AcceptChanges();
        }



        /// <summary>
        /// Static fields are shared by every instance of the form, so values set here outlive the
        /// form after it closes.
        /// </summary>
        public static int OrgID = 0;
        public static int BLID = 0;
        /// <summary>
        /// Comma-terminated lists built by button2_Click; they are appended to and never cleared in
        /// this class.
        /// </summary>
        public static string SelectedIDs = "";
        public static string SelectedQtys = "";
        public POByCategory()
        {
            InitializeComponent();
        } 
        public POByCategory(POMaster CF)
        {
            InitializeComponent();
        } 
        private void button1_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void POByCategory_Load(object sender, EventArgs e)
        {
            try
            {
                // BindCategoryList filters by OrgID, so it must be set before that call.
                OrgID = 28;
                BLID = 20;
                BindCategoryList();
                CreatePOCatDTTable();
            }
            catch (System.Exception EX)
            {
                
            }
        }
        private void BindCategoryList()
        {
            try
            {
                string QueryText = "SELECT ID,Name FROM ItemCategories WHERE OrgID='" + OrgID + "'";
                System.Data.DataTable CateListdt = SQLCEHelper.GetDTRecord(QueryText);
                // Adds a placeholder row with ID 0 and text "Select" at index 0;
                // btnGetItemList_Click treats index 0 as no category chosen.
                System.Data.DataRow NewRow = CateListdt.NewRow();
                NewRow[0] = 0;
                NewRow[1] = "Select";
                CateListdt.Rows.InsertAt(NewRow, 0);
                if (CateListdt.Rows.Count > 0)
                {
                    DDLCategory.DataSource = CateListdt;
                    DDLCategory.DisplayMember = "Name";
                    DDLCategory.ValueMember = "ID";
                }
                else
                {
                    DDLCategory.DataSource = null;
                    DDLCategory.Items.Clear();
                }
            }
            catch (System.Exception Ex)
            {
            }
        }

        /// <summary>
        /// Doubles single quotes so a value can sit inside a quoted SQL literal, e.g. O'Neil
        /// becomes O''Neil.
        /// </summary>
        private static string EscapeSqlValue(object value)
        {
            return Convert.ToString(value).Replace("'", "''");
        }

        private void btnGetItemList_Click(object sender, EventArgs e)
        {
            try
            {
              
                // Index 0 is the "Select" placeholder row.
                if (DDLCategory.SelectedIndex > 0)
                {
                    // The pattern has no wildcards, so this matches items whose Category equals
                    // the selected category's ID.
                    string SelQ1 = "SELECT * FROM Item WHERE Category LIKE '" + EscapeSqlValue(DDLCategory.SelectedValue) + "'";
                    System.Data.DataTable Dt1 = SQLCEHelper.GetDTRecord(SelQ1);
                    if (Dt1.Rows.Count > 0)
                    {
                        // Each item triggers four further queries: stock, price, supplier and
                        // category.
                        for (int i = 0; i < Dt1.Rows.Count; i++)
                        {
                            string Supplier, Category,ItemId="",BasicOriginalPrice= "0.00";
                            ItemId = Dt1.Rows[i]["ID"].ToString();

                            string SelQ3 = "SELECT * FROM QuickStock WHERE ItemID='" + EscapeSqlValue(ItemId) + "'";
                            System.Data.DataTable Dt3 = SQLCEHelper.GetDTRecord(SelQ3);

                            string Quantity, PhysicalQty;
                            // Only the first QuickStock row is used; with none, both quantities
                            // default to "0.00".
                            if (Dt3.Rows.Count > 0)
                            {
                                Quantity = Dt3.Rows[0]["Quantity"].ToString();
                                PhysicalQty = Dt3.Rows[0]["SecondaryQuantity"].ToString();
                            }
                            else
                            {
                                Quantity = "0.00";
                                PhysicalQty = "0.00";

                            }

                            string SelQ5 = "SELECT * FROM ItemPrice WHERE ItemId='" + EscapeSqlValue(ItemId) + "'";
                            System.Data.DataTable Dt5 = SQLCEHelper.GetDTRecord(SelQ5);
                            // The price stays "0.00" when the item has no ItemPrice row.
                            if (Dt5.Rows.Count > 0)
                            {
                                BasicOriginalPrice = Dt5.Rows[0]["BasicOriginalPrice"].ToString();
                            }

                            string SupllierSel = "SELECT * FROM Supplier WHERE ID='" + EscapeSqlValue(Dt1.Rows[i]["Supplier"].ToString()) + "'";
                            System.Data.DataTable SupllierDT = SQLCEHelper.GetDTRecord(SupllierSel);
                            // Shows the supplier's name instead of its ID, or an empty string when
                            // no supplier matches.
                            if (SupllierDT.Rows.Count > 0)
                            {
                                Supplier = SupllierDT.Rows[0]["Name"].ToString();
                            }
                            else
                                Supplier = "";

                            string CatSel = "SELECT * FROM ItemCategories WHERE ID='" + EscapeSqlValue(Dt1.Rows[i]["Category"].ToString()) + "'";
                            System.Data.DataTable CtatDT = SQLCEHelper.GetDTRecord(CatSel);
                            if (CtatDT.Rows.Count > 0)
                            {
                                Category = CtatDT.Rows[0]["Name"].ToString();
                            }
                            else
                                Category = "";
                            // Last sale quantity is always shown as "0.00".
                            string LastSaleQty = "0.00";

                            string[] ItemArray = new string[11];
                            ItemArray[1] = Dt1.Rows[i]["ID"].ToString();
                            ItemArray[2] = Supplier;
                            ItemArray[3] = Category;
                            ItemArray[4] = Dt1.Rows[i]["Barcode"].ToString();
                            ItemArray[5] = Dt1.Rows[i]["Name"].ToString();
                            ItemArray[6] = BasicOriginalPrice;
                            ItemArray[7] = Quantity;
                            ItemArray[8] = PhysicalQty; 
                            ItemArray[9] = LastSaleQty;
                            // The order quantity starts at "0.00", which button2_Click counts as
                            // not entered.
                            ItemArray[10] = "0.00";
                            // Rows are appended to whatever POCatDT already holds; the table is
                            // only recreated on Load.
                            InsertPOCatDTTable(ItemArray);
                        }
                        BindInnerGVq();
                    }
                }
                else
                {
                    MessageBox.Show("Please Select Category First !");
                }
              
            }
            catch (Exception ex)
            {

            }
        }
        private void BindInnerGVq()
        {
            try
            {
                // Indexes follow CreatePOCatDTTable. The ID column is hidden, and only Select and
                // Quantity stay editable, so the user can tick rows and type quantities only.
                GVItem.DataSource = POCatDT;
                GVItem.Columns[0].Width = 40;
                GVItem.Columns[1].Visible = false;// ID
                GVItem.Columns[2].ReadOnly = true;//supplier
                GVItem.Columns[3].ReadOnly = true;//category
                GVItem.Columns[4].ReadOnly = true;// barcode
                GVItem.Columns[5].ReadOnly = true;//Name
                GVItem.Columns[6].ReadOnly = true;//Price
                GVItem.Columns[7].ReadOnly = true;//Qty
                GVItem.Columns[8].ReadOnly = true;//physical Qty
                GVItem.Columns[9].ReadOnly = true;//Lastqty
                GVItem.Columns[10].ReadOnly = false;//OrderQty
            }
            catch (System.Exception ex)
            {
            }
        }

        private void button2_Click(object sender, EventArgs e)
        {
            try
            {
                // First pass: every checked row needs a quantity other than "" and exactly "0.00".
                // The first failing row shows a message and stops the loop. validate ends true
                // only if at least one row is checked and none failed, so with nothing checked,
                // Submit does nothing.
                bool validate=false;
                foreach (DataGridViewRow row in GVItem.Rows)
                {                  
                    string quantity = row.Cells["Quantity"].Value.ToString(); 

                    bool Checked =Convert.ToBoolean(row.Cells["Select"].Value);
                    if (Checked)
                    {
                        // This is a plain string comparison, so "0" or "0.0" pass the check.
                        if (quantity != "" && quantity != "0.00") { validate = true; }
                        else
                        {
                            validate = false;
                            MessageBox.Show("Qty Should Be Mandatory...........");
                            break;
                        }
                
                    }


                }


                if (validate) {

                // Second pass: for example, checked items 12 and 15 with quantities 3 and 5 append
                // "12,15," to SelectedIDs and "3,5," to SelectedQtys.
                foreach (DataGridViewRow row in GVItem.Rows)
                {                  
                    string ItemID = row.Cells[1].Value.ToString();
                    string quantity = row.Cells["Quantity"].Value.ToString(); 

                    bool Checked =Convert.ToBoolean(row.Cells[0].Value);
                    if (Checked)
                    {
                                SelectedIDs = SelectedIDs +ItemID + ',';
                                SelectedQtys = SelectedQtys + quantity + ",";
                    }
                }

                // The event is raised before Close, so subscribers see the updated static lists
                // while the form is still open.
                RefreshDT();
                this.Close();
                }
            }
            catch (Exception ex)
            {

            }
        }
    }
}
