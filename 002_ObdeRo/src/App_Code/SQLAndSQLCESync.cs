/*
 * Sets up and removes Microsoft Sync Framework change tracking on a SQL Server database and on a
 * local SQL Server Compact file. Server provisioning creates one scope per table, naming each
 * scope after its table with a "Scope" suffix, and reads the server schema through the connection
 * string returned by AlnorexGlobleMth.GetLiveConnString. Deprovisioning clears every sync scope
 * from either the server store or the client store. Provisioning skips scopes that already exist,
 * so it can be run again. A failure on one table is shown in a message box, and the remaining
 * tables are still processed.
 */
using System;
using System.Windows.Forms;
using Microsoft.Synchronization;
using Microsoft.Synchronization.Data;
using Microsoft.Synchronization.Data.SqlServer;
using System.Data.SqlServerCe;
using Microsoft.Synchronization.Data.SqlServerCe;
using System.Data.SqlClient;
using Microsoft.ApplicationBlocks.Data;

namespace ObdeRo.App_Code
{
    /// <summary>
    /// The static fields below are set up on first use of the class. If GetLiveConnString throws at
    /// that point, the type cannot be initialised and every member of the class becomes unusable.
    /// </summary>
    public static class SQLAndSQLCESync
    {
        /// <summary>
        /// The path is read from SQLCEHelper.filepath only once, when the class is initialised. A
        /// later change to filepath does not reach this connection.
        /// </summary>
        public static SqlCeConnection clientConn = new SqlCeConnection("Data Source=" + SQLCEHelper.filepath + "");
        public static SqlConnection ServerConn = new SqlConnection(AlnorexGlobleMth.GetLiveConnString());
        /// <summary>
        /// The path sits inside single quotes, so a path that contains spaces or semicolons is read
        /// as one Data Source value.
        /// </summary>
        public static string sClientConnection = "Data Source='" + SQLCEHelper.filepath + "'";
        public static string sServerConnection = AlnorexGlobleMth.GetLiveConnString();

        /// <summary>
        /// Deprovisions the server reached by the live connection string, the same one used by
        /// SetServerProvision.
        /// </summary>
        public static void CreateServerDeProvision()
        {
            // A fresh connection is opened for each call, so server deprovisioning uses the live
            // connection string as it stands at call time, not the static field.
            SqlConnection serverConn = new SqlConnection(AlnorexGlobleMth.GetLiveConnString());
            CreateServerDeProvision(serverConn);
        }
        static void CreateServerDeProvision(SqlConnection serverConn)
        {
            SqlSyncScopeDeprovisioning serverProvision = new SqlSyncScopeDeprovisioning(serverConn);
            // DeprovisionStore removes every scope and all sync tracking objects from this
            // database, not just one scope. The user tables and their rows stay in place.
            serverProvision.DeprovisionStore();
        }
        /// <summary>
        /// SQLCE Deprovision
        /// </summary>
        public static void CreateClientDeProvision()
        {
            // This uses the shared static client connection, so it acts on the file path that was
            // captured when the class was initialised.
            CreateClientDeProvision(clientConn);
        }
        private static void CreateClientDeProvision(SqlCeConnection clientConn)
        {
            SqlCeSyncScopeDeprovisioning cliProvision = new SqlCeSyncScopeDeprovisioning(clientConn);
            cliProvision.DeprovisionStore();
        }
        /// <summary>
        /// Server Provision 
        /// </summary>
        public static void SetServerProvision()
        {
            // This one connection is shared by every provisioning call below. The local name hides
            // the static field of the same name.
            SqlConnection ServerConn = new SqlConnection(AlnorexGlobleMth.GetLiveConnString());
            // The calls are independent, and each one adds a single-table scope. For example,
            // "Company" becomes scope "CompanyScope". If one table fails, its message box is shown
            // and the next call still runs. Running the method again skips any scope that already
            // exists.
            CreateServerProvision(ServerConn, "CompanyScope", "Company");
            CreateServerProvision(ServerConn, "BusinessLocationScope", "BusinessLocation");
            CreateServerProvision(ServerConn, "GodownScope", "Godown");
            CreateServerProvision(ServerConn, "AddressScope", "Address");
            CreateServerProvision(ServerConn, "ContactScope", "Contact");
            CreateServerProvision(ServerConn, "EmployeeScope", "Employee");
            CreateServerProvision(ServerConn, "EmployeeImageInfoScope", "EmployeeImageInfo");
            CreateServerProvision(ServerConn, "EmployeeShiftSettingScope", "EmployeeShiftSetting");
            CreateServerProvision(ServerConn, "EmployeeWorkShiftScope", "EmployeeWorkShift");
            CreateServerProvision(ServerConn, "EmployeeDesignationScope", "EmployeeDesignation");
            CreateServerProvision(ServerConn, "EmployeeRegisterScope", "EmployeeRegister");
            CreateServerProvision(ServerConn, "EmpOpeningCashDetailsScope", "EmpOpeningCashDetails");
            CreateServerProvision(ServerConn, "EmpClosingCashDetailsScope", "EmpClosingCashDetails");
            CreateServerProvision(ServerConn, "UserLinkRoleScope", "UserLinkRole");
            CreateServerProvision(ServerConn, "RoleLinkMenuScope", "RoleLinkMenu");
            CreateServerProvision(ServerConn, "EmpCashInOutScope", "EmpCashInOut");
            CreateServerProvision(ServerConn, "EmployeeLockTimingScope", "EmployeeLockTiming");
            CreateServerProvision(ServerConn, "ShiftRegisterScope", "ShiftRegister");
            CreateServerProvision(ServerConn, "ShiftCashDetailsScope", "ShiftCashDetails");
            CreateServerProvision(ServerConn, "StartOfDayScope", "StartOfDay");
            CreateServerProvision(ServerConn, "EndOfDayScope", "EndOfDay");
            CreateServerProvision(ServerConn, "InvoiceMasterScope", "InvoiceMaster");
            CreateServerProvision(ServerConn, "InvoiceDetailsScope", "InvoiceDetails");
            CreateServerProvision(ServerConn, "InvoiceDigitalPaymentScope", "InvoiceDigitalPayment");
            CreateServerProvision(ServerConn, "InvPaymentScope", "InvPayment");
            CreateServerProvision(ServerConn, "ItemScope", "Item");
            CreateServerProvision(ServerConn, "ItemBoxScope", "ItemBox");            
            CreateServerProvision(ServerConn, "ItemCategoriesScope", "ItemCategories");
            CreateServerProvision(ServerConn, "SubCategoryScope", "SubCategory");
            CreateServerProvision(ServerConn, "ItemPriceScope", "ItemPrice");
            CreateServerProvision(ServerConn, "ItemPriceHistoryScope", "ItemPriceHistory");            
            CreateServerProvision(ServerConn, "TaxScope", "Tax");
            CreateServerProvision(ServerConn, "BrandScope", "Brand");
            CreateServerProvision(ServerConn, "QuickStockScope", "QuickStock");
            CreateServerProvision(ServerConn, "StockLedgerScope", "StockLedger");            
            CreateServerProvision(ServerConn, "PaymentTypeScope", "PaymentType");
            CreateServerProvision(ServerConn, "PaymentSetting_DataCapWorldPayScope", "PaymentSetting_DataCapWorldPay");
            CreateServerProvision(ServerConn, "PaymentSetting_BelviLixScope", "PaymentSetting_BelviLix");
            CreateServerProvision(ServerConn, "CustomerScope", "Customer");
            CreateServerProvision(ServerConn, "SupplierScope", "Supplier");            
            CreateServerProvision(ServerConn, "TaskMasterScope", "TaskMaster");
            CreateServerProvision(ServerConn, "TaskDetailsScope", "TaskDetails");
            CreateServerProvision(ServerConn, "PhyStockMasterScope", "PhyStockMaster");
            CreateServerProvision(ServerConn, "PhyStockDetailsScope", "PhyStockDetails");
            CreateServerProvision(ServerConn, "PhyStockReasonsScope", "PhyStockReasons");
            CreateServerProvision(ServerConn, "PhyCountItemsScope", "PhyCountItems");   
            CreateServerProvision(ServerConn, "ReserveAmtScope", "ReserveAmt");
            CreateServerProvision(ServerConn, "ReserveAmtUpdateScope", "ReserveAmtUpdate");
            CreateServerProvision(ServerConn, "ReserveAmtInOutScope", "ReserveAmtInOut");
            CreateServerProvision(ServerConn, "ReserveCountScope", "ReserveCount");
            CreateServerProvision(ServerConn, "DirectInOutScope", "DirectInOut");             
            CreateServerProvision(ServerConn, "LoyaltyPlanScope", "LoyaltyPlan");
            CreateServerProvision(ServerConn, "LoyaltyPlanDetailsScope", "LoyaltyPlanDetails");
            CreateServerProvision(ServerConn, "LoyaltySetupScope", "LoyaltySetup");
            CreateServerProvision(ServerConn, "LoyaltyIncentiveScope", "LoyaltyIncentive");
            CreateServerProvision(ServerConn, "LoyaltyIncentiveDetailsScope", "LoyaltyIncentiveDetails");
            CreateServerProvision(ServerConn, "CustomerLoyaltyLinkScope", "CustomerLoyaltyLink");
            CreateServerProvision(ServerConn, "ItemBonusPointsScope", "ItemBonusPoints");
            CreateServerProvision(ServerConn, "InvoiceLoyaltyPointsHistoryScope", "InvoiceLoyaltyPointsHistory");
            CreateServerProvision(ServerConn, "WOMasterScope", "WOMaster");
            CreateServerProvision(ServerConn, "WOProductsScope", "WOProducts");
            CreateServerProvision(ServerConn, "POMasterScope", "POMaster");
            CreateServerProvision(ServerConn, "POProductsScope", "POProducts");
            CreateServerProvision(ServerConn, "ReceiveMasterScope", "ReceiveMaster");
            CreateServerProvision(ServerConn, "ReceiveProductsScope", "ReceiveProducts");
            CreateServerProvision(ServerConn, "PurReturnMasterScope", "PurReturnMaster");
            CreateServerProvision(ServerConn, "PurReturnProductsScope", "PurReturnProducts");
            CreateServerProvision(ServerConn, "EmployeeCardScope", "EmployeeCard");
            CreateServerProvision(ServerConn, "EmployeePurchaseScope", "EmployeePurchase");
            CreateServerProvision(ServerConn, "SafeAmtScope", "SafeAmt");
            CreateServerProvision(ServerConn, "SafeAmtInOutScope", "SafeAmtInOut");
            CreateServerProvision(ServerConn, "SafeAmtUpdateScope", "SafeAmtUpdate");
            CreateServerProvision(ServerConn, "SafeCountScope", "SafeCount");
        }
        /// <summary>
        /// Builds a scope that holds exactly one table. The table's columns and key are read from
        /// the server, then tracking is applied only if the scope name is not yet registered.
        /// </summary>
        static void CreateServerProvision(SqlConnection ServerConn, string TableScope,string Table)
        {
            try
            {
                DbSyncScopeDescription desc = new DbSyncScopeDescription(TableScope);
                // Reads the table's column and primary-key layout from the server. If the table is
                // missing or the connection fails, an exception is thrown and handled by the catch
                // below.
                DbSyncTableDescription ListTable = SqlSyncDescriptionBuilder.GetDescriptionForTable(Table, ServerConn);                
                desc.Tables.Add(ListTable);
                SqlSyncScopeProvisioning cliConfig = new SqlSyncScopeProvisioning(ServerConn, desc);
                // The existence check makes a repeat run harmless. It also means an existing scope
                // is left as it is, even if its table's columns have changed since the scope was
                // first created.
                if (!cliConfig.ScopeExists(TableScope))
                {
                    // 3600 seconds allows each provisioning command to run for up to one hour
                    // before it times out.
                    cliConfig.CommandTimeout = 3600;
                    cliConfig.Apply();
                }                
            }
            catch (Exception ex)
            {
                // The exception is not passed on, so callers cannot tell that a scope failed. The
                // table name runs straight into the next words, so a failure on Company reads
                // "Error In Server Provision For : CompanyError Is : " followed by the message.
                MessageBox.Show("Error In Server Provision For : " + Table + "Error Is : " + ex.Message.ToString() + "");
            }
        }
    }
}
