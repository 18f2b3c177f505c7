using System;
using System.Linq;
using System.Windows.Forms;
using ObdeRo.App_Code;
using System.Data;

namespace ObdeRo.App_Code
{
    /// <summary>
    /// Builds automatic item-count tasks in TaskMaster and TaskDetails for the logged-in session.
    /// Every method swallows exceptions, so a failure leaves no task and raises nothing.
    /// </summary>
    class SystemCommonMths
    {
        #region Newley Added

        //All Direct Item For Counting Auto-Job Will Be Executed On Logout
        public static void CreateAutoJob_DirectStockItems()
        {
            try
            {
                //data assignment
                string ShiftID = SessionVariables.WorkingShift.ToString();
                string EmpID = SessionVariables.EmpID.ToString();

                //local data / get dt's
                string GetItemsQuery = "SELECT * FROM PhyCountItems WHERE Date LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "' AND EmpID='" + SqlText(EmpID) + "'";
                DataTable PhyC = SQLCEHelper.GetDTRecord(GetItemsQuery);

                // FilterItems leaves one row per distinct ItemID and returns an empty table on
                // error.
                DataTable FilteredPhyC = FilterItems(PhyC);

                //local data
                string ItemIDs = "";

                // The trim below only runs when there is at least one row, so it never cuts an
                // empty string.
                if (FilteredPhyC.Rows.Count > 0)
                {
                    //var application of filtered dt
                    for (int i = 0; i < FilteredPhyC.Rows.Count; i++)
                    {
                        // Values are joined with commas and the trailing one is dropped, so IDs 4,
                        // 7 and 9 give "4,7,9".
                        ItemIDs = ItemIDs + FilteredPhyC.Rows[i]["ID"].ToString() + ",";
                    }
                    //remove last comma from the string
                    ItemIDs = ItemIDs.Substring(0, (ItemIDs.Length - 1));


                    // Create Task //
                    //local data / query assignment    
                    string TaskMaster_InsertQuery = @"INSERT INTO TaskMaster (OrgID,CreateOn,CreateBy,TaskType,TaskName,TaskDetails,StartDate,EndDate,Status) 
                                       VALUES ('" + SqlText(SessionVariables.OrgID) + "','" + DateTime.Now.ToString("MM/dd/yyyy")  + "','" + SqlText(SessionVariables.EmpID) + "','Automatic','Item Count','Count Inclose Items Physical Count','" + DateTime.Now.ToString("MM/dd/yyyy") + "','" + DateTime.Now.ToString("MM/dd/yyyy") + "','" + true + "')";

                    //since there isnt any batch or curser, local var was used
                    int InsertItem = SQLCEHelper.InsertRecord(TaskMaster_InsertQuery);

                    //execute TaskDetails if previous was successful
                    if (InsertItem > 0)
                    {
                        //var of id
                        int MaxTaskID = 0;

                        //get max ID
                        string Query2 = "SELECT * FROM TaskMaster Order By ID DESC";
                        DataTable dt = SQLCEHelper.GetDTRecord(Query2);

                        if (dt.Rows.Count > 0)
                            MaxTaskID =Convert.ToInt32(dt.Rows[0]["ID"].ToString());

                        if (MaxTaskID > 0)
                        {

                            // Task Details Master //
                            //query
                            string TaskDetails_InsertQuery = @"INSERT INTO TaskDetails (TaskID,Date,EmpID,Status,FileDataRequire,FileData)";
                            // EmpID and Status are written as 0, FileDataRequire as "True",
                            // and FileData holds the comma list.
                            TaskDetails_InsertQuery = TaskDetails_InsertQuery + @" VALUES ('" + MaxTaskID + "','" + DateTime.Now.ToString("MM/dd/yyyy") + "','" + 0 + "','" + 0 + "','" + true + "','" + SqlText(ItemIDs) + "')";

                            //execute transaction
                            int InsertItem2 = SQLCEHelper.InsertRecord(TaskDetails_InsertQuery);
                        }
                    }
                }
            }
            catch (Exception ex)
            { }
        }

        // Reduced Items Based On Auto-Count Items Shown in Physical Counting
        private static DataTable FilterItems(DataTable dt)
        {
            // The clone keeps the source schema, but each added row fills only the first column.
            // ItemID must therefore be the first column, or the values land under another one. For
            // example, ItemIDs 5, 5 and 8 give two rows, 5 and 8.
            try
            {
                //result table create//
                DataTable dtt = dt.Clone();

                // Use Linq to get list of distinct itemids that  has duplicate
                string[] strArr = (from DataRow dr in (dt.DefaultView.ToTable(true, "ItemID")).Rows select dr[0] + "").ToArray();

                foreach (string item in strArr)
                {

                    // Use the select method to find all rows matching this value. and store in data rows
                    DataRow[] rows = dt.Select("ItemID = '" + SqlText(item) + "'");

                    // these variables to get result from datarow converting to onward string
                    string _itemid = "";
                    foreach (DataRow row in rows)
                    {
                        _itemid = row["ItemID"].ToString();
                   
                    }
                    dtt.Rows.Add(new object[] { _itemid });

                }
                //resule call back here
                return dtt;
            }
            catch (Exception e)
            {
                //empty Datatable
                DataTable A = new DataTable();
                return A;
            }
        }

        // For The Current Automatic Count Task, Register All Items Sold Today By The Cashier
        private void Generate_Sync_AutoTask()
        {
            // Only the first task in the date window is considered, and only if its TaskName is
            // exactly "Count Items".
            try
            {
                string Query = "Select * FROM TaskMaster WHERE GetDate()>=[StartDate] AND GetDate()<=[EndDate] AND TaskType LIKE 'Automatic' ";
                DataTable dt = SQLCEHelper.GetDTRecord(Query);

                if (dt.Rows.Count > 0)
                {
                    if (dt.Rows[0]["TaskName"].ToString() == "Count Items")
                    {

                        // Generate Item ID's For Count //
                        DataTable dtt = new DataTable();

                        // Always true for a fresh table. The column order puts ItemID first, as
                        // FilterItems requires.
                        if (dtt.Columns.Count == 0)
                        {
                            dtt.Columns.Add("ItemID");
                            dtt.Columns.Add("Barcode");
                            dtt.Columns.Add("ItemName");
                        }

                        string Query2 = "SELECT * FROM InvoiceMaster WHERE InvDate LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "' AND Cashier LIKE '" + SqlText(SessionVariables.EmpID) + "'";
                        DataTable dt2 = SQLCEHelper.GetDTRecord(Query2);

                        if (dt2.Rows.Count > 0)
                        {
                            // Each invoice line triggers its own Item lookup. An item sold on
                            // several lines appears several times until FilterItems reduces it.
                            for (int i = 0; i < dt2.Rows.Count; i++)
                            {
                                string Query3 = "SELECT * FROM InvoiceDetails WHERE InvID = '" + SqlText(dt2.Rows[i]["ID"].ToString()) + "'";
                                DataTable dt3 = SQLCEHelper.GetDTRecord(Query3);

                                if (dt3.Rows.Count > 0)
                                {
                                    for (int j = 0; j < dt3.Rows.Count; j++)
                                    {
                                        string Query4 = "SELECT * FROM Item WHERE ID = '" + SqlText(dt3.Rows[j]["ItemID"].ToString()) + "'";
                                        DataTable dt4 = SQLCEHelper.GetDTRecord(Query4);

                                        if (dt4.Rows.Count > 0)
                                        {
                                            dtt.Rows.Add(new object[] { dt4.Rows[0]["ID"].ToString(), dt4.Rows[0]["Barcode"].ToString(), dt4.Rows[0]["Name"].ToString() });
                                        }
                                    }
                                }
                            }
                        }

                        //reduce duplicates
                        DataTable FilteredItem = FilterItems(dtt);

                        string ItemString = "";
                        // With no sold items, ItemString stays empty and a detail row is still
                        // inserted with empty FileData.
                        if (FilteredItem.Rows.Count > 0)
                        {
                            for (int i = 0; i < FilteredItem.Rows.Count; i++)
                            {
                                ItemString = ItemString + FilteredItem.Rows[i]["ItemID"].ToString() + ",";
                            }
                            //remove last comma from the string
                            ItemString = ItemString.Substring(0, (ItemString.Length - 1));
                        }


                        // Generate Task Details For Synced Data // 
                        string TaskDetails_InsertQuery = @"INSERT INTO TaskDetails (TaskID,Date,EmpID,Status,FileDataRequire,FileData)";
                        TaskDetails_InsertQuery = TaskDetails_InsertQuery + @" VALUES ('" + SqlText(dt.Rows[0]["ID"].ToString()) + "','" + DateTime.Now.ToString("MM/dd/yyyy") + "','" + 0 + "','" + 0 + "','" + true + "','" + SqlText(ItemString) + "')";

                        int InsertItem = SQLCEHelper.InsertRecord(TaskDetails_InsertQuery);
                    }
                }
            }
            catch (Exception ex)
            { }
        }

        // Allocated That Day Schedule Task To Any Working Employee //
        public static void Assign_AutoTaskToShift(string EmpID, string ShiftID)
        {
            try
            {
                // Matches tasks starting and ending today in the same culture date text. Only the
                // first returned row is assigned.
                string Query = "Select * FROM TaskMaster WHERE [StartDate] LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "' AND [EndDate] LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "' AND TaskType LIKE 'Automatic'";
                DataTable dt = SQLCEHelper.GetDTRecord(Query);


                if (dt.Rows.Count > 0)
                {
                    string TaskDetails_Query = "Update TaskMaster SET ShiftID='" + SqlText(ShiftID) + "', EmpID='" + SqlText(EmpID) +"' WHERE ID='"+SqlText(dt.Rows[0]["ID"])+"'";
                    int InsertItem = SQLCEHelper.UpdateRecord(TaskDetails_Query);
                }
            }
            catch (Exception ex)
            { }
        }

        #endregion

        // doubles single quotes so a value stays inside its quoted literal
        private static string SqlText(object value)
        {
            return Convert.ToString(value).Replace("'", "''");
        }
    }
}
