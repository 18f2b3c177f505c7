/*
 * Keeps an invoice's line items in one shared in-memory table, with every column stored as text.
 * CreateDTTable must run first to build the table. Other code then adds, reads, updates, deletes
 * and re-prices rows by the ID in column 0. Quantity changes recompute each money column from the
 * row's stored unit price, tax rate and discount. That path looks up the item's TaxInclude flag in
 * the database. TotalDetails sums the columns for the invoice footer.
 */
using System;
using System.Data;
using System.Windows.Forms;
using Microsoft.ApplicationBlocks.Data;
using System.Data.SqlClient;
using Microsoft.Reporting.WinForms;



namespace ObdeRo.App_Code
{
    class InvDataTable
    {
        /// <summary>
        /// Shared by every caller and replaced by CreateDTTable, so any DataRow kept from before a
        /// reset no longer belongs to the current table.
        /// </summary>
        public static DataTable TempDT = new DataTable();
        /// <summary>
        /// SelectDTTable fills and returns this same array, so each call overwrites the array an
        /// earlier caller was given.
        /// </summary>
        public static string[] ItemArray = new string[10];

        /// <summary>
        /// Throws away any rows already held and starts an empty table with ten text columns in the
        /// order the string arrays use.
        /// </summary>
        public static void CreateDTTable()
        {
            TempDT = new DataTable();
            // A table made on the line above has no columns yet, so this branch runs on every
            // call.
            if (TempDT.Columns.Count == 0)
            {
                TempDT.Columns.Add("ID", typeof(string));
                TempDT.Columns.Add("Name", typeof(string));
                TempDT.Columns.Add("Qty", typeof(string));
                TempDT.Columns.Add("UnitPrice", typeof(string));
                TempDT.Columns.Add("TotalPrice", typeof(string));
                TempDT.Columns.Add("DisPer", typeof(string));
                TempDT.Columns.Add("DisValue", typeof(string));
                TempDT.Columns.Add("TaxPer", typeof(string));
                TempDT.Columns.Add("TaxValue", typeof(string));
                TempDT.Columns.Add("FinalPrice", typeof(string));
            }
        }
        /// <summary>
        /// Does not check for an existing row with the same ID, so adding an item twice gives two
        /// rows that later lookups all match.
        /// </summary>
        public static void InsertDTTable(string[] ItemArray)
        {
            TempDT.Rows.Add(new object[] { ItemArray[0], ItemArray[1], ItemArray[2], ItemArray[3], ItemArray[4], ItemArray[5], ItemArray[6], ItemArray[7], ItemArray[8], ItemArray[9] });
        }
        /// <summary>
        /// Scans from the last row to the first, so if IDs repeat, the earliest matching row is the
        /// one left in the array. With no match, the array keeps whatever an earlier call put
        /// there, so callers compare element 0 with the ID to tell a hit from a miss.
        /// </summary>
        public static string[] SelectDTTable(string ID)
        {
            for (int i = TempDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow DR = TempDT.Rows[i];
                if (DR[0].ToString() == ID)
                {
                    ItemArray[0] = ID.ToString();
                    ItemArray[1] = DR["Name"].ToString();
                    ItemArray[2] = DR["Qty"].ToString();
                    ItemArray[3] = DR["UnitPrice"].ToString();
                    ItemArray[4] = DR["TotalPrice"].ToString();
                    ItemArray[5] = DR["DisPer"].ToString();
                    ItemArray[6] = DR["DisValue"].ToString();
                    ItemArray[7] = DR["TaxPer"].ToString();
                    ItemArray[8] = DR["TaxValue"].ToString();
                    ItemArray[9] = DR["FinalPrice"].ToString();
                }                
            }
            return ItemArray;
        }
        /// <summary>
        /// Matches by text, so RecordID 7 matches a row whose ID is "7" but not "07". Element 0 of
        /// the array is ignored and the ID is never changed. Every row with that ID is overwritten.
        /// </summary>
        public static void UpdateDTTable(int RecordID, string[] ItemArray)
        {
            for (int i = TempDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow DR = TempDT.Rows[i];
                if (DR[0].ToString() == RecordID.ToString())
                {
                    DR["Name"] = ItemArray[1].ToString();
                    DR["Qty"] = ItemArray[2].ToString();
                    DR["UnitPrice"] = ItemArray[3].ToString();
                    DR["TotalPrice"] = ItemArray[4].ToString();
                    DR["DisPer"] = ItemArray[5].ToString();
                    DR["DisValue"] = ItemArray[6].ToString();
                    DR["TaxPer"] = ItemArray[7].ToString();
                    DR["TaxValue"] = ItemArray[8].ToString();
                    DR["FinalPrice"] = ItemArray[9].ToString();
                }
            }
        }
        /// <summary>
        /// Same as the int overload but compares the ID text directly. The re-pricing methods write
        /// their results back through this overload.
        /// </summary>
        public static void UpdateDTTable(string ItemID, string[] ItemArray)
        {
            for (int i = TempDT.Rows.Count - 1; i >= 0; i--)
            {

                DataRow DR = TempDT.Rows[i];
                if (DR[0].ToString() == ItemID)
                {
                    DR["Name"] = ItemArray[1].ToString();
                    DR["Qty"] = ItemArray[2].ToString();
                    DR["UnitPrice"] = ItemArray[3].ToString();
                    DR["TotalPrice"] = ItemArray[4].ToString();
                    DR["DisPer"] = ItemArray[5].ToString();
                    DR["DisValue"] = ItemArray[6].ToString();
                    DR["TaxPer"] = ItemArray[7].ToString();
                    DR["TaxValue"] = ItemArray[8].ToString();
                    DR["FinalPrice"] = ItemArray[9].ToString();
                }
            }
        }
        /// <summary>
        /// Rows are marked deleted inside the loop and AcceptChanges then removes them. Walking
        /// from the end keeps the remaining indexes valid while rows drop out.
        /// </summary>
        public static void DeletDTTable(string ID)
        {
            for (int i = TempDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow DR = TempDT.Rows[i];
                if (DR[0].ToString() == ID)
                    DR.Delete();
            }
                // Commits every pending change in the table, not just the deletions made here.
                TempDT.AcceptChanges();
        }
        /// <summary>
        /// Lowers the item's quantity by one, but never below 1, and re-prices the row.
        /// </summary>
        public static void MinusDTTable(string ID)
        {
            string sql = "";
            string[] EditItem = new string[10];
            string[] SelectItem = new string[10];
            decimal X, UnPr, Qt, TotPr, DisC, DisVal, TaxPr, TaxVal, FiPr;

            for (int i = TempDT.Rows.Count - 1; i >= 0; i--)
            {
                DataRow DR = TempDT.Rows[i];
                if (DR[0].ToString() == ID)
                {
                    SelectItem = SelectDTTable(ID);
                    // Guards against SelectDTTable handing back stale data from another item.
                    if (SelectItem[0] == ID)
                        {
                            sql = "SELECT TaxInclude FROM Item WHERE ID=@ID";
                            // The cast to bool throws if the query returns no value, for example
                            // when the ID has no row in Item.
                            bool IsTaxInclude = (bool)SqlHelper.ExecuteScalar(Connection.connect(), CommandType.Text, sql, new SqlParameter("@ID", ID));
                            // UnitPrice
                            UnPr = System.Convert.ToDecimal(DR["UnitPrice"]);
                            // TaxPercentage
                            TaxPr = System.Convert.ToDecimal(DR["TaxPer"]);
                            // When the stored unit price already includes tax, the tax is taken
                            // out first. With UnitPrice 110 and TaxPer 10: 100 / 110 * 110 = 100.
                            // Tax is then added back on the discounted total, so the stored
                            // UnitPrice stays the gross figure while TotalPrice becomes net.
                            if (IsTaxInclude == true)
                            {
                                X = (100 / (100 + TaxPr) * UnPr);
                            }
                            else
                            {
                                X = UnPr;
                            }
                            // Qty
                            if (System.Convert.ToDecimal(SelectItem[2]) > 1)
                                Qt = System.Convert.ToDecimal(SelectItem[2]) - System.Convert.ToDecimal(1);
                            else
                                Qt = System.Convert.ToDecimal(SelectItem[2]);
                            // TotalPrice = UnitPrice * Qty
                            TotPr = X * Qt;
                            ////DisCount Applay
                            // DisCount

                            DisC = System.Convert.ToDecimal(SelectItem[5]);
                            // DisCount  2 * 1000 * 5%         
                            DisVal = (TotPr * DisC) / 100;
                            // Price After DisCount  2000 - 100
                            TotPr = TotPr - DisVal;
                            // Tax is charged on the price after discount. With a net price of 100,
                            // Qty 2 and 5% discount: 200 - 10 = 190, tax 19, final 209.
                            TaxVal = (TotPr * TaxPr / 100);
                            //FinalPrice = 2200 + 22
                            FiPr = TotPr + TaxVal;

                            // A local array, so the shared static ItemArray is not touched while
                            // the row is written back.
                            string[] ItemArray = new string[10];

                            ItemArray[0] = ID;
                            ItemArray[1] = DR["Name"].ToString();
                            // Quantity is written without the two-decimal format the money columns
                            // use.
                            ItemArray[2] = Qt.ToString();
                            ItemArray[3] = UnPr.ToString("0.00");
                            // Holds the total after discount, not the plain unit price times
                            // quantity.
                            ItemArray[4] = TotPr.ToString("0.00");
                            ItemArray[5] = DisC.ToString("0.00");
                            ItemArray[6] = DisVal.ToString("0.00");
                            ItemArray[7] = TaxPr.ToString("0.00");
                            ItemArray[8] = TaxVal.ToString("0.00");
                            ItemArray[9] = FiPr.ToString("0.00");
                            UpdateDTTable(ItemArray[0], ItemArray);
                        
                        }               
                }
            }
        }
        /// <summary>
        /// Raises the item's quantity by one and re-prices the row with the same formula as
        /// MinusDTTable. A negative quantity is left unchanged but still re-priced.
        /// </summary>
        public static void PlusDTTable(string ID)
        {
            string sql = "";
            string[] EditItem = new string[10];
            string[] SelectItem = new string[10];
            decimal X, UnPr, Qt, TotPr, DisC, DisVal, TaxPr, TaxVal, FiPr;
            for (int i = TempDT.Rows.Count - 1; i >= 0; i--)
            {
                
                DataRow DR = TempDT.Rows[i];
                if (DR[0].ToString() == ID)
                {
                   SelectItem = SelectDTTable(ID);
                    // Guards against SelectDTTable handing back stale data from another item.
                    if (SelectItem[0] == ID)
                        {

                            UnPr = System.Convert.ToDecimal(DR["UnitPrice"]);
                            TaxPr = System.Convert.ToDecimal(DR["TaxPer"]);
                            sql = "SELECT TaxInclude FROM Item WHERE ID=@ID";
                            // The cast to bool throws if the query returns no value, for example
                            // when the ID has no row in Item.
                            bool IsTaxInclude = (bool)SqlHelper.ExecuteScalar(Connection.connect(), CommandType.Text, sql, new SqlParameter("@ID", ID));
                            if (IsTaxInclude == true)
                            {
                                // Removes the included tax from the unit price before quantity,
                                // discount and tax are applied again. With UnitPrice 110 and
                                // TaxPer 10 this gives 100.
                                X = (100 / (100 + TaxPr) * UnPr);
                            }
                            else
                            {
                                X = UnPr;
                            }
                            // Qty
                            if (System.Convert.ToDecimal(SelectItem[2]) >= 0)
                                Qt = System.Convert.ToDecimal(SelectItem[2]) + System.Convert.ToDecimal(1);
                            else
                                Qt = System.Convert.ToDecimal(SelectItem[2]);
                            // TotalPrice = UnitPrice * Qty
                            TotPr = X * Qt;
                            ////DisCount Applay
                            // DisCount

                            DisC = System.Convert.ToDecimal(SelectItem[5]);
                            // DisCount  2 * 1000 * 5%         
                            DisVal = (TotPr * DisC) / 100;
                            // Price After DisCount  2000 - 100
                            TotPr = TotPr - DisVal;
                            // Tax is charged on the price after discount, as in MinusDTTable.
                            TaxVal = (TotPr * TaxPr / 100);
                            //FinalPrice = 2200 + 22
                            FiPr = TotPr + TaxVal;

                            // A local array, so the shared static ItemArray is not touched while
                            // the row is written back.
                            string[] ItemArray = new string[10];

                            ItemArray[0] = ID;
                            ItemArray[1] = DR["Name"].ToString();
                            ItemArray[2] = Qt.ToString();
                            ItemArray[3] = UnPr.ToString("0.00");
                            ItemArray[4] = TotPr.ToString("0.00");
                            ItemArray[5] = DisC.ToString("0.00");
                            ItemArray[6] = DisVal.ToString("0.00");
                            ItemArray[7] = TaxPr.ToString("0.00");
                            ItemArray[8] = TaxVal.ToString("0.00");
                            ItemArray[9] = FiPr.ToString("0.00");
                            // Updates every row carrying this ID, not only the row that matched in
                            // the loop.
                            UpdateDTTable(ItemArray[0], ItemArray);
                        
                        }                
                }
            }
        }

        /// <summary>
        /// Returns five sums in this order: quantity, total price, discount value, tax value and
        /// final price. An empty table gives "0" for each.
        /// </summary>
        public static string[] TotalDetails()
        {
            string[] TotalDetails = new string[5];
            double TotQty = 0;
            double TotTP = 0;
            double TotDV = 0;
            double TotTV = 0;
            double TotFP = 0;

            for (int i = TempDT.Rows.Count - 1; i >= 0; i--)
            {
                // Reads columns by position: 2 Qty, 4 TotalPrice, 6 DisValue, 8 TaxValue, 9
                // FinalPrice. Reordering the columns in CreateDTTable would change what is summed.
                // Each cell must parse as a number, so a blank cell throws.
                TotQty = TotQty + System.Convert.ToDouble(TempDT.Rows[i][2]);
                TotTP = TotTP + System.Convert.ToDouble(TempDT.Rows[i][4]);
                TotDV = TotDV + System.Convert.ToDouble(TempDT.Rows[i][6]);
                TotTV = TotTV + System.Convert.ToDouble(TempDT.Rows[i][8]);
                TotFP = TotFP + System.Convert.ToDouble(TempDT.Rows[i][9]);
            }

            // Totals come out as plain double text, without the two-decimal format the rows use.
            TotalDetails[0] = TotQty.ToString();
            TotalDetails[1] = TotTP.ToString();
            TotalDetails[2] = TotDV.ToString();
            TotalDetails[3] = TotTV.ToString();
            TotalDetails[4] = TotFP.ToString();
            return TotalDetails;
        }
    }
}
