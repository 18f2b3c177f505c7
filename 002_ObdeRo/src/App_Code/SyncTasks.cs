/*
 * Starts background synchronisation jobs, one table at a time, keyed by a table-name string. Each
 * public AutoSync_ method queues a task on the thread pool, and that task calls DoSysSync with a
 * fixed table name and the value 5000. DoSysSync then hands the name to SyncDB.BackgroundSync. No
 * call waits for another, so any number of syncs can run at the same time in any order.
 * AutoSync_Periodically creates a repeating System.Timers.Timer whose ticks go to
 * Recurring_Method. The class keeps no fields, so calls share no state here.
 */
using Microsoft.ApplicationBlocks.Data;
using System.Data.SqlClient;
using JWSResources;
using System.Threading.Tasks;
namespace ObdeRo.App_Code
{   
    /// <summary>
    /// Has only static members and no fields, so the class is used without an instance, and calls
    /// from any thread see no shared state inside it.
    /// </summary>
    class SyncTasks
    {
        /// <summary>
        /// Task.Factory.StartNew queues the lambda on the default scheduler (the thread pool) and
        /// returns at once. The returned Task is not stored, so the caller cannot wait for the
        /// sync. An exception thrown by the sync is also never seen by the caller.
        /// </summary>
        public static void AutoSync_Company()
        {
            // Across all the AutoSync_ methods, only this string literal changes. The 5000 arrives
            // in DoSysSync as its duration argument.
            Task.Factory.StartNew(() => DoSysSync("Company", 5000));            
        }
        public static void AutoSync_BusinessLocation()
        {
            Task.Factory.StartNew(() => DoSysSync("BusinessLocation", 5000));           
        }
        public static void AutoSync_Godown()
        {
            Task.Factory.StartNew(() => DoSysSync("Godown", 5000));            
        }
        public static void AutoSync_Address()
        {
            Task.Factory.StartNew(() => DoSysSync("Address", 5000));            
        }
        public static void AutoSync_Contact()
        {
            Task.Factory.StartNew(() => DoSysSync("Contact", 5000));            
        }
        public static void AutoSync_Employee()
        {
            Task.Factory.StartNew(() => DoSysSync("Employee", 5000));            
        }
        public static void AutoSync_EmployeeImageInfo()
        {
            Task.Factory.StartNew(() => DoSysSync("EmployeeImageInfo", 5000));            
        }
        public static void AutoSync_EmployeeShiftSetting()
        {
            Task.Factory.StartNew(() => DoSysSync("EmployeeShiftSetting", 5000));            
        }
        public static void AutoSync_EmployeeWorkShift()
        {
            Task.Factory.StartNew(() => DoSysSync("EmployeeWorkShift", 5000));            
        }
        public static void AutoSync_EmployeeDesignation()
        {
            Task.Factory.StartNew(() => DoSysSync("EmployeeDesignation", 5000));           
        }
        public static void AutoSync_EmployeeRegister()
        {
            Task.Factory.StartNew(() => DoSysSync("EmployeeRegister", 5000));           
        }
        public static void AutoSync_EmpOpeningCashDetails()
        {
            Task.Factory.StartNew(() => DoSysSync("EmpOpeningCashDetails", 5000));           
        }
        public static void AutoSync_EmpClosingCashDetails()
        {
            Task.Factory.StartNew(() => DoSysSync("EmpClosingCashDetails", 5000));            
        }
        public static void AutoSync_UserLinkRole()
        {
            Task.Factory.StartNew(() => DoSysSync("UserLinkRole", 5000));            
        }
        public static void AutoSync_RoleLinkMenu()
        {
            Task.Factory.StartNew(() => DoSysSync("RoleLinkMenu", 5000));            
        }
        public static void AutoSync_EmpCashInOut()
        {
            Task.Factory.StartNew(() => DoSysSync("EmpCashInOut", 5000));            
        }
        public static void AutoSync_EmployeeLockTiming()
        {
            Task.Factory.StartNew(() => DoSysSync("EmployeeLockTiming", 5000));            
        }
        public static void AutoSync_ShiftRegister()
        {
            Task.Factory.StartNew(() => DoSysSync("ShiftRegister", 5000));            
        }
        public static void AutoSync_ShiftCashDetails()
        {
            Task.Factory.StartNew(() => DoSysSync("ShiftCashDetails", 5000));           
        }
        public static void AutoSync_StartOfDay()
        {
            Task.Factory.StartNew(() => DoSysSync("StartOfDay", 5000));           
        }
        public static void AutoSync_EndOfDay()
        {
            Task.Factory.StartNew(() => DoSysSync("EndOfDay", 5000));            
        }
        /// <summary>
        /// Calling AutoSync_InvoiceMaster and then AutoSync_InvoiceDetails starts two tasks that
        /// nothing here puts in order. The details sync may start or finish before the master sync.
        /// A caller that needs one table done before the other cannot rely on the order of its
        /// calls.
        /// </summary>
        public static void AutoSync_InvoiceMaster()
        {
            Task.Factory.StartNew(() => DoSysSync("InvoiceMaster", 5000));            
        }
        public static void AutoSync_InvoiceDetails()
        {
            Task.Factory.StartNew(() => DoSysSync("InvoiceDetails", 5000));            
        }
        public static void AutoSync_InvoiceDigitalPayment()
        {
            Task.Factory.StartNew(() => DoSysSync("InvoiceDigitalPayment", 5000));            
        }
        public static void AutoSync_InvPayment()
        {
            Task.Factory.StartNew(() => DoSysSync("InvPayment", 5000));            
        }
        public static void AutoSync_Item()
        {
            Task.Factory.StartNew(() => DoSysSync("Item", 5000));            
        }
        public static void AutoSync_ItemBox()
        {
            Task.Factory.StartNew(() => DoSysSync("ItemBox", 5000));            
        }
        public static void AutoSync_ItemCategories()
        {
            Task.Factory.StartNew(() => DoSysSync("ItemCategories", 5000));            
        }
        public static void AutoSync_SubCategory()
        {
            Task.Factory.StartNew(() => DoSysSync("SubCategory", 5000));            
        }
        public static void AutoSync_ItemPrice()
        {
            Task.Factory.StartNew(() => DoSysSync("ItemPrice", 5000));            
        }
        public static void AutoSync_ItemPriceHistory()
        {
            Task.Factory.StartNew(() => DoSysSync("ItemPriceHistory", 5000));            
        }
        public static void AutoSync_Tax()
        {
            Task.Factory.StartNew(() => DoSysSync("Tax", 5000));            
        }
        public static void AutoSync_Brand()
        {
            Task.Factory.StartNew(() => DoSysSync("Brand", 5000));            
        }
        public static void AutoSync_QuickStock()
        {
            Task.Factory.StartNew(() => DoSysSync("QuickStock", 5000));           
        }
        public static void AutoSync_StockLedger()
        {
            Task.Factory.StartNew(() => DoSysSync("StockLedger", 5000));            
        }
        public static void AutoSync_PaymentType()
        {
            Task.Factory.StartNew(() => DoSysSync("PaymentType", 5000));           
        }
        /// <summary>
        /// In every method the literal is the method name without its AutoSync_ prefix. Here that
        /// gives "PaymentSetting_DataCapWorldPay", keeping the underscore inside the table name. A
        /// new method of this kind keeps to that rule by copying its own suffix.
        /// </summary>
        public static void AutoSync_PaymentSetting_DataCapWorldPay()
        {
            Task.Factory.StartNew(() => DoSysSync("PaymentSetting_DataCapWorldPay", 5000));            
        }
        public static void AutoSync_PaymentSetting_BelviLix()
        {
            Task.Factory.StartNew(() => DoSysSync("PaymentSetting_BelviLix", 5000));            
        }
        public static void AutoSync_Customer()
        {
            Task.Factory.StartNew(() => DoSysSync("Customer", 5000));            
        }
        public static void AutoSync_Supplier()
        {
            Task.Factory.StartNew(() => DoSysSync("Supplier", 5000));            
        }
        public static void AutoSync_TaskMaster()
        {
            Task.Factory.StartNew(() => DoSysSync("TaskMaster", 5000));            
        }
        public static void AutoSync_TaskDetails()
        {
            Task.Factory.StartNew(() => DoSysSync("TaskDetails", 5000));            
        }
        public static void AutoSync_PhyStockMaster()
        {
            Task.Factory.StartNew(() => DoSysSync("PhyStockMaster", 5000));            
        }
        public static void AutoSync_PhyStockDetails()
        {
            Task.Factory.StartNew(() => DoSysSync("PhyStockDetails", 5000));            
        }
        public static void AutoSync_PhyStockReasons()
        {
            Task.Factory.StartNew(() => DoSysSync("PhyStockReasons", 5000));            
        }
        public static void AutoSync_PhyCountItems()
        {
            Task.Factory.StartNew(() => DoSysSync("PhyCountItems", 5000));            
        }
        public static void AutoSync_ReserveAmt()
        {
            Task.Factory.StartNew(() => DoSysSync("ReserveAmt", 5000));           
        }
        public static void AutoSync_ReserveAmtUpdate()
        {
            Task.Factory.StartNew(() => DoSysSync("ReserveAmtUpdate", 5000));            
        }
        public static void AutoSync_ReserveAmtInOut()
        {
            Task.Factory.StartNew(() => DoSysSync("ReserveAmtInOut", 5000));           
        }
        public static void AutoSync_ReserveCount()
        {
            Task.Factory.StartNew(() => DoSysSync("ReserveCount", 5000));            
        }
        public static void AutoSync_DirectInOut()
        {
            Task.Factory.StartNew(() => DoSysSync("DirectInOut", 5000));            
        }
        public static void AutoSync_LoyaltyPlan()
        {
            Task.Factory.StartNew(() => DoSysSync("LoyaltyPlan", 5000));           
        }
        public static void AutoSync_LoyaltyPlanDetails()
        {
            Task.Factory.StartNew(() => DoSysSync("LoyaltyPlanDetails", 5000));            
        }
        public static void AutoSync_LoyaltySetup()
        {
            Task.Factory.StartNew(() => DoSysSync("LoyaltySetup", 5000));            
        }
        public static void AutoSync_LoyaltyIncentive()
        {
            Task.Factory.StartNew(() => DoSysSync("LoyaltyIncentive", 5000));           
        }
        public static void AutoSync_LoyaltyIncentiveDetails()
        {
            Task.Factory.StartNew(() => DoSysSync("LoyaltyIncentiveDetails", 5000));            
        }
        public static void AutoSync_CustomerLoyaltyLink()
        {
            Task.Factory.StartNew(() => DoSysSync("CustomerLoyaltyLink", 5000));            
        }
        public static void AutoSync_ItemBonusPoints()
        {
            Task.Factory.StartNew(() => DoSysSync("ItemBonusPoints", 5000));            
        }
        public static void AutoSync_InvoiceLoyaltyPointsHistory()
        {
            Task.Factory.StartNew(() => DoSysSync("InvoiceLoyaltyPointsHistory", 5000));           
        }
        public static void AutoSync_WOMaster()
        {
            Task.Factory.StartNew(() => DoSysSync("WOMaster", 5000));            
        }
        public static void AutoSync_WOProducts()
        {
            Task.Factory.StartNew(() => DoSysSync("WOProducts", 5000));            
        }
        public static void AutoSync_POMaster()
        {
            Task.Factory.StartNew(() => DoSysSync("POMaster", 5000));            
        }
        public static void AutoSync_POProducts()
        {
            Task.Factory.StartNew(() => DoSysSync("POProducts", 5000));            
        }
        public static void AutoSync_ReceiveMaster()
        {
            Task.Factory.StartNew(() => DoSysSync("ReceiveMaster", 5000));             
        }
        public static void AutoSync_ReceiveProducts()
        {
            Task.Factory.StartNew(() => DoSysSync("ReceiveProducts", 5000));            
        }
        public static void AutoSync_PurReturnMaster()
        {
            Task.Factory.StartNew(() => DoSysSync("PurReturnMaster", 5000));            
        }
        public static void AutoSync_PurReturnProducts()
        {
            Task.Factory.StartNew(() => DoSysSync("PurReturnProducts", 5000));            
        }
        public static void AutoSync_EmployeeCard()
        {
            Task.Factory.StartNew(() => DoSysSync("EmployeeCard", 5000));           
        }
        public static void AutoSync_EmployeePurchase()
        {
            Task.Factory.StartNew(() => DoSysSync("EmployeePurchase", 5000));            
        }
        public static void AutoSync_SafeAmt()
        {
            Task.Factory.StartNew(() => DoSysSync("SafeAmt", 5000));            
        }
        public static void AutoSync_SafeAmtInOut()
        {
            Task.Factory.StartNew(() => DoSysSync("SafeAmtInOut", 5000));            
        }
        public static void AutoSync_SafeAmtUpdate()
        {
            Task.Factory.StartNew(() => DoSysSync("SafeAmtUpdate", 5000));            
        }
        /// <summary>
        /// Nothing limits repeat calls: each call queues its own task. Calling AutoSync_SafeCount
        /// three times in quick succession can run three syncs of the same table at once.
        /// </summary>
        public static void AutoSync_SafeCount()
        {
            Task.Factory.StartNew(() => DoSysSync("SafeCount", 5000));            
        }

        /// <summary>
        /// Runs on the pool thread that StartNew chose, and passes TableName to
        /// SyncDB.BackgroundSync. The call runs synchronously inside the task, so the task
        /// completes only when BackgroundSync returns or throws.
        /// </summary>
        private static void DoSysSync(string TableName, int duration)
        {                       
            SyncDB.BackgroundSync(TableName);
        }


        /// <summary>
        /// System.Timers.Timer reads its constructor argument as milliseconds, so RecurringSec =
        /// 5000 gives a tick every 5 seconds. RecurringSec = 60 gives a tick every 60 milliseconds.
        /// The constructor throws ArgumentException when the value is zero or negative. AutoReset
        /// is left at its default of true, so the timer keeps firing until it is stopped.
        /// </summary>
        public static void AutoSync_Periodically(string TableName, int RecurringSec)
        {
            System.Timers.Timer aTimer = new System.Timers.Timer(RecurringSec);            
            // Setting Enabled starts the countdown. Each call builds a new timer held only in this
            // local, and nothing in this method stops or disposes it. Calling the method twice
            // therefore creates two independent timers.
            aTimer.Enabled = true;
            
            // No SynchronizingObject is set, so Elapsed is raised on a thread-pool thread. If
            // handling one tick takes longer than the interval, the next tick can run alongside
            // it.
            aTimer.Elapsed += new System.Timers.ElapsedEventHandler(Recurring_Method);            
        }  
        
        /// <summary>
        /// sender is the timer that fired and e.SignalTime is when it fired. The body has no
        /// statements, so each tick returns at once.
        /// </summary>
        private static void Recurring_Method(object sender, System.Timers.ElapsedEventArgs e)
        {
            
        }
    }

}
