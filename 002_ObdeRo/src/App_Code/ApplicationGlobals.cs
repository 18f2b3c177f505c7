/*
 * Saves invoice line items to a local SQL Server Compact database, lowers stock and writes a
 * stock-ledger entry for each saved line, and keeps customer loyalty point balances and their
 * per-invoice history. InvDetails uses its own parameterized helpers, ExecuteCe and GetCeTable,
 * which open a new connection per call to the file named by SQLCEHelper.filepath. The loyalty code
 * goes through SQLCEHelper's methods, which take complete SQL strings. LoyaltyManager holds a
 * pending redemption in two static fields that LoyaltyDeduction reads and then clears. Database
 * failures in the helpers are caught and come back as 0 or an empty table.
 */
using System;
using System.Data;
using System.Drawing.Imaging;
using System.Windows.Forms;
using System.Data.SqlServerCe;

using ObdeRo.App_Code;

namespace ObdeRo.App_Code
{
    public class InvDetails
    {
        #region Field Declarations
        /// <summary>
        /// One invoice line's values as public fields; each `new T()` sets the type's default (0,
        /// 0m or false).
        /// </summary>
        public int ID = new int();
        public int InvID = new int();
        public int ItemID = new int();
        public decimal Qty = new decimal();
        public decimal UnitValue = new decimal();
        public decimal TotalValue = new decimal();
        public decimal DisPer = new decimal();
        public decimal DisValue = new decimal();
        public decimal TaxPer = new decimal();
        public decimal TaxValue = new decimal();
        public decimal FinalValue = new decimal();
        public bool Status = new bool();

        
        #endregion

        #region Functions
        public InvDetails() { }
      
        /// <summary>
        /// Reads TempDT by column position: 0 ItemID, 1 ItemName, 2 Qty, 3 UnitValue, 4 TotalValue,
        /// 5 DisPer, 6 DisValue, 7 TaxPer, 8 TaxValue, 9 FinalValue. Result is overwritten on each
        /// row, so the return value is the last row's insert count. For example, with three rows
        /// where only the last fails, it returns 0. An empty table also returns 0.
        /// </summary>
        public int InsertInvDetails(DataTable TempDT,int InvID)
        {
            int Result = 0;
            for (int I = 0; I < TempDT.Rows.Count; I++)
            {
                DataRow DR = TempDT.Rows[I];
                string Qry = "INSERT INTO InvoiceDetails (InvID,ItemID,Qty,UnitValue,TotalValue,DisPer,DisValue,TaxPer,TaxValue,FinalValue,ItemName) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10)";
                Result = ExecuteCe(Qry, InvID.ToString(), Convert.ToString(DR[0]), Convert.ToString(DR[2]), Convert.ToString(DR[3]), Convert.ToString(DR[4]), Convert.ToString(DR[5]), Convert.ToString(DR[6]), Convert.ToString(DR[7]), Convert.ToString(DR[8]), Convert.ToString(DR[9]), Convert.ToString(DR[1]));
                // Stock is adjusted only for lines whose insert affected a row.
                if (Result > 0)
                {
                    string GetQuickStock = "SELECT * FROM QuickStock WHERE ItemID LIKE @p0";
                    // Only the first QuickStock row found for the item is used, so its
                    // GodownNumber decides which godown loses the quantity.
                    DataTable QuickDT = GetCeTable(GetQuickStock, Convert.ToString(DR[0]));
                    if (QuickDT.Rows.Count > 0)
                    {
                        string GodownNo = QuickDT.Rows[0]["GodownNumber"].ToString();
                        string SqlCeUpdateConQty = "UPDATE QuickStock Set Quantity=Quantity-@p0 WHERE ItemID=@p1 AND GodownNumber=@p2";
                        // GodownNumber must parse as an integer; otherwise Convert.ToInt32 throws,
                        // and the exception leaves this method uncaught, part way through the
                        // rows.
                        int UpdateHoldQty = ExecuteCe(SqlCeUpdateConQty, Convert.ToString(DR[2]), Convert.ToString(DR[0]), Convert.ToInt32(GodownNo).ToString());
                        // Stock in is fixed at '00.00' and stock out is the sold quantity. The
                        // update and ledger results are not checked, so a failed stock change does
                        // not undo the saved line.
                        string InsertStockRegisterQry = "INSERT INTO StockLedger (ProductID,Date,TransactionStockIn,TransactionStockOut,Narration,DocumentType,DocumentNo,Godown) VALUES (@p0,@p1,'00.00',@p2,'Stock Sale','Selling Stock',@p3,@p4)";
                        int InsertStockRegisterStatus = ExecuteCe(InsertStockRegisterQry, Convert.ToString(DR[0]), DateTime.Now.ToString(), Convert.ToString(DR[2]), Convert.ToString(AlnorexGlobleMth.GetInvNo(InvID)), GodownNo);

                       
                        
                    }
                }
            }
            return Result;

        }
        /// <summary>
        /// Removes every line of the invoice through SQLCEHelper.InsertRecord, which runs any
        /// non-query. It returns the number of rows deleted, or 0 on error.
        /// </summary>
        public int DeleteInvDetails(int InvID)
        {
            string Qry = "DELETE FROM InvoiceDetails WHERE InvID='" + InvID + "'";
            int Result = SQLCEHelper.InsertRecord(Qry);
            return Result;
        }
        public int InsertInvMaster()
        {
            int Result = 0;
            return Result;
        }

        private static SqlCeCommand BuildCeCommand(SqlCeConnection Con, string Qry, object[] Values)
        {
            SqlCeCommand Cmd = new SqlCeCommand(Qry, Con);
            for (int P = 0; P < Values.Length; P++)
                Cmd.Parameters.AddWithValue("@p" + P, Values[P] ?? DBNull.Value);
            return Cmd;
        }

        /// <summary>
        /// Returns rows affected. Any exception, including a failed Open, also gives 0, so a caller
        /// cannot tell a failure from a statement that matched nothing.
        /// </summary>
        internal static int ExecuteCe(string Qry, params object[] Values)
        {
            try
            {
                using (SqlCeConnection Con = new SqlCeConnection("Data Source=" + SQLCEHelper.filepath))
                using (SqlCeCommand Cmd = BuildCeCommand(Con, Qry, Values))
                {
                    Con.Open();
                    return Cmd.ExecuteNonQuery();
                }
            }
            catch (Exception) { return 0; }
        }

        /// <summary>
        /// The connection is never opened here; the adapter opens and closes it itself around Fill.
        /// Any error is swallowed, and the caller gets whatever the table holds, usually empty.
        /// </summary>
        internal static DataTable GetCeTable(string Qry, params object[] Values)
        {
            DataTable DT = new DataTable();
            try
            {
                using (SqlCeConnection Con = new SqlCeConnection("Data Source=" + SQLCEHelper.filepath))
                using (SqlCeCommand Cmd = BuildCeCommand(Con, Qry, Values))
                using (SqlCeDataAdapter DA = new SqlCeDataAdapter(Cmd))
                {
                    DA.Fill(DT);
                }
            }
            catch (Exception) { }
            return DT;
        }
    
        #endregion

        #region Events
        #endregion

    }

    class LoyaltyManager
    {
        /// <summary>
        /// Pending redemption flag. LoyaltyDeduction acts only while it is true and resets it after
        /// a successful balance update.
        /// </summary>
        public static bool ApplyLoyaltyIncentive=false;
        /// <summary>
        /// Points to redeem. Every use passes through Convert.ToInt32, which rounds to the nearest
        /// integer, with halves going to the even one.
        /// </summary>
        public static decimal LoyaltyIncentivePoints = 0;

        /// <summary>
        /// Earned points are the sum of two parts: GrandTotal × LoyaltyPoints / PurchaseAmt when
        /// PointOnSale is set, plus one BonusPoint per invoice line, whatever its quantity, when
        /// PointOnItem is set. With GrandTotal 250, LoyaltyPoints 1 and PurchaseAmt 50 this gives
        /// 5. With no LoyaltySetup row both flags stay false and nothing is earned. A PurchaseAmt
        /// of 0 with PointOnSale throws DivideByZeroException, which the outer catch swallows
        /// before anything is written.
        /// </summary>
        public static void UpdateCustomerBonusPoints(int CustomerID,int InvoiceID)
        {
            try
            {
                bool PointOnSale = false;
                bool PointOnItem = false;
                decimal LoyaltyPoints = 0;
                decimal PurchaseAmt = 0;

                string LoyaltyQry = "SELECT * FROM LoyaltySetup";
                DataTable LoyaltyDT = SQLCEHelper.GetDTRecord(LoyaltyQry);
                if (LoyaltyDT.Rows.Count > 0)
                {
                    PointOnSale=Convert.ToBoolean( LoyaltyDT.Rows[0]["PointOnSale"].ToString());
                    PointOnItem = Convert.ToBoolean(LoyaltyDT.Rows[0]["PointOnItem"].ToString());
                    LoyaltyPoints=Convert.ToDecimal(LoyaltyDT.Rows[0]["LoyaltyPoints"].ToString());
                    PurchaseAmt=Convert.ToDecimal(LoyaltyDT.Rows[0]["PurchaseAmt"].ToString());
                }
                decimal TotalBonusPoints=0;
                if (PointOnSale)
                {
                    string InvoiceQry = "SELECT * FROM InvoiceMaster WHERE ID='" + InvoiceID + "'";
                    DataTable InvoiceDT = SQLCEHelper.GetDTRecord(InvoiceQry);
                    if (InvoiceDT.Rows.Count > 0)
                        TotalBonusPoints +=Convert.ToDecimal(InvoiceDT.Rows[0]["GrandTotal"])*(LoyaltyPoints/PurchaseAmt);

                }
                if (PointOnItem)
                {
                    string PointOnItemQry = "SELECT * FROM InvoiceDetails WHERE InvID='" + InvoiceID + "'";
                    DataTable PointOnItemDT = SQLCEHelper.GetDTRecord(PointOnItemQry);
                    if (PointOnItemDT.Rows.Count > 0)
                    {
                        for (int I = 0; I < PointOnItemDT.Rows.Count; I++)
                        {
                            string SingleItemQry = "SELECT * FROM ItemBonusPoints WHERE ItemID='" + PointOnItemDT.Rows[I]["ItemID"] + "'";
                            DataTable SingleItemDT = SQLCEHelper.GetDTRecord(SingleItemQry);
                            if (SingleItemDT.Rows.Count > 0)
                                TotalBonusPoints += Convert.ToDecimal(SingleItemDT.Rows[0]["BonusPoint"].ToString());
                        }
                    }
                }

                decimal CurrentBonusPoints = 0;
                decimal PostBonusPoints = 0;

                string CustomerLoyaltyQry = "SELECT * FROM CustomerLoyaltyLink WHERE CustID='" + CustomerID + "'";
                DataTable CustomerLoyaltyDT = SQLCEHelper.GetDTRecord(CustomerLoyaltyQry);
                if (CustomerLoyaltyDT.Rows.Count > 0)
                {
                    CurrentBonusPoints = Convert.ToDecimal(CustomerLoyaltyDT.Rows[0]["BonusPoints"].ToString());
                    // The balance is stored rounded: current 10 plus 5.4 earned gives 15.4, saved
                    // as 15.
                    PostBonusPoints= CurrentBonusPoints + TotalBonusPoints;
                    string CLUpdateQry = "Update CustomerLoyaltyLink SET BonusPoints='" + Convert.ToInt32(PostBonusPoints) + "' WHERE CustID='" + CustomerID + "'";
                    int CLUpdateStatus = SQLCEHelper.UpdateRecord(CLUpdateQry);

                    // The history row takes the customer from SessionVariables.CustID rather than
                    // the CustomerID argument and stores the unrounded TotalBonusPoints.
                    // LoyaltyDeduction later finds this row by the same InvID and session
                    // customer.
                    string CLHistoryQry = "INSERT INTO InvoiceLoyaltyPointsHistory (InvID,CustID,LoyaltyIncentive,PointsEarn,PointsRedeem) VALUES ('" + InvoiceID + "','" + SessionVariables.CustID + "','" + 0 + "','" + TotalBonusPoints + "','" + 0 + "')";
                    int CLHistoryStatus = SQLCEHelper.InsertRecord(CLHistoryQry);



                }
                else
                {
                    // A customer without a link row is only linked here, with a balance of 0. The
                    // points earned on this invoice are not added, and no history row is written.
                    string LinkOn = DateTime.Now.ToString("MM/dd/yyyy") + " , " + DateTime.Now.ToString("HH:mm:ss");
                                        
                    string CLInsertQry = "INSERT INTO CustomerLoyaltyLink (CustID,LoyaltyPlanID,BonusPoints,StoreCredit,LinkOn,LinkBy) " +
                        "VALUES ('" + CustomerID + "','" + Convert.ToInt32(6) + "','" + 0 + "','" + 0 + "','" + LinkOn + "','" + SessionVariables.EmpID + "')";
                    int CLInsertStatus = SQLCEHelper.InsertRecord(CLInsertQry);
                    
                }
                // Both sync calls run after either branch, unless an earlier exception skipped
                // them.
                SyncTasks.AutoSync_CustomerLoyaltyLink();
                SyncTasks.AutoSync_InvoiceLoyaltyPointsHistory();
                



            }
            catch (Exception EX) { }

        }
        /// <summary>
        /// Subtracts the rounded LoyaltyIncentivePoints from the session customer's balance and
        /// records them as PointsRedeem on this invoice's history row. If the customer has no link
        /// row, nothing changes and the pending redemption stays set.
        /// </summary>
        public static void LoyaltyDeduction(int InvoiceID)
        {
            try
            {

                if (ApplyLoyaltyIncentive)
                {
                    int CurrentLoyaltyPoints = 0;
                    int PostLoyaltyPoints = 0;

                    string InvoiceQry = "SELECT * FROM CustomerLoyaltyLink WHERE CustID='" + SessionVariables.CustID + "'";
                    DataTable InvoiceDT = SQLCEHelper.GetDTRecord(InvoiceQry);
                    if (InvoiceDT.Rows.Count > 0)
                    {
                        CurrentLoyaltyPoints = Convert.ToInt32(Convert.ToDecimal(InvoiceDT.Rows[0]["BonusPoints"].ToString()));
                        PostLoyaltyPoints = CurrentLoyaltyPoints - Convert.ToInt32(LoyaltyIncentivePoints);
                        string UpdateQry = "Update CustomerLoyaltyLink SET BonusPoints='" + PostLoyaltyPoints + "' WHERE CustID='" + SessionVariables.CustID + "'";
                        int CLUpdateStatus = SQLCEHelper.UpdateRecord(UpdateQry);
                        if (CLUpdateStatus > 0)
                        {
                            string CLUpdateHistory = "UPDATE InvoiceLoyaltyPointsHistory SET PointsRedeem= '" + Convert.ToInt32(LoyaltyIncentivePoints) + "' WHERE InvID='" + InvoiceID + "' AND CustID='" + SessionVariables.CustID + "'";
                            int LoyaltyHistoryStatus = SQLCEHelper.UpdateRecord(CLUpdateHistory);
                            // The pending redemption is cleared once the balance update affected a
                            // row, even when no history row of this invoice was there to update,
                            // so the same points are never deducted twice.
                            ApplyLoyaltyIncentive = false;
                            LoyaltyIncentivePoints = 0;
                        }
                    }
                    // Sync runs whenever a redemption was pending, even when no row was updated.
                    SyncTasks.AutoSync_CustomerLoyaltyLink();
                    SyncTasks.AutoSync_InvoiceLoyaltyPointsHistory();
                    
                    
                }
                

            }
            catch (Exception EX) { MessageBox.Show(EX.Message); }
        }

    }

    internal class SQLCEHelper
    {
        /// <summary>
        /// The database is RMSWebCE.sdf in the application's startup folder. InvDetails' helpers
        /// read filepath on each call.
        /// </summary>
        public static string startPath = Application.StartupPath;
        public static string filepath = startPath + "\\RMSWebCE.sdf";

        /// <summary>
        /// Static initializers run in textual order, so this string is built once from filepath's
        /// initial value. Later changes to filepath reach InvDetails' helpers but not these
        /// methods.
        /// </summary>
        private static string SqlCEConnString = "Data Source=" + filepath;
        private static System.Data.SqlServerCe.SqlCeConnection SqlCEConn;
        // Background syncs use these helpers on pool threads too: each thread keeps its own command.
        [ThreadStatic] private static System.Data.SqlServerCe.SqlCeCommand SqlCECmd;
        [ThreadStatic] private static System.Data.SqlServerCe.SqlCeDataAdapter SqlCEDataAdaptor;
        private static DataTable DT;
        /// <summary>
        /// The query text is run exactly as given, with no parameters. On any exception the table
        /// comes back empty or partly filled. The loyalty callers only check Rows.Count &gt; 0, so
        /// a failed read looks the same as a missing row.
        /// </summary>
        public static DataTable GetDTRecord(string Qry)
        {
            DataTable DT = new DataTable();
            System.Data.SqlServerCe.SqlCeConnection SqlCECon = new System.Data.SqlServerCe.SqlCeConnection(SqlCEConnString);
            try
            {
                SqlCECon = new System.Data.SqlServerCe.SqlCeConnection(SqlCEConnString);
                SqlCECon.Open();
                SqlCECmd = new System.Data.SqlServerCe.SqlCeCommand(Qry, SqlCECon);
                SqlCEDataAdaptor = new System.Data.SqlServerCe.SqlCeDataAdapter(SqlCECmd);

                SqlCEDataAdaptor.Fill(DT);
                SqlCECmd.ExecuteReader();
                SqlCECon.Close();
            }
            catch (Exception EX1) { SqlCECon.Close(); }
            finally
            {
                SqlCECon.Close();
            }
            return DT;
        }
        /// <summary>
        /// Runs any non-query string and returns rows affected, or 0 when an exception is caught.
        /// UpdateRecord and DeleteRecord work the same way.
        /// </summary>
        internal static int InsertRecord(string Qry)
        {
            int InsertStatus = 0;
            System.Data.SqlServerCe.SqlCeConnection SqlCECon = new System.Data.SqlServerCe.SqlCeConnection(SqlCEConnString);
            try
            {
                SqlCECon = new System.Data.SqlServerCe.SqlCeConnection(SqlCEConnString);
                SqlCECon.Open();
                SqlCECmd = new System.Data.SqlServerCe.SqlCeCommand(Qry, SqlCECon);
                InsertStatus = SqlCECmd.ExecuteNonQuery();
                SqlCECon.Close();
            }
            catch (Exception EX1) { SqlCECon.Close(); }
            finally
            {
                SqlCECon.Close();
            }
            return InsertStatus;

        }
        internal static int UpdateRecord(string UpQry)
        {
            int UpdateStatus = 0;
            System.Data.SqlServerCe.SqlCeConnection SqlCECon = new System.Data.SqlServerCe.SqlCeConnection(SqlCEConnString);
            try
            {
                SqlCECon = new System.Data.SqlServerCe.SqlCeConnection(SqlCEConnString);
                SqlCECon.Open();
                SqlCECmd = new System.Data.SqlServerCe.SqlCeCommand(UpQry, SqlCECon);
                UpdateStatus = SqlCECmd.ExecuteNonQuery();
                SqlCECon.Close();
            }
            catch (Exception EX1) { SqlCECon.Close(); }
            finally
            {
                SqlCECon.Close();
            }
            return UpdateStatus;

        }
        internal static int DeleteRecord(string Qry)
        {
            int Status = 0;
            System.Data.SqlServerCe.SqlCeConnection SqlCECon = new System.Data.SqlServerCe.SqlCeConnection(SqlCEConnString);
            try
            {
                SqlCECon = new System.Data.SqlServerCe.SqlCeConnection(SqlCEConnString);
                SqlCECon.Open();
                SqlCECmd = new System.Data.SqlServerCe.SqlCeCommand(Qry, SqlCECon);
                Status = SqlCECmd.ExecuteNonQuery();
                SqlCECon.Close();
            }
            catch (Exception EX1) { SqlCECon.Close(); }
            finally
            {
                SqlCECon.Close();
            }
            return Status;

        }
    }


}
