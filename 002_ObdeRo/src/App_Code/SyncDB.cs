/*
 * Keeps a local SQL Server Compact database and the live SQL Server database in step through the
 * Sync Framework, one scope per table, each scope named as its table plus "Scope". The grouped
 * methods run fixed lists of Sync calls, and every Sync is followed by ReseedIdentity on the same
 * table, so the local identity seed moves above the highest Id once rows may have arrived. Sync
 * does a two-way exchange when AlnorexGlobleMth's internet check passes; otherwise it queues the
 * scope name in a later-sync table, and Re_Sync_Process later drains that table with the same
 * Sync-then-reseed pairing. ProvisionClient must have created each scope on the client before Sync
 * can use it. Connections live in static fields that Sync rebuilds on each call, and most errors
 * are caught and shown in message boxes rather than passed to callers.
 */
using Microsoft.Synchronization;
using Microsoft.Synchronization.Data; 
using Microsoft.Synchronization.Data.SqlServerCe;
using System.Windows.Forms;
using System.Data;
using System.Data.SqlServerCe;
using System.Data.SqlClient;
using System;
using System.Collections.Generic;
using Microsoft.Synchronization.Data.SqlServer;

namespace ObdeRo.App_Code
{
    /// <summary>
    /// Holds no instance state. The four static fields below are initialised once, in order, the
    /// first time any SyncDB member is used, so they capture SQLCEHelper.filepath and the live
    /// connection string as they stand at that moment.
    /// </summary>
    public static class SyncDB
    {
        #region SyncAll
        /// <summary>
        /// Sync replaces this field and serverConn with fresh connections on every call, so code
        /// reading them outside Sync gets whichever connection the latest Sync built.
        /// </summary>
        public static SqlCeConnection clientConn = new SqlCeConnection("Data Source=" + SQLCEHelper.filepath);//clientConn defined as an Public Static member variable, So that when sync is performed the resultant record value passed to this connection string
        public static SqlConnection serverConn = new SqlConnection(AlnorexGlobleMth.GetLiveConnString());

        /// <summary>
        /// Unlike clientConn, this string wraps the file path in quotes and is read only by
        /// ProvisionClient. It is built once, so a later change to SQLCEHelper.filepath reaches
        /// Sync, which rebuilds its own string, but not ProvisionClient.
        /// </summary>
        public static string sClientConnection = @"Data Source='" + SQLCEHelper.filepath + "'";
        /// <summary>
        /// Used only by ProvisionClient, which reads scope descriptions from the live server
        /// through it.
        /// </summary>
        public static string sServerConnection = AlnorexGlobleMth.GetLiveConnString();

        //Synchronise Data(SyncDat) to Live Server
        public static void SyncDat()
        {
            // Runs every scope of the local database in a fixed order. CreateLaterSyncTable runs
            // first, which, as Re_Sync_Process notes, empties the later-sync table, so after this
            // pass the table holds only the scopes this pass queued while offline. When offline,
            // every Sync only queues its name, yet each ReseedIdentity still runs against the
            // local tables.
            AlnorexGlobleMth.CreateLaterSyncTable();
            Sync("CompanyScope");
            ReseedIdentity("Company");
            Sync("BusinessLocationScope");
            ReseedIdentity("BusinessLocation");
            Sync("GodownScope");
            ReseedIdentity("Godown");
            Sync("AddressScope");
            ReseedIdentity("Address");
            Sync("ContactScope");
            ReseedIdentity("Contact");
            Sync("EmployeeScope");
            ReseedIdentity("Employee");
            Sync("EmployeeImageInfoScope");
            ReseedIdentity("EmployeeImageInfo");
            Sync("EmployeeShiftSettingScope");
            ReseedIdentity("EmployeeShiftSetting");
            Sync("EmployeeWorkShiftScope");
            ReseedIdentity("EmployeeWorkShift");
            Sync("EmployeeDesignationScope");
            ReseedIdentity("EmployeeDesignation");
            Sync("EmployeeRegisterScope");
            ReseedIdentity("EmployeeRegister");
            Sync("EmpOpeningCashDetailsScope");
            ReseedIdentity("EmpOpeningCashDetails");
            Sync("EmpClosingCashDetailsScope");
            ReseedIdentity("EmpClosingCashDetails");
            Sync("UserLinkRoleScope");
            ReseedIdentity("UserLinkRole");
            Sync("RoleLinkMenuScope");
            ReseedIdentity("RoleLinkMenu");
            Sync("EmpCashInOutScope");
            ReseedIdentity("EmpCashInOut");
            Sync("EmployeeLockTimingScope");
            ReseedIdentity("EmployeeLockTiming");
            Sync("ShiftRegisterScope");
            ReseedIdentity("ShiftRegister");
            Sync("ShiftCashDetailsScope");
            ReseedIdentity("ShiftCashDetails");
            Sync("StartOfDayScope");
            ReseedIdentity("StartOfDay");
            Sync("EndOfDayScope");
            ReseedIdentity("EndOfDay");
            // Invoice master goes before its details, digital payments and payments, so within one
            // pass the master rows reach the other side ahead of the rows that follow them.
            Sync("InvoiceMasterScope");
            ReseedIdentity("InvoiceMaster");
            Sync("InvoiceDetailsScope");
            ReseedIdentity("InvoiceDetails");
            Sync("InvoiceDigitalPaymentScope");
            ReseedIdentity("InvoiceDigitalPayment");
            Sync("InvPaymentScope");
            ReseedIdentity("InvPayment");
            Sync("ItemScope");
            ReseedIdentity("Item");
            Sync("ItemBoxScope");//for box
            ReseedIdentity("ItemBox");//for box
            Sync("ItemCategoriesScope");
            ReseedIdentity("ItemCategories");
            Sync("SubCategoryScope");
            ReseedIdentity("SubCategory");
            Sync("ItemPriceScope");
            ReseedIdentity("ItemPrice");
            Sync("ItemPriceHistoryScope");
            ReseedIdentity("ItemPriceHistory");
            Sync("TaxScope");
            ReseedIdentity("Tax");
            Sync("BrandScope");
            ReseedIdentity("Brand");
            Sync("QuickStockScope");//for quick stock
            ReseedIdentity("QuickStock");//for quick stock
            Sync("StockLedgerScope");//for stock ledger
            ReseedIdentity("StockLedger");//for stock ledger
            Sync("PaymentTypeScope");
            ReseedIdentity("PaymentType");
            Sync("PaymentSetting_DataCapWorldPayScope");
            ReseedIdentity("PaymentSetting_DataCapWorldPay");
            Sync("PaymentSetting_BelviLixScope");
            ReseedIdentity("PaymentSetting_BelviLix");
            Sync("CustomerScope");
            ReseedIdentity("Customer");
            Sync("SupplierScope");
            ReseedIdentity("Supplier");
            Sync("TaskMasterScope");
            ReseedIdentity("TaskMaster");
            Sync("TaskDetailsScope");
            ReseedIdentity("TaskDetails");
            Sync("PhyStockMasterScope");
            ReseedIdentity("PhyStockMaster");
            Sync("PhyStockDetailsScope");
            ReseedIdentity("phyStockDetails");
            Sync("PhyStockReasonsScope");
            ReseedIdentity("PhyStockReasons");
            Sync("PhyCountItemsScope");
            ReseedIdentity("PhyCountItems");
            Sync("ReserveAmtScope");
            ReseedIdentity("ReserveAmt");
            Sync("ReserveAmtUpdateScope");
            ReseedIdentity("ReserveAmtUpdate");
            Sync("ReserveAmtInOutScope");
            ReseedIdentity("ReserveAmtInOut");
            Sync("ReserveCountScope");
            ReseedIdentity("ReserveCount");
            Sync("DirectInOutScope");//this is for direct in/out transactions
            ReseedIdentity("DirectInOut");//this is for direct in/out transactions
            Sync("LoyaltyPlanScope");
            ReseedIdentity("LoyaltyPlan");
            Sync("LoyaltyPlanDetailsScope");
            ReseedIdentity("LoyaltyPlanDetails");
            Sync("LoyaltySetupScope");
            ReseedIdentity("LoyaltySetup");
            Sync("LoyaltyIncentiveScope");
            ReseedIdentity("LoyaltyIncentive");
            Sync("LoyaltyIncentiveDetailsScope");
            ReseedIdentity("LoyaltyIncentiveDetails");
            Sync("CustomerLoyaltyLinkScope");
            ReseedIdentity("CustomerLoyaltyLink");
            Sync("ItemBonusPointsScope");
            ReseedIdentity("ItemBonusPoints");
            Sync("InvoiceLoyaltyPointsHistoryScope");
            ReseedIdentity("InvoiceLoyaltyPointsHistory");
            // Work order, purchase order, receive and purchase return masters are each synced just
            // before their products table, keeping the same master-first order as the invoice
            // group.
            Sync("WOMasterScope");
            ReseedIdentity("WOMaster");
            Sync("WOProductsScope");
            ReseedIdentity("WOProducts");
            Sync("POMasterScope");
            ReseedIdentity("POMaster");
            Sync("POProductsScope");
            ReseedIdentity("POProducts");
            Sync("ReceiveMasterScope");
            ReseedIdentity("ReceiveMaster");
            Sync("ReceiveProductsScope");
            ReseedIdentity("ReceiveProducts");
            Sync("PurReturnMasterScope");
            ReseedIdentity("PurReturnMaster");
            Sync("PurReturnProductsScope");
            ReseedIdentity("PurReturnProducts");
            Sync("EmployeeCardScope");
            ReseedIdentity("EmployeeCard");
            Sync("EmployeePurchaseScope");
            ReseedIdentity("EmployeePurchase");
            //---------------sync safe amounts between DB------------
            Sync("SafeAmtScope");
            ReseedIdentity("SafeAmt");
            Sync("SafeAmtInOutScope");
            ReseedIdentity("SafeAmtInOut");
            Sync("SafeAmtUpdateScope");
            ReseedIdentity("SafeAmtUpdate");
            Sync("SafeCountScope");
            ReseedIdentity("SafeCount");
            //-------------------------------------------------------
        }
        /// <summary>
        /// This Function is used To Resync Process if Sync() Part is Interped in between. This function will Sync all tables that are chased and inserted int LaterSync table called by dependent function.
        /// </summary>
        public static void Re_Sync_Process()
        {
            // Replays queued scopes. Sync queues a name again whenever its internet check fails,
            // so one pass may leave some names behind. For example, with three queued scopes where
            // only the first check fails, one name is queued again; 1 < 3, so a second pass runs
            // on that one scope.
            try
            {
                System.Data.DataTable dtRecord = AlnorexGlobleMth.LaterSyncDT;//Get all tables that present in Later Sync table
                if (dtRecord.Rows.Count > 0)//check for any records are thier in table if yes 
                {
                    AlnorexGlobleMth.CreateLaterSyncTable();//Call function CreateLaterSyncTable in which we truncte the later sync  table 
                    for (int iDTCount = 0; iDTCount <= dtRecord.Rows.Count - 1; iDTCount++)//perform a loop on all rows that are in datatable,
                    {
                        // As in BackgroundSync, each replayed scope is followed by a reseed of its
                        // table, named by the scope without its "Scope" suffix.
                        string sScope = dtRecord.Rows[iDTCount]["Name"].ToString();
                        Sync(sScope);
                        // "ItemScope" has 9 characters, so 9 − 5 = 4 leaves "Item". A name shorter
                        // than five characters makes Substring throw, and the catch below reports
                        // it and ends the rest of the pass.
                        ReseedIdentity(sScope.Substring(0, sScope.Length - "Scope".Length));
                    }
                    // The call repeats while a pass leaves fewer scopes queued than it took. A
                    // pass that queues them all again (offline) ends the replay.
                    if (AlnorexGlobleMth.LaterSyncDT.Rows.Count < dtRecord.Rows.Count)
                        Re_Sync_Process();//call function that getting the records from later sync table(sync_now)//Recursive call for Re_Sync_Process,As some scope remains not syncronised,i.e added by not added to later sync as well as for the reason we perform a recurive loop on Resync_process.
                }
            }
            catch (Exception er)
            {
                // Sync and ReseedIdentity report their own errors. What reaches here comes from
                // reading or emptying the later-sync table or from slicing a scope name, and it
                // stops the remaining rows of the pass.
                System.Windows.Forms.MessageBox.Show("Exception Occur in ReSync Section " + er.Message);
            }

        }
        //Reseeding of Identity to correct all Brocken Reseed Identities
        private static void ReseedIdentity(string TableName)
        {
            // Sets the local table's identity seed to one past its highest Id, so the next locally
            // inserted row gets an Id above every row already present, including rows the
            // preceding Sync brought in. It works only on the local SQL Server Compact file
            // through SQLCEHelper and never touches the live server.
            try
            {
                System.Console.WriteLine("ReseedIdentity: " + TableName);
                // Wraps the name in brackets and doubles any ], so a name such as a]b becomes
                // [a]]b] and cannot close the identifier early. Names come from the fixed lists or
                // from the later-sync table.
                string quotedTable = "[" + TableName.Replace("]", "]]") + "]";
                string strSchema = "SELECT MAX(Id) FROM " + quotedTable;

                // Runs against the local database, so the result reflects whatever rows the local
                // table now holds, synced or not.
                DataTable dtSchema = SQLCEHelper.GetDTRecord(strSchema);
                if (dtSchema.Rows.Count > 0)
                {
                    int reseed = 0;
                    // MAX(Id) over an empty table is NULL, and DBNull converts to an empty string,
                    // so the seed falls back to 1. Otherwise a highest Id of 41 gives a seed of
                    // 42. A value that does not parse as an int throws and lands in the catch
                    // below.
                    if (!string.IsNullOrEmpty(dtSchema.Rows[0][0].ToString()))
                        reseed = Convert.ToInt32(dtSchema.Rows[0][0].ToString()) + 1;
                    else
                        reseed = 1;


                    // This uses SQL Server Compact's ALTER COLUMN ... IDENTITY (seed, increment)
                    // form. With a seed of 42 it reads ALTER TABLE [Item] ALTER COLUMN ID IDENTITY
                    // (42, 1), so the next insert gets 42 and later ones step by 1.
                    string resetSql = "ALTER TABLE " + quotedTable + " ALTER COLUMN ID IDENTITY (" + reseed + ", 1)";

                    int iResult = SQLCEHelper.InsertRecord(resetSql);
                }
            }
            catch (Exception er)
            {
                // A failure on one table is reported and control returns to the caller, which goes
                // on to its next Sync. One bad reseed does not stop a pass.
                System.Windows.Forms.MessageBox.Show("Error in Reseed Identity for " + TableName + "Error Is : " + er.Message);
            }
        }


        #endregion
        
        #region Logout
        /// <summary>
        /// Repeats SyncDat's sequence from EmployeeScope to the end. It leaves out the Company,
        /// BusinessLocation, Godown, Address and Contact scopes and does not call
        /// CreateLaterSyncTable, so names queued earlier while offline stay queued and this pass
        /// may add more.
        /// </summary>
        public static void SyncDatLogout()
        {
                Sync("EmployeeScope");
                ReseedIdentity("Employee");
                Sync("EmployeeImageInfoScope");
                ReseedIdentity("EmployeeImageInfo");
                Sync("EmployeeShiftSettingScope");
                ReseedIdentity("EmployeeShiftSetting");
                Sync("EmployeeWorkShiftScope");
                ReseedIdentity("EmployeeWorkShift");
                Sync("EmployeeDesignationScope");
                ReseedIdentity("EmployeeDesignation");
                Sync("EmployeeRegisterScope");
                ReseedIdentity("EmployeeRegister");
                Sync("EmpOpeningCashDetailsScope");
                ReseedIdentity("EmpOpeningCashDetails");
                Sync("EmpClosingCashDetailsScope");
                ReseedIdentity("EmpClosingCashDetails");
                Sync("UserLinkRoleScope");
                ReseedIdentity("UserLinkRole");
                Sync("RoleLinkMenuScope");
                ReseedIdentity("RoleLinkMenu");
                Sync("EmpCashInOutScope");
                ReseedIdentity("EmpCashInOut");
                Sync("EmployeeLockTimingScope");
                ReseedIdentity("EmployeeLockTiming");
                Sync("ShiftRegisterScope");
                ReseedIdentity("ShiftRegister");
                Sync("ShiftCashDetailsScope");
                ReseedIdentity("ShiftCashDetails");
                Sync("StartOfDayScope");
                ReseedIdentity("StartOfDay");
                Sync("EndOfDayScope");
                ReseedIdentity("EndOfDay");
                Sync("InvoiceMasterScope");
                ReseedIdentity("InvoiceMaster");
                Sync("InvoiceDetailsScope");
                ReseedIdentity("InvoiceDetails");
                Sync("InvoiceDigitalPaymentScope");
                ReseedIdentity("InvoiceDigitalPayment");
                Sync("InvPaymentScope");
                ReseedIdentity("InvPayment");
                Sync("ItemScope");
                ReseedIdentity("Item");
                Sync("ItemBoxScope");//for box
                ReseedIdentity("ItemBox");//for box
                Sync("ItemCategoriesScope");
                ReseedIdentity("ItemCategories");
                Sync("SubCategoryScope");
                ReseedIdentity("SubCategory");
                Sync("ItemPriceScope");
                ReseedIdentity("ItemPrice");
                Sync("ItemPriceHistoryScope");
                ReseedIdentity("ItemPriceHistory");
                Sync("TaxScope");
                ReseedIdentity("Tax");
                Sync("BrandScope");
                ReseedIdentity("Brand");
                Sync("QuickStockScope");//for quick stock
                ReseedIdentity("QuickStock");//for quick stock
                Sync("StockLedgerScope");//for stock ledger
                ReseedIdentity("StockLedger");//for stock ledger
                Sync("PaymentTypeScope");
                ReseedIdentity("PaymentType");
                Sync("PaymentSetting_DataCapWorldPayScope");
                ReseedIdentity("PaymentSetting_DataCapWorldPay");
                Sync("PaymentSetting_BelviLixScope");
                ReseedIdentity("PaymentSetting_BelviLix");
                Sync("CustomerScope");
                ReseedIdentity("Customer");
                Sync("SupplierScope");
                ReseedIdentity("Supplier");
                Sync("TaskMasterScope");
                ReseedIdentity("TaskMaster");
                Sync("TaskDetailsScope");
                ReseedIdentity("TaskDetails");
                Sync("PhyStockMasterScope");
                ReseedIdentity("PhyStockMaster");
                Sync("PhyStockDetailsScope");
                ReseedIdentity("phyStockDetails");
                Sync("PhyStockReasonsScope");
                ReseedIdentity("PhyStockReasons");
                Sync("PhyCountItemsScope");
                ReseedIdentity("PhyCountItems");
                Sync("ReserveAmtScope");
                ReseedIdentity("ReserveAmt");
                Sync("ReserveAmtUpdateScope");
                ReseedIdentity("ReserveAmtUpdate");
                Sync("ReserveAmtInOutScope");
                ReseedIdentity("ReserveAmtInOut");
                Sync("ReserveCountScope");
                ReseedIdentity("ReserveCount");
                Sync("DirectInOutScope");//this is for direct in/out transactions
                ReseedIdentity("DirectInOut");//this is for direct in/out transactions
                Sync("LoyaltyPlanScope");
                ReseedIdentity("LoyaltyPlan");
                Sync("LoyaltyPlanDetailsScope");
                ReseedIdentity("LoyaltyPlanDetails");
                Sync("LoyaltySetupScope");
                ReseedIdentity("LoyaltySetup");
                Sync("LoyaltyIncentiveScope");
                ReseedIdentity("LoyaltyIncentive");
                Sync("LoyaltyIncentiveDetailsScope");
                ReseedIdentity("LoyaltyIncentiveDetails");
                Sync("CustomerLoyaltyLinkScope");
                ReseedIdentity("CustomerLoyaltyLink");
                Sync("ItemBonusPointsScope");
                ReseedIdentity("ItemBonusPoints");
                Sync("InvoiceLoyaltyPointsHistoryScope");
                ReseedIdentity("InvoiceLoyaltyPointsHistory");
                Sync("WOMasterScope");
                ReseedIdentity("WOMaster");
                Sync("WOProductsScope");
                ReseedIdentity("WOProducts");
                Sync("POMasterScope");
                ReseedIdentity("POMaster");
                Sync("POProductsScope");
                ReseedIdentity("POProducts");
                Sync("ReceiveMasterScope");
                ReseedIdentity("ReceiveMaster");
                Sync("ReceiveProductsScope");
                ReseedIdentity("ReceiveProducts");
                Sync("PurReturnMasterScope");
                ReseedIdentity("PurReturnMaster");
                Sync("PurReturnProductsScope");
                ReseedIdentity("PurReturnProducts");
                Sync("EmployeeCardScope");
                ReseedIdentity("EmployeeCard");
                Sync("EmployeePurchaseScope");
                ReseedIdentity("EmployeePurchase");
                //---------------sync safe amounts between DB------------
                Sync("SafeAmtScope");
                ReseedIdentity("SafeAmt");
                Sync("SafeAmtInOutScope");
                ReseedIdentity("SafeAmtInOut");
                Sync("SafeAmtUpdateScope");
                ReseedIdentity("SafeAmtUpdate");
                Sync("SafeCountScope");
                ReseedIdentity("SafeCount");
                //-------------------------------------------------------
        
        }
        #endregion
        #region SyncAllClient
        //Provision For Client(server Table Field) for Copying existing thing present in Server Table to Client Table
        public static void ProvisionClient()
        {
            // Creates on the local database, for each listed table, the scope that the live server
            // describes under the table name plus "Scope", so that Sync can later use it. Each
            // table has its own try, so a table whose scope the server lacks is reported and the
            // loop moves on to the rest.
            SqlConnection serverConnection = new SqlConnection(sServerConnection);
            SqlCeConnection clientConnection = new SqlCeConnection(sClientConnection);

            // Holds the same tables SyncDat syncs, in the same order. A table added to the sync
            // passes also needs adding here, or this method will not create its client scope.
            List<string> tableNames = new List<string>() { "Company", "BusinessLocation", "Godown", "Address", "Contact", "Employee", "EmployeeImageInfo", "EmployeeShiftSetting", "EmployeeWorkShift", "EmployeeDesignation", "EmployeeRegister", "EmpOpeningCashDetails", "EmpClosingCashDetails", "UserLinkRole", "RoleLinkMenu", "EmpCashInOut", "EmployeeLockTiming", "ShiftRegister", "ShiftCashDetails", "StartOfDay", "EndOfDay", "InvoiceMaster", "InvoiceDetails", "InvoiceDigitalPayment", "InvPayment", "Item", "ItemBox", "ItemCategories", "SubCategory", "ItemPrice", "ItemPriceHistory", "Tax", "Brand", "QuickStock", "StockLedger", "PaymentType", "PaymentSetting_DataCapWorldPay", "PaymentSetting_BelviLix", "Customer", "Supplier", "TaskMaster", "TaskDetails", "PhyStockMaster", "PhyStockDetails", "PhyStockReasons", "PhyCountItems", "ReserveAmt", "ReserveAmtUpdate", "ReserveAmtInOut", "ReserveCount", "DirectInOut", "LoyaltyPlan", "LoyaltyPlanDetails", "LoyaltySetup", "LoyaltyIncentive", "LoyaltyIncentiveDetails", "CustomerLoyaltyLink", "ItemBonusPoints", "InvoiceLoyaltyPointsHistory", "WOMaster", "WOProducts", "POMaster", "POProducts", "ReceiveMaster", "ReceiveProducts", "PurReturnMaster", "PurReturnProducts", "EmployeeCard", "EmployeePurchase", "SafeAmt", "SafeAmtInOut", "SafeAmtUpdate", "SafeCount" };

            foreach (string tableName in tableNames)
            {
                try
                {
                    // The description carries the scope's tables and columns as provisioned on the
                    // server, so the server side has to be provisioned before the client side can
                    // be built from it.
                    DbSyncScopeDescription scopeDescription = SqlSyncDescriptionBuilder.GetDescriptionForScope(tableName + "Scope", serverConnection);//get the scope description from the server
                    SqlCeSyncScopeProvisioning clientProvision = new SqlCeSyncScopeProvisioning(clientConnection, scopeDescription);
                    if (!clientProvision.ScopeExists(tableName + "Scope"))//provision the client only once per scope
                    {
                        // Apply writes the scope's tables and change-tracking metadata into the
                        // local database; skipping it for an existing scope lets this method run
                        // again without failing on objects already there.
                        clientProvision.Apply();
                    }
                }
                catch (Exception er)
                {
                    System.Windows.Forms.MessageBox.Show("Error in Client Provision for " + tableName + "Error Is : " + er.Message);
                }
            }
        }

        /// <summary>
        /// Only the internet check decides between syncing now and queueing. A scope that throws
        /// during the sync itself is reported but not queued, so Re_Sync_Process does not see it.
        /// </summary>
        public static void Sync(string sScope)
        {
            if (AlnorexGlobleMth.CheckForInternetConnection() == true)
            {
            try
            {
                clientConn = new SqlCeConnection(@"Data Source=" + SQLCEHelper.filepath);//clientConn defined as an Public Static member variable, So that when sync is performed the resultant record value passed to this connection string 
                serverConn = new SqlConnection(AlnorexGlobleMth.GetLiveConnString());

                // Pairs the local SQL Server Compact provider with the live SQL Server provider
                // under the same scope name, and both sides need that scope provisioned.
                SyncOrchestrator OSyncOrchestrator = new SyncOrchestrator();
                OSyncOrchestrator.LocalProvider = new SqlCeSyncProvider(sScope, clientConn);//local section of the code which provides storage type,and connection
                OSyncOrchestrator.RemoteProvider = new SqlSyncProvider(sScope, (SqlConnection)serverConn);//Remote section of the scope for which the sync is to be performed.

                // UploadAndDownload sends local changes to the server first and then brings server
                // changes down, all within the one Synchronize call below.
                OSyncOrchestrator.Direction = SyncDirectionOrder.UploadAndDownload;
                ((RelationalSyncProvider)OSyncOrchestrator.LocalProvider).ApplyChangeFailed += new EventHandler<DbApplyChangeFailedEventArgs>(Program_ApplyChangeFailed);

                Console.WriteLine(OSyncOrchestrator.ToString());
                // Synchronize blocks until both directions finish, so the caller's following
                // ReseedIdentity sees any rows that were downloaded.
                SyncOperationStatistics syncOperationStatistics = OSyncOrchestrator.Synchronize();
            }
            catch (Exception er)
            {
                System.Windows.Forms.MessageBox.Show("Error In sync for : " + sScope + "Error Is : " + er.Message);
            }
            }
            else
            {
                // Offline, neither database is touched here; the name goes into the later-sync
                // table for Re_Sync_Process to replay.
                AlnorexGlobleMth.InsertLaterSyncTable(sScope);//add the scope into the later sync table.
            }
        }
        /// <summary>
        /// Called by the local provider for each change it cannot apply. It only writes the
        /// conflict type and error to the console and leaves e.Action as it was, so the provider's
        /// default decision stands and no message box appears.
        /// </summary>
        private static void Program_ApplyChangeFailed(object sender, DbApplyChangeFailedEventArgs e)
        {
            Console.WriteLine(e.Conflict.Type);
            Console.WriteLine(e.Error);
        }
        #endregion

        #region Tasks
        /// <summary>
        /// Syncs the task and physical stock scopes, then lock timing and a subset of the employee
        /// scopes. EmployeeImageInfo and EmployeeRegister are not part of this pass.
        /// </summary>
        public static void SyncTasks()
        {
            Sync("TaskMasterScope");
            ReseedIdentity("TaskMaster");
            Sync("TaskDetailsScope");
            ReseedIdentity("TaskDetails");
            Sync("PhyStockMasterScope");
            ReseedIdentity("PhyStockMaster");
            Sync("PhyStockDetailsScope");
            ReseedIdentity("PhyStockDetails");
            Sync("PhyStockReasonsScope");
            ReseedIdentity("PhyStockReasons");
            Sync("PhyCountItemsScope");
            ReseedIdentity("PhyCountItems");
            //sync for lock and unlock
            Sync("EmployeeLockTimingScope");
            ReseedIdentity("EmployeeLockTiming");
            //sync for employee management
            Sync("EmployeeScope");
            ReseedIdentity("Employee");
            Sync("EmployeeShiftSettingScope");
            ReseedIdentity("EmployeeShiftSetting");
            Sync("EmployeeWorkShiftScope");
            ReseedIdentity("EmployeeWorkShift");
            Sync("EmployeeDesignationScope");
            ReseedIdentity("EmployeeDesignation");
            Sync("UserLinkRoleScope");
            ReseedIdentity("UserLinkRole");
            Sync("RoleLinkMenuScope");
            ReseedIdentity("RoleLinkMenu");
        }
        #endregion

        #region StartClose Sync

        /// <summary>
        /// Covers only the register, shift and lock timing scopes. ShiftRegister goes before
        /// ShiftCashDetails, the same order SyncDat uses.
        /// </summary>
        public static void SyncDatSClose()
            {
           
            Sync("EmployeeRegisterScope");
            ReseedIdentity("EmployeeRegister");
            Sync("ShiftRegisterScope");
            ReseedIdentity("ShiftRegister");
            Sync("ShiftCashDetailsScope");
            ReseedIdentity("ShiftCashDetails");

            Sync("EmployeeLockTimingScope");
            ReseedIdentity("EmployeeLockTiming");
            
            }

        /// <summary>
        /// Covers the loyalty setup scopes but not LoyaltyIncentiveDetails or
        /// InvoiceLoyaltyPointsHistory; among the fixed lists, only SyncDat and SyncDatLogout
        /// include those two.
        /// </summary>
        public static void SyncLoyaltySetup()
            {
            Sync("LoyaltyPlanScope");
            ReseedIdentity("LoyaltyPlan");
            Sync("LoyaltyPlanDetailsScope");
            ReseedIdentity("LoyaltyPlanDetails");
            Sync("LoyaltySetupScope");
            ReseedIdentity("LoyaltySetup");
            Sync("LoyaltyIncentiveScope");
            ReseedIdentity("LoyaltyIncentive");
            Sync("CustomerLoyaltyLinkScope");
            ReseedIdentity("CustomerLoyaltyLink");
            Sync("ItemBonusPointsScope");
            ReseedIdentity("ItemBonusPoints");
            } 


        #endregion StartClose Sync

        #region Purchase

        //To Sync for Purchase Form 

        public static void SyncPurchase()
        {
            // BusinessLocation and Godown go before Supplier. The purchase order, receive and
            // return tables themselves are not synced by this method.
            Sync("BusinessLocationScope");
            ReseedIdentity("BusinessLocation");
            Sync("GodownScope");
            ReseedIdentity("Godown");
            Sync("SupplierScope");
            ReseedIdentity("Supplier");
        }
        #endregion
        #region Payment Setup

        /// <summary>
        /// The payment type scope is synced before the two payment setting scopes, each followed by
        /// its own reseed.
        /// </summary>
        public static void PISetup()
        {
            Sync("PaymentTypeScope");
            ReseedIdentity("PaymentType");
            Sync("PaymentSetting_DataCapWorldPayScope");
            ReseedIdentity("PaymentSetting_DataCapWorldPay");
            Sync("PaymentSetting_BelviLixScope");
            ReseedIdentity("PaymentSetting_BelviLix");
        }
        #endregion
        #region Background Sync

        /// <summary>
        /// Takes a bare table name and adds the suffix, so "Item" becomes "ItemScope" for Sync
        /// while "Item" goes to ReseedIdentity. Re_Sync_Process does the reverse when it strips the
        /// suffix from queued names.
        /// </summary>
        public static void BackgroundSync(string TableName)
        {
            string strSS = TableName + "Scope";//add scope

            Sync(strSS);
            ReseedIdentity(TableName);
        }
        #endregion Background Sync
    }
}
