/*
 * Runs the main sales screen of the point-of-sale app, with one central area that shows one
 * embedded form at a time. Load reads SessionVariables.ItemCart to pick what to embed, restores a
 * pending invoice into DTInvoiceDetails when needed, then builds the strip of logged-in employees,
 * and that rebuild also applies the role-based menu visibility. The footer buttons open modal
 * dialogs for shifts, clock in/out, locking, sync and reports, and most of these first check for
 * pending employee tasks through the static flags. When a dialog raises its UpdateEventHandler,
 * the employee strip is rebuilt. X and Z reports are filled from the local database into a typed
 * dataset, rendered by the RDLC report viewer to EMF files, and printed page by page.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Microsoft.ApplicationBlocks.Data;
using ObdeRo.App_Code;
using ObdeRo.Emp;
using System.Threading;
using System.Drawing.Imaging;
using System.Security.Principal;
using Microsoft.Reporting.WinForms;
using System.Drawing.Printing;
using System.IO;
using System.Collections;

namespace ObdeRo
{
    public partial class SaleFrontPage : Form
    {
        /// <summary>
        /// Start of the current timing run, set in Load. _timer_Tick subtracts it from the clock to
        /// get the shift counter shown on LBTimeCounter.
        /// </summary>
        DateTime _startTime = DateTime.MinValue;
        /// <summary>
        /// Latest elapsed time plus any time carried from earlier runs. Load copies it into
        /// _totalElapsedTime when the counter is started again.
        /// </summary>
        TimeSpan _currentElapsedTime = TimeSpan.Zero;
        /// <summary>
        /// Time carried from earlier runs. _timer_Tick adds it to the live span to get
        /// _currentElapsedTime, but the label shows only the live span.
        /// </summary>
        TimeSpan _totalElapsedTime = TimeSpan.Zero;
        /// <summary>
        /// Toggled by Load: it starts the counter when false and stops it when true, so a second
        /// Load on the same instance stops the clock.
        /// </summary>
        bool _timerRunning = false;
        /// <summary>
        /// One-second timer that drives LBTimeCounter. It is separate from the designer's timer1,
        /// which watches the shift end time.
        /// </summary>
        private System.Windows.Forms.Timer _timer;

        /// <summary>
        /// Form instances created together with the page. Handlers that embed one of these reuse
        /// the same object, so its state survives between clicks. Other handlers build a new form
        /// each time.
        /// </summary>
        EndOfDay ObjEndOfDay = new EndOfDay();
        ObdeRo.Delivery.DeliveryTabForm objDeliveryTabForm = new Delivery.DeliveryTabForm();
        DeliveryTabForm1 objDeliveryTabForm1 = new DeliveryTabForm1();
        ObdeRo.Delivery.DeliveryTabForm2 objDeliveryTabForm2 = new Delivery.DeliveryTabForm2();
        ObdeRo.Delivery.DeliveryTabForm3 objDeliveryTabForm3 = new Delivery.DeliveryTabForm3();
        ObdeRo.OpenTab.OpenTabForm objOpenTabForm = new OpenTab.OpenTabForm();
        OpenTab.OpenTabForm1 objOpenTabForm1 = new OpenTab.OpenTabForm1();
        ObdeRo.OpenTab.OpenTabForm2 objOpenTabForm2 = new OpenTab.OpenTabForm2();
        ObdeRo.OpenTab.OpenTabForm3 objOpenTabForm3 = new OpenTab.OpenTabForm3();
        /// <summary>
        /// Cart form shown by Walk In and by Load. It is reused on every switch, so items already
        /// entered stay on it when the user returns.
        /// </summary>
        ItemCartPage objItemCardPage = new ItemCartPage();
        ObdeRoFrontPage ObjObdeRoFrontPage = new ObdeRoFrontPage();

        /// <summary>
        /// Employee ID picked from the employee strip just before the PIN dialog opens. It is
        /// public and static, so EmpCheckPIN and other forms can read it without a reference to
        /// this page.
        /// </summary>
        public static string SwitchEmpID = "";
        /// <summary>
        /// Set to true before the overtime reason dialog is shown. Clock-out continues only if the
        /// dialog sets it back to false.
        /// </summary>
        public static bool OSEmp = false;
        /// <summary>
        /// Set to true before the pending-task popup is shown. The guarded action (logout, close
        /// shift, end of day, clock out) runs only if the popup resets it to false.
        /// </summary>
        public static bool EPTPEmp = false;
        
        public SaleFrontPage()
        {
            // Controls must exist before the timers touch LBTimeCounter. timer1 starts at once
            // with the WinForms default interval of 100 ms, while _timer is only configured here
            // and is started in Load.
            InitializeComponent();
            timer1.Start();
            _timer = new System.Windows.Forms.Timer();
            _timer.Interval = 1000;
            _timer.Tick += new EventHandler(_timer_Tick);
        }
        /// <summary>
        /// Builds the shift counter text from wall-clock time. It keeps only the Hours, Minutes and
        /// Seconds parts, so fractions are dropped and any whole days are discarded. For example,
        /// start 09:15:00 and now 10:47:30.6 gives 01:32:30.
        /// </summary>
        void _timer_Tick(object sender, EventArgs e)
        {
            TimeSpan rTime = (DateTime.Now - _startTime);
            rTime = new TimeSpan(rTime.Hours, rTime.Minutes, rTime.Seconds);
            _currentElapsedTime = rTime + _totalElapsedTime;
            LBTimeCounter.Text = (rTime.ToString());
        }

        /// <summary>
        /// Walk In button. It empties the central area and embeds the shared cart form there.
        /// TopLevel must be false before a Form can be added as a child control, which is why it is
        /// set before Controls.Add.
        /// </summary>
        private void button1_Click(object sender, EventArgs e)
        {
            tableLayoutPanel3.Controls.Clear();
            objItemCardPage.TopLevel = false;
            tableLayoutPanel3.Controls.Add(objItemCardPage);
            objItemCardPage.FormBorderStyle = FormBorderStyle.None;
            objItemCardPage.Dock = DockStyle.Fill;
            objItemCardPage.Show();
        }
        /// <summary>
        /// Delivery button handler. It swaps the central area to the shared delivery tab form,
        /// using the same embed sequence as the cart.
        /// </summary>
        private void button3_Click(object sender, EventArgs e)
        {
            tableLayoutPanel3.Controls.Clear();
            objDeliveryTabForm.TopLevel = false;
            tableLayoutPanel3.Controls.Add(objDeliveryTabForm);
            objDeliveryTabForm.FormBorderStyle = FormBorderStyle.None;
            objDeliveryTabForm.Dock = DockStyle.Fill;
            objDeliveryTabForm.Show();
        }

        private void btnTakeout_Click(object sender, EventArgs e)
        {
        }

       
        /// <summary>
        /// Open Bills button. Each click builds a new WalkInTabForm, so nothing from a previous
        /// visit is kept.
        /// </summary>
        private void btnOpenTab_Click(object sender, EventArgs e)
        {
            ObdeRo.WalkIn.WalkInTabForm objWalkingPosTabForm = new ObdeRo.WalkIn.WalkInTabForm();
            tableLayoutPanel3.Controls.Clear();
            objWalkingPosTabForm.TopLevel = false;
            tableLayoutPanel3.Controls.Add(objWalkingPosTabForm);
            objWalkingPosTabForm.FormBorderStyle = FormBorderStyle.None;
            objWalkingPosTabForm.Dock = DockStyle.Fill;
            objWalkingPosTabForm.Show();
        }
        private void btnTable_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Opens the opened-bills list as a separate modeless window rather than inside the central
        /// area.
        /// </summary>
        private void llOpenBills_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            OpenedBills openedBill = new OpenedBills();
            openedBill.Show();
        }

        /// <summary>
        /// Entry point after the form is shown. It loads pay mode and user data, picks the central
        /// content from SessionVariables.ItemCart, starts the shift counter, and finally builds the
        /// employee strip, which also applies the role menus.
        /// </summary>
        private void SaleFrontPage_Load(object sender, EventArgs e)
        {
            try
            {
                SyncEmpTask();

                BindLogedInUser();

                BindPayMode();

                // A null ItemCart means a plain start: the cart is shown empty as a walk-in with
                // InvID "0". Any value other than "Cart", "PendingCart" or "ShowImages" leaves the
                // central area untouched and ItemCart unchanged.
                if (SessionVariables.ItemCart != null)
                {
                    if (SessionVariables.ItemCart == "Cart")
                    {
                        tableLayoutPanel3.Controls.Clear();
                        objItemCardPage.TopLevel = false;
                        tableLayoutPanel3.Controls.Add(objItemCardPage);
                        objItemCardPage.FormBorderStyle = FormBorderStyle.None;
                        objItemCardPage.Dock = DockStyle.Fill;
                        objItemCardPage.Show();
                        // Resetting to null here also means the PendingCart test below is false,
                        // so only one branch runs per load.
                        SessionVariables.ItemCart = null;
                    }

                    // Reopens a saved invoice: its lines are rebuilt into DTInvoiceDetails, and
                    // the customer, billing type, invoice ID and token are restored into
                    // SessionVariables before the cart is shown.
                    if (SessionVariables.ItemCart == "PendingCart")
                    {
                        tableLayoutPanel3.Controls.Clear();
                        objItemCardPage.TopLevel = false;
                        tableLayoutPanel3.Controls.Add(objItemCardPage);
                        objItemCardPage.FormBorderStyle = FormBorderStyle.None;
                        objItemCardPage.Dock = DockStyle.Fill;
                        string InvID = SessionVariables.InvID;
                        // The invoice line table is recreated before SetInvoiceByID fills it, so
                        // lines from an earlier cart do not remain.
                        DTInvoiceDetails.CreateDTTable();
                        SetInvoiceByID(InvID);

                        int cid;

                        string selectCQ = "SELECT * FROM InvoiceMaster WHERE ID LIKE '" + InvID + "'";
                        DataTable dtInv = SQLCEHelper.GetDTRecord(selectCQ);
                        // The customer ID is taken from the first matching InvoiceMaster row. If
                        // no row matches, it falls back to 0. A non-numeric Customer value throws
                        // and ends in the alert below.
                        if (dtInv.Rows.Count > 0)
                        {
                             cid = Convert.ToInt32(dtInv.Rows[0]["Customer"].ToString());
                        }
                        else
                            cid = 0;
 
                        SessionVariables.CustID = cid;
                        SessionVariables.BillingType = "WalkIn";
                        SessionVariables.InvID = InvID;
                        // GetToken returns a single space when no token row exists or the lookup
                        // fails.
                        SessionVariables.Token = GetToken(InvID);
                        objItemCardPage.Show();
                        SessionVariables.ItemCart = null;
                    }

                    if (SessionVariables.ItemCart == "ShowImages")
                    {
                    }
                }
                else
                {
                    tableLayoutPanel3.Controls.Clear();
                    objItemCardPage.TopLevel = false;
                    tableLayoutPanel3.Controls.Add(objItemCardPage);
                    objItemCardPage.FormBorderStyle = FormBorderStyle.None;
                    objItemCardPage.Dock = DockStyle.Fill;
                    objItemCardPage.Show();
                    SessionVariables.BillingType = "WalkIn";
                    SessionVariables.InvID = "0";
                }

                // Forces a full collection, waits for finalizers, then collects again, so objects
                // released by finalizers are reclaimed in the same pass.
                System.GC.Collect();
                System.GC.WaitForPendingFinalizers();
                System.GC.Collect();

                // A first load starts the counter from now and carries forward any earlier elapsed
                // time. If the counter is already running, the same code path stops it instead.
                if (!_timerRunning)
                {
                    _startTime = DateTime.Now;
                    _totalElapsedTime = _currentElapsedTime;
                    _timer.Start();
                    _timerRunning = true;
                }
                else
                {
                    _timer.Stop();
                    _timerRunning = false;
                }
            }
            catch (Exception ex)
            {
                // Any failure in the steps above is reported and the rest of the try block is
                // skipped. The two calls after the catch still run.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
            reportViewer1.RefreshReport();
            // The employee strip is built last and also calls ShowMasterMenu, so the role-based
            // visibility is applied only after the rest of Load.
            BindLoggedEmp();
        }

        private void SyncEmpTask()
        {
        }

        /// <summary>
        /// Sets menu and button visibility from the user's roles. For each UserLinkRole row, it
        /// reads the first RoleLinkMenu row of that role. A button, once made visible by any role,
        /// stays visible, so the roles combine by OR. A user with no roles, or a role with no menu
        /// row, gets every item shown.
        /// </summary>
        private void ShowMasterMenu(string UserID)
        {
            try
            {
                // Hides all role-controlled items first so the loop starts from a known state.
                ClearallMenuVisible();
                string selectQ = "SELECT * FROM UserLinkRole WHERE UserID='" + UserID + "'";
                DataTable dt = SQLCEHelper.GetDTRecord(selectQ);
                if (dt.Rows.Count > 0)
                {
                    for (int s = 0; s < dt.Rows.Count; s++)
                    {
                        string taskQ = "SELECT * FROM RoleLinkMenu WHERE RoleID='" + dt.Rows[s]["RoleID"] + "'";
                        DataTable taskDt = SQLCEHelper.GetDTRecord(taskQ);
                        if (taskDt.Rows.Count > 0)
                        {
                            // Only hidden buttons are updated, so a later role cannot hide what an
                            // earlier one showed. Convert.ToBoolean accepts "True"/"False" and
                            // throws on other text, which lands in the catch.
                            if (btnWalkIn.Visible == false)
                                btnWalkIn.Visible = Convert.ToBoolean(taskDt.Rows[0]["WalkIN"].ToString());
                            if (btnDelivery.Visible == false)
                                btnDelivery.Visible = Convert.ToBoolean(taskDt.Rows[0]["Delivery"].ToString());
                            if (btnOpenTab.Visible == false)
                                btnOpenTab.Visible = Convert.ToBoolean(taskDt.Rows[0]["Bills"].ToString());
                            if (button1.Visible == false)
                                button1.Visible = Convert.ToBoolean(taskDt.Rows[0]["ManagerTab"].ToString());

                            // Pay mode, X/Z reports and End Of Day follow the Manager Tab button
                            // after each role is processed, so the final state depends on button1
                            // after the last role with a menu row.
                            if (button1.Visible == true)
                            {
                                label2.Visible = true;
                                LBLPayMode.Visible = true;
                                purchaseOrderToolStripMenuItem.Visible = true;
                                PurchaseReceiveToolStripMenuItem.Visible = true;
                                PurchaseReturnToolStripMenuItem.Visible = true;
                                LBXReport.Visible = true;
                                LBZReport.Visible = true;
                                LBEOD.Visible = true;
                            }
                            else
                            {
                                label2.Visible = false;
                                LBLPayMode.Visible = false;
                                // The three purchase menu entries are set visible on every path
                                // through this method.
                                purchaseOrderToolStripMenuItem.Visible = true;
                                PurchaseReceiveToolStripMenuItem.Visible = true;
                                PurchaseReturnToolStripMenuItem.Visible = true;
                                LBXReport.Visible = false;
                                LBZReport.Visible = false;
                                LBEOD.Visible = false;
                            }
                        }
                        else
                        {
                            // A role with no RoleLinkMenu row opens everything, including items
                            // that earlier roles left hidden.
                            btnWalkIn.Visible = true;
                            btnDelivery.Visible = true;
                            btnOpenTab.Visible = true;
                            button1.Visible = true;
                            label2.Visible = true;
                            LBLPayMode.Visible = true;
                            purchaseOrderToolStripMenuItem.Visible = true;
                            PurchaseReceiveToolStripMenuItem.Visible = true;
                            PurchaseReturnToolStripMenuItem.Visible = true;
                            LBXReport.Visible = true;
                            LBZReport.Visible = true;
                            LBEOD.Visible = true;
                        }

                    }
                }
                else
                {
                    // A user with no role rows at all gets full access.
                    btnWalkIn.Visible = true;
                    btnDelivery.Visible = true;
                    btnOpenTab.Visible = true;
                    button1.Visible = true;
                    label2.Visible = true;
                    LBLPayMode.Visible = true;
                    purchaseOrderToolStripMenuItem.Visible = true;
                    PurchaseReceiveToolStripMenuItem.Visible = true;
                    PurchaseReturnToolStripMenuItem.Visible = true;
                    LBXReport.Visible = true;
                    LBZReport.Visible = true;
                    LBEOD.Visible = true;
                }
            }
            catch(Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        /// <summary>
        /// Resets visibility before ShowMasterMenu applies the roles. The purchase menu entries are
        /// kept visible, and buttons not listed here are not affected.
        /// </summary>
        private void ClearallMenuVisible()
        {
            btnWalkIn.Visible = false;
            btnDelivery.Visible = false;
            btnOpenTab.Visible = false;
            button1.Visible = false;
            label2.Visible = false;
            LBLPayMode.Visible = false;
            purchaseOrderToolStripMenuItem.Visible = true;
            PurchaseReceiveToolStripMenuItem.Visible = true;
            PurchaseReturnToolStripMenuItem.Visible = true;
            LBXReport.Visible = false;
            LBZReport.Visible = false;
            LBEOD.Visible = false;
        }

        /// <summary>
        /// Shows the organisation's default payment type on LBLPayMode, taken from the first
        /// PaymentType row with IsDefault '1'. If there is no such row, the label is blanked.
        /// RefreshPI calls this again after the payment settings dialog.
        /// </summary>
        private void BindPayMode()
        {
            try
            {
                string PayMode = "";
                string selectQ = "SELECT * FROM PaymentType WHERE OrgID='" + SessionVariables.OrgID + "' AND IsDefault='1'";
                DataTable dt = SQLCEHelper.GetDTRecord(selectQ);
                if (dt.Rows.Count > 0)
                    PayMode = dt.Rows[0]["PaymentType"].ToString();
                else
                    PayMode = "";
                LBLPayMode.Text = PayMode;
            }
            catch(Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        /// <summary>
        /// Reads the logged-in employee by SessionVariables.EmpID, then the EmployeeDesignation row
        /// whose ID equals that employee's Department value.
        /// </summary>
        private void BindLogedInUser()
        {
            try
            {
                string selectQ = "SELECT * FROM [Employee] WHERE ID LIKE '" + SessionVariables.EmpID + "'";
                DataTable dt = SQLCEHelper.GetDTRecord(selectQ);
                if (dt.Rows.Count > 0)
                {
                    string selectQt = "SELECT * FROM [EmployeeDesignation] WHERE ID LIKE '" + dt.Rows[0]["Department"].ToString() + "'";
                    DataTable dtt = SQLCEHelper.GetDTRecord(selectQt);
                }
            }
            catch(Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        /// <summary>
        /// Returns the TokenCode of the first Token row whose Invno matches the given invoice ID.
        /// If nothing matches or the query fails, it returns a single space, not an empty string.
        /// </summary>
        private string GetToken(string IRecordID)
        {
            try
            {
                string selectQ = "SELECT * FROM Token WHERE Invno LIKE '" + IRecordID + "'";
                DataTable dt = SQLCEHelper.GetDTRecord(selectQ);
                if (dt.Rows.Count > 0)
                    return dt.Rows[0]["TokenCode"].ToString();

                return " ";
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
                return " ";
            }
        }
        /// <summary>
        /// Rebuilds the cart lines of a stored invoice into DTInvoiceDetails. For each
        /// InvoiceDetails row, it looks up the item, its price and its tax rate, recomputes the
        /// amounts with no discount, and inserts a ten-field line.
        /// </summary>
        private void SetInvoiceByID(string IRecordID)
        {
            try
            {
                string itemName = "";
                // One buffer is reused for every line, so InsertDTTable must read its values at
                // once rather than keep the array.
                string[] NItemLine = new string[10];
                string[] NNItemLine = new string[10];
                // TaxInPer starts at 0 and is only replaced when a Tax row is found, so an item
                // without one uses the rate of the previous item.
                decimal ItemPrice, ItemPriceWoTax, Qty, Total, DiscountInPer, DiscountInRs, TaxInPer = 0, TaxInRs, NetTotal;
                string selectQ = "SELECT * FROM InvoiceDetails WHERE InvID='" + IRecordID + "'";
                DataTable dtItem = SQLCEHelper.GetDTRecord(selectQ);
                if (dtItem.Rows.Count > 0)
                {
                    // Created once before the loop. The else branch below also creates it, so the
                    // table exists even for an invoice without lines.
                    DTInvoiceDetails.CreateDTTable();
                    for (int j = 0; j < dtItem.Rows.Count; j++)
                    {
                        string selectItem = "SELECT * FROM Item WHERE ID='" + dtItem.Rows[j]["ItemID"].ToString() + "'";
                        DataTable dtName = SQLCEHelper.GetDTRecord(selectItem);
                        // Lines whose item no longer exists are skipped without notice.
                        if (dtName.Rows.Count > 0)
                        {
                            string selectPrice = "SELECT * FROM ItemPrice WHERE ItemId='" + dtName.Rows[0]["ID"].ToString() + "'";
                            DataTable dtPrice = SQLCEHelper.GetDTRecord(selectPrice);

                            string selectTax = "SELECT * FROM Tax WHERE ID='" + dtName.Rows[0]["SalesTaxDefinition"].ToString() + "'";
                            DataTable dtTax = SQLCEHelper.GetDTRecord(selectTax);
                            if (dtTax.Rows.Count > 0)
                                TaxInPer = dtTax.Rows[0]["Value"].ToString() == "" ? Convert.ToDecimal(0) : Convert.ToDecimal(dtTax.Rows[0]["Value"]);

                            // The first ItemPrice row gives the sales price. If an item has none,
                            // an exception is raised, the catch shows an alert, and only the lines
                            // inserted before it are kept.
                            ItemPrice = Convert.ToDecimal(dtPrice.Rows[0]["SalesPrice"]);
                            // For a tax-inclusive price, the tax share is removed first. For
                            // example, with price 110 and tax 10, ItemPriceWoTax = 100/110 × 110 =
                            // 100.
                            if (dtName.Rows[0]["TaxInclude"].ToString() == "True")
                            {
                                //This Price Without Tax
                                ItemPriceWoTax = ((Convert.ToDecimal(100) / (Convert.ToDecimal(100) + TaxInPer)) * ItemPrice);
                            }
                            else
                            {
                                //This Price Without Tax
                                ItemPriceWoTax = (ItemPrice);
                            }

                            // Continuing the example with quantity 2: Total = 200, discount 0, tax
                            // = 200 × 10/100 = 20, NetTotal = 220.
                            Qty = Convert.ToDecimal(dtItem.Rows[j]["Qty"]);
                            Total = (ItemPriceWoTax * Qty);
                            DiscountInPer = Convert.ToDecimal(0);
                            DiscountInRs = ((Total * DiscountInPer) / 100);
                            NetTotal = (Total - DiscountInRs);
                            TaxInRs = ((NetTotal * TaxInPer) / 100);
                            NetTotal = (NetTotal + TaxInRs);

                            NItemLine[0] = dtItem.Rows[j]["ItemID"].ToString();
                            NItemLine[1] = dtName.Rows[0]["Name"].ToString();
                            NItemLine[2] = Qty.ToString();
                            // Column 3 keeps the original price (110 in the example), while Total
                            // and NetTotal come from the tax-free price.
                            NItemLine[3] = ItemPrice.ToString("0.00");
                            NItemLine[4] = Total.ToString("0.00");
                            NItemLine[5] = DiscountInPer.ToString("0.00");
                            NItemLine[6] = DiscountInRs.ToString("0.00");
                            NItemLine[7] = TaxInPer.ToString("0.00");
                            NItemLine[8] = TaxInRs.ToString("0.00");
                            NItemLine[9] = NetTotal.ToString("0.00");
                            DTInvoiceDetails.InsertDTTable(NItemLine);
                        }

                    }
                }
                else
                    DTInvoiceDetails.CreateDTTable();
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }
        /// <summary>
        /// Collects today's walk-in invoices from View_InvoiceCustomer into a local table, once for
        /// InvStatus 'True' and once for 'False', adding a computed duration to each row. The bool
        /// values become "True"/"False" when concatenated into the query text.
        /// </summary>
        private void BindWalkingInvoices()
        {
            try
            {
                DataTable dt = new DataTable();
                if (dt.Columns.Count == 0)
                {
                    dt.Columns.Add("ID");
                    dt.Columns.Add("Customer");
                    dt.Columns.Add("Token");
                    dt.Columns.Add("InvNo");
                    dt.Columns.Add("CustomerName");
                    dt.Columns.Add("InvDate");
                    dt.Columns.Add("TotalValue");
                    dt.Columns.Add("StartTime");
                    dt.Columns.Add("EndTime");
                    dt.Columns.Add("Duration");
                    dt.Columns.Add("Gratuity");
                    dt.Columns.Add("InvTranType");
                    dt.Columns.Add("PayMode");
                }
            // The date filter uses today in MM/dd/yyyy form, so it matches only if InvDate is
            // stored as text in that same format. This query runs through SqlHelper on
            // Connection.connect() rather than SQLCEHelper.
            string selectQ = "SELECT * FROM View_InvoiceCustomer WHERE View_InvoiceCustomer.InvType='" + "WalkIn" + "' AND View_InvoiceCustomer.InvStatus='" + true + "' AND View_InvoiceCustomer.InvDate='" + DateTime.Now.Date.ToString("MM/dd/yyyy") + "'";
            DataSet ds = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, selectQ);
            if (ds.Tables[0].Rows.Count > 0)
            {
                for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
                {
                    // Empty start or end times are read as "00:00", which parses to zero.
                    TimeSpan start_time = TimeSpan.Parse(ds.Tables[0].Rows[i]["StartTime"].ToString() !="" ? ds.Tables[0].Rows[i]["StartTime"].ToString() : "00:00");
                    TimeSpan end_time = TimeSpan.Parse(ds.Tables[0].Rows[i]["EndTime"].ToString() !="" ? ds.Tables[0].Rows[i]["EndTime"].ToString() : "00:00");
                    TimeSpan Time_now = TimeSpan.Parse(DateTime.Now.TimeOfDay.ToString());
                    TimeSpan asd;
                        // A zero end time is treated as still open, so the duration runs to now.
                        // For example, start 12:30 and no end at 13:45:10 gives 01:15:10. A closed
                        // invoice uses end minus start.
                        if (end_time != TimeSpan.Parse("00:00:00"))
                            asd = end_time - start_time;
                        else
                            asd = Time_now - start_time;
                        dt.Rows.Add(ds.Tables[0].Rows[i]["ID"].ToString(), ds.Tables[0].Rows[i]["Customer"].ToString(), ds.Tables[0].Rows[i]["TokenCode"].ToString(), ds.Tables[0].Rows[i]["InvNo"].ToString(), ds.Tables[0].Rows[i]["CustomerName"].ToString(), ds.Tables[0].Rows[i]["InvDate"].ToString(), ds.Tables[0].Rows[i]["GrandTotal"].ToString(),
                        ds.Tables[0].Rows[i]["StartTime"].ToString(), ds.Tables[0].Rows[i]["EndTime"].ToString(), asd.ToString(@"hh\:mm\:ss"), ds.Tables[0].Rows[i]["Gratuity"].ToString(), ds.Tables[0].Rows[i]["InvTranType"].ToString(), ds.Tables[0].Rows[i]["PayMode"].ToString());
                    }
                    // The collected rows are cleared after each pass, so dt is empty when the
                    // method returns.
                    dt.Rows.Clear();
                }

              string selectQN = "SELECT * FROM View_InvoiceCustomer WHERE View_InvoiceCustomer.InvType='" + "WalkIn" + "' AND View_InvoiceCustomer.InvStatus='" + false + "' AND View_InvoiceCustomer.InvDate='" + DateTime.Now.Date.ToString("MM/dd/yyyy") + "'";
                DataSet ds1 = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, selectQN);
                if (ds1.Tables[0].Rows.Count > 0)
                {
                    for (int i = 0; i < ds1.Tables[0].Rows.Count; i++)
                    {
                        TimeSpan start_time = TimeSpan.Parse(ds1.Tables[0].Rows[i]["StartTime"].ToString() != "" ? ds1.Tables[0].Rows[i]["StartTime"].ToString() : "00:00");
                        TimeSpan end_time = TimeSpan.Parse(ds1.Tables[0].Rows[i]["EndTime"].ToString() != "" ? ds1.Tables[0].Rows[i]["EndTime"].ToString() : "00:00");
                        TimeSpan Time_now = TimeSpan.Parse(DateTime.Now.TimeOfDay.ToString());
                        TimeSpan asd;
                        if (end_time != TimeSpan.Parse("00:00:00"))
                            asd = end_time - start_time;
                        else
                            asd = Time_now - start_time;
                        dt.Rows.Add(ds1.Tables[0].Rows[i]["ID"].ToString(), ds1.Tables[0].Rows[i]["Customer"].ToString(), ds1.Tables[0].Rows[i]["TokenCode"].ToString(), ds1.Tables[0].Rows[i]["InvNo"].ToString(), ds1.Tables[0].Rows[i]["CustomerName"].ToString(), ds1.Tables[0].Rows[i]["InvDate"].ToString(), ds1.Tables[0].Rows[i]["GrandTotal"].ToString(),
                        ds1.Tables[0].Rows[i]["StartTime"].ToString(), ds1.Tables[0].Rows[i]["EndTime"].ToString(), asd.ToString(@"hh\:mm\:ss"), ds1.Tables[0].Rows[i]["Gratuity"].ToString(), ds1.Tables[0].Rows[i]["InvTranType"].ToString(), ds1.Tables[0].Rows[i]["PayMode"].ToString());
                    }
                    dt.Rows.Clear();
                }
            }
            catch (Exception ex)
            {
               AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        private void toolStripComboBox1_Click(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Logout. If all tasks are completed, it optionally shows a splash during a five-second
        /// pause when online, closes this page and shows the front page. With pending tasks, it
        /// shows the task popup and goes on to clock-out only if the popup clears EPTPEmp.
        /// </summary>
        private void logoutToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (AlnorexGlobleMth.CheckCompletedTask() == true)
            {
                if (AlnorexGlobleMth.CheckForInternetConnection() == true)
                {
                    // The splash runs its ShowDialog on its own thread while this thread sleeps
                    // five seconds, and that thread is then aborted.
                    Thread t = new Thread(StartForm);
                    t.Start();
                    Thread.Sleep(5000);
                    t.Abort();
                }
                else
                    AlnorexGlobleMth.ShowAlertBox("Alert", "Currently Not Connect With Internet. " +
                    "Sync Process can not Done. Do you want to continue......");//Alert message for no internet connection

                // The page is closed even when offline, after the alert.
                this.Close();
                ObjObdeRoFrontPage.Show();
            }
            else
            {
                EPTPEmp = true;
                ObdeRo.Emp.EmpPendingTaskPopup EmpPPForm = new Emp.EmpPendingTaskPopup();
                EmpPPForm.ShowDialog();
                if (!EPTPEmp)
                {
                    EmpClockOut ECO = new EmpClockOut(this);
                    ECO.UpdateEventHandler += new EmpClockOut.updatedelegate(RefreshEventHandler3);
                    ECO.ShowDialog();
                }
            }
        }
        /// <summary>
        /// Thread body for the splash: it shows SplashScreen modally on that thread until the
        /// thread ends.
        /// </summary>
        public void StartForm()
        {
            SplashScreen SS = new SplashScreen();
            SS.ShowDialog();
        }

        /// <summary>
        /// Closes this page and shows the shared EndOfDay instance created with the page.
        /// </summary>
        private void EndOfDayToolStripMenuItem_Click(object sender, EventArgs e)
        {
            this.Close();
            ObjEndOfDay.Show();
        }

        /// <summary>
        /// Close Shift. The ShiftClose dialog opens directly if all tasks are done. Otherwise, it
        /// opens only after the pending-task popup clears EPTPEmp.
        /// </summary>
        private void LBCloseShift_Click(object sender, EventArgs e)
        {
            if (AlnorexGlobleMth.CheckCompletedTask() == true)
            {
                ShiftClose SC = new ShiftClose();
                SC.ShowDialog();
            }
            else
            {
                EPTPEmp = true;
                ObdeRo.Emp.EmpPendingTaskPopup EmpPPForm = new Emp.EmpPendingTaskPopup();
                EmpPPForm.ShowDialog();
                if (!EPTPEmp)
                {
                    ShiftClose SC = new ShiftClose();
                    SC.ShowDialog();
                }
            }
        }

        /// <summary>
        /// Lock Screen. If LoggedEmp reports a currently active employee, that employee is locked
        /// directly: a lock row is stored, the lock status is updated, and the strip is rebuilt.
        /// With no active employee, the LockScreen dialog asks instead.
        /// </summary>
        private void LBLockScreen_Click(object sender, EventArgs e)
        {
            if (LoggedEmp.ReturnCurrActive() != "")
            {
                InsertEmpLockTime(LoggedEmp.ReturnCurrActive());
                LoggedEmp.UpdateLockStatus(LoggedEmp.ReturnCurrActive());
                BindLoggedEmp();
            }
            else
            {
                LockScreen lockSc = new LockScreen(this);
                lockSc.UpdateEventHandler += new LockScreen.updatedelegate(RefreshEventHandler2);
                lockSc.ShowDialog();
            }
        }
        /// <summary>
        /// Records the start of a lock for an employee in the current working shift, with the date
        /// as MM/dd/yyyy and the time as HH:mm:ss. LockOutTime and NotWorkingTime are left empty
        /// for the unlock step to fill. The bools are written as "False" and "True". Any exception
        /// is discarded without an alert.
        /// </summary>
        private void InsertEmpLockTime(string LockEmpID)
        {
            try
            {
                string InsertQ1 = "INSERT INTO EmployeeLockTiming (ShiftID,EmpID,Date,LockInTime,LockOutTime,LockOutStatus,NotWorkingTime,Status)" +
                " VALUES ('" + SessionVariables.WorkingShift + "','" + LockEmpID + "','" + DateTime.Now.ToString("MM/dd/yyyy") + "'," +
                "'" + DateTime.Now.ToString("HH:mm:ss") + "','','" + false + "','','" + true + "')";
                int r = SQLCEHelper.InsertRecord(InsertQ1);
            }
            catch (Exception ex)
            {
            }
        }
        /// <summary>
        /// End Of Day button. It uses the same pending-task gate as Close Shift, but opens a new
        /// EndOfDay dialog each time instead of the shared instance.
        /// </summary>
        private void LBEOD_Click(object sender, EventArgs e)
        {
            if (AlnorexGlobleMth.CheckCompletedTask() == true)
            {
                EndOfDay EOD = new EndOfDay();
                EOD.ShowDialog();
            }
            else
            {
                EPTPEmp = true;
                ObdeRo.Emp.EmpPendingTaskPopup EmpPPForm = new Emp.EmpPendingTaskPopup();
                EmpPPForm.ShowDialog();
                if (!EPTPEmp)
                {
                    EndOfDay EOD = new EndOfDay();
                    EOD.ShowDialog();
                }
            }
        }

        /// <summary>
        /// Shows a notice, then opens the Z report viewer dialog. The local report printing below
        /// is not used on this path.
        /// </summary>
        private void LBZReport_Click(object sender, EventArgs e)
        {
            MessageBox.Show("Print Z Report");
            ViewZRpt ZRptEOD = new ViewZRpt();
            ZRptEOD.ShowDialog();
        }

        /// <summary>
        /// Shows a notice, then opens the invoice report dialog for the X report.
        /// </summary>
        private void LBXReport_Click(object sender, EventArgs e)
        {
            MessageBox.Show("Print X Report");
            ViewInvoiceRpt Inv = new ViewInvoiceRpt();
            Inv.ShowDialog();
        }

        private void tableLayoutPanel5_Paint(object sender, PaintEventArgs e)
        {

        }

        /// <summary>
        /// Compares the clock with the session's shift end time. Before the end time nothing
        /// happens. At or after it, timer1 is set enabled. DateTime.Parse throws if the stored
        /// value is not a date.
        /// </summary>
        private void timer1_Tick(object sender, EventArgs e)
        {
            if (ObdeRo.App_Code.SessionVariables.EmpEndShiftTime != null)
            {
                if (DateTime.Compare(DateTime.Now, DateTime.Parse(SessionVariables.EmpEndShiftTime.ToString())) < 0)
                {
                }
                else
                {
                    timer1.Enabled = true;
                }
            }
        }

        /// <summary>
        /// Manager Tab. It walks the user's roles and reads ManagerTab from the first RoleLinkMenu
        /// row of each role. Each role with a menu row overwrites the result, so the last such role
        /// decides, unlike ShowMasterMenu, which combines roles. With no grant, a reason dialog
        /// asks for manager access.
        /// </summary>
        private void button1_Click_1(object sender, EventArgs e)
        {
            bool ManagerTab = false;

            string selectQ = "SELECT * FROM UserLinkRole WHERE UserID='" + SessionVariables.EmpID + "'";
            DataTable dt = SQLCEHelper.GetDTRecord(selectQ);
            if (dt.Rows.Count > 0)
            {
                for (int s = 0; s < dt.Rows.Count; s++)
                {
                    string taskQ = "SELECT * FROM RoleLinkMenu WHERE RoleID='" + dt.Rows[s]["RoleID"] + "'";
                    DataTable taskDt = SQLCEHelper.GetDTRecord(taskQ);
                    if (taskDt.Rows.Count > 0)
                    {
                        ManagerTab = Convert.ToBoolean(taskDt.Rows[0]["ManagerTab"].ToString());
                    }
                }
            }

            if (ManagerTab == true)
            {
                WalkInTabForm1 objWalkingPosTabForm1 = new WalkInTabForm1();
                tableLayoutPanel3.Controls.Clear();
                objWalkingPosTabForm1.TopLevel = false;
                tableLayoutPanel3.Controls.Add(objWalkingPosTabForm1);
                objWalkingPosTabForm1.FormBorderStyle = FormBorderStyle.None;
                objWalkingPosTabForm1.Dock = DockStyle.Fill;
                objWalkingPosTabForm1.Show();
            }
            else
            {
                EmpManagerAccessReason Emp = new EmpManagerAccessReason(this);
                // When access is granted, the dialog raises UpdateEventHandler, and
                // ManagerAccess_Switch then embeds the manager tab.
                Emp.UpdateEventHandler += new EmpManagerAccessReason.updatedelegate(ManagerAccess_Switch);
                Emp.ShowDialog();
            }          
        }

        /// <summary>
        /// Called by EmpManagerAccessReason after access is granted. It embeds a new WalkInTabForm1
        /// just as a direct grant does.
        /// </summary>
        private void ManagerAccess_Switch(object sender, EmpManagerAccessReason.UpdateEventArgs Args)
        {
            WalkInTabForm1 objWalkingPosTabForm1 = new WalkInTabForm1();
            tableLayoutPanel3.Controls.Clear();
            objWalkingPosTabForm1.TopLevel = false;
            tableLayoutPanel3.Controls.Add(objWalkingPosTabForm1);
            objWalkingPosTabForm1.FormBorderStyle = FormBorderStyle.None;
            objWalkingPosTabForm1.Dock = DockStyle.Fill;
            objWalkingPosTabForm1.Show();
        }

        private void tableLayoutPanel7_Paint(object sender, PaintEventArgs e)
        {

        }

        /// <summary>
        /// Builds and prints the X report. It sets the RDLC file, fills company and X totals, binds
        /// them under the dataset names the report expects, renders to EMF streams, resets
        /// pageIndex and prints. Tables are taken by position while the Get methods fill them by
        /// name, so the typed dataset's table order must match these indexes.
        /// </summary>
        private void PrintXReceipt()
        {
            reportViewer1.ProcessingMode = ProcessingMode.Local;
            reportViewer1.LocalReport.ReportPath = @"RDLCReports\XReport.rdlc";
            reportViewer1.LocalReport.EnableExternalImages = true;

            RegisterReceiptDataSet dt = GetComData();
            RegisterReceiptDataSet ds = GetXDetails();

            // The names "DataSet1" and "DataSet2" must match the data set names declared inside
            // XReport.rdlc.
            ReportDataSource datasource = new ReportDataSource("DataSet1", dt.Tables[3]);
            ReportDataSource datasource2 = new ReportDataSource("DataSet2", ds.Tables[4]);

            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Add(datasource);
            reportViewer1.LocalReport.DataSources.Add(datasource2);

            // Export must run before Print, because it creates the streams that PrintPage reads.
            // pageIndex is reset so printing starts at the first page.
            Export(this.reportViewer1.LocalReport);
            pageIndex = 0;
            Print();
        }

        /// <summary>
        /// Builds and prints the Z report from three tables: company details, Z totals and category
        /// sales. The data set names are swapped compared with the X report, so they follow
        /// ZReport.rdlc.
        /// </summary>
        private void PrintZReceipt()
        {
            reportViewer1.ProcessingMode = ProcessingMode.Local;
            reportViewer1.LocalReport.ReportPath = @"RDLCReports\ZReport.rdlc";
            reportViewer1.LocalReport.EnableExternalImages = true;

            RegisterReceiptDataSet dt = GetComData();
            RegisterReceiptDataSet ds = GetZDetails();
            RegisterReceiptDataSet ds2 = GetCatInvDetails();

            ReportDataSource datasource = new ReportDataSource("DataSet2", dt.Tables[3]);
            ReportDataSource datasource1 = new ReportDataSource("DataSet1", ds.Tables[5]);
            ReportDataSource datasource2 = new ReportDataSource("DataSet3", ds2.Tables[6]);

            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Add(datasource);
            reportViewer1.LocalReport.DataSources.Add(datasource1);
            reportViewer1.LocalReport.DataSources.Add(datasource2);

            Export(this.reportViewer1.LocalReport);
            pageIndex = 0;
            Print();
        }

        /// <summary>
        /// Fills the CompanyDetails table from Company, then its registered Address, then that
        /// address's Contact. A row is added only when all three lookups find a record, so the
        /// report gets an empty table otherwise.
        /// </summary>
        private RegisterReceiptDataSet GetComData()
        {
            using (RegisterReceiptDataSet dt = new RegisterReceiptDataSet())
            {
                DataTable dtComD = dt.Tables["CompanyDetails"];
                // The company is fixed by the ID written into this query, not taken from the
                // session.
                string selectQ = "SELECT * FROM Company WHERE ID LIKE '" + 28 + "'";
                DataTable dtOrg = SQLCEHelper.GetDTRecord(selectQ);
                if (dtOrg.Rows.Count > 0)
                {
                    string selectQa = "SELECT * FROM Address WHERE ID LIKE '" + dtOrg.Rows[0]["RegisteredAddress"].ToString() + "'";
                    DataTable dtOrgA = SQLCEHelper.GetDTRecord(selectQa);
                    if (dtOrgA.Rows.Count > 0)
                    {
                        string selectQc = "SELECT * FROM Contact WHERE ID LIKE '" + dtOrgA.Rows[0]["ContactID"].ToString() + "'";
                        DataTable dtOrgC = SQLCEHelper.GetDTRecord(selectQc);
                        if (dtOrgC.Rows.Count > 0)
                        {
                            // The stored image path is appended directly to the start-up folder,
                            // with no separator added. EnableExternalImages lets the report load
                            // it.
                            string fileImage = System.Windows.Forms.Application.StartupPath + dtOrg.Rows[0]["Image"].ToString();
                            dtComD.Rows.Add(fileImage, dtOrg.Rows[0]["CompanyName"].ToString(), dtOrgA.Rows[0]["Address1"].ToString(), dtOrgA.Rows[0]["Address2"].ToString(), dtOrgA.Rows[0]["City"].ToString(),
                                dtOrgA.Rows[0]["State"].ToString(), dtOrgC.Rows[0]["MobileNo1"].ToString(), dtOrgA.Rows[0]["Country"].ToString(), dtOrgA.Rows[0]["ZipCode"].ToString(), dtOrg.Rows[0]["TINNo"].ToString());


                        }
                    }
                }
                return dt;
            }

        }

        /// <summary>
        /// Computes today's X report row. It reads the StartOfDay record for the opening time,
        /// employee and amount, then sums every successful invoice of today. Fields with no source
        /// here (returns, refunds, cash out, adjustments, net) are all reported as 0.00. If there
        /// are no successful invoices today, no row is added.
        /// </summary>
        private RegisterReceiptDataSet GetXDetails()
        {
            using (RegisterReceiptDataSet dt = new RegisterReceiptDataSet())
            {
                DataTable dtDue = dt.Tables["XReport"];
                decimal TTL = Convert.ToDecimal(0.00);

                string OpDate = "";
                string OpEmp = "";
                string OpAmt = "";
                // Register and shift labels are fixed text, not read from data.
                string registerName = " Register : 01";
                string ShiftNo = "Shift : 01";
                string reportDate = DateTime.Now.ToString("dddd, dd MMMM yyyy HH:mm:ss");

                string selectQc = "SELECT * FROM StartOfDay WHERE Date LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "'";
                DataTable dtSODt = SQLCEHelper.GetDTRecord(selectQc);
                if (dtSODt.Rows.Count > 0)
                {
                    string open_EmpName = "";
                    string selectQcd = "SELECT * FROM Employee WHERE ID LIKE '" + dtSODt.Rows[0]["EmpID"].ToString() + "'";
                    DataTable dtSOEmp = SQLCEHelper.GetDTRecord(selectQcd);
                    if (dtSOEmp.Rows.Count > 0)
                    {
                        open_EmpName = dtSOEmp.Rows[0]["FirstName"].ToString() + " " + dtSOEmp.Rows[0]["LastName"].ToString();
                    }
                    // Only the first StartOfDay row for today is used. With none, the opening
                    // fields stay empty.
                    OpDate = dtSODt.Rows[0]["DateTime"].ToString();
                    OpEmp = open_EmpName;
                    OpAmt = dtSODt.Rows[0]["Total"].ToString();
                }

                string selectQx = "SELECT * FROM InvoiceMaster WHERE  InvDate LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "' AND PayStatus = 'Success'";
                DataTable dtSOx = SQLCEHelper.GetDTRecord(selectQx);
                if (dtSOx.Rows.Count > 0)
                {
                    decimal NoOfSale = Convert.ToDecimal(0.00);
                    decimal AmtIn = Convert.ToDecimal(0.00);
                    decimal TotalValue = Convert.ToDecimal(0.00);
                    decimal LineDiscount = Convert.ToDecimal(0.00);
                    decimal GrossAmt = Convert.ToDecimal(0.00);
                    decimal Gratuity = Convert.ToDecimal(0.00);
                    decimal TotalTax = Convert.ToDecimal(0.00);

                    decimal GiftCard = Convert.ToDecimal(0.00);
                    decimal Cash = Convert.ToDecimal(0.00);
                    decimal Cheque = Convert.ToDecimal(0.00);
                    decimal Card = Convert.ToDecimal(0.00);

                    for (int r = 0; r < dtSOx.Rows.Count; r++)
                    {
                        // AmtIn adds what customers tendered, while NoOfSale adds invoice grand
                        // totals, so it is an amount, not a count.
                        AmtIn = AmtIn + Convert.ToDecimal(dtSOx.Rows[r]["Tendered"]);
                        NoOfSale = NoOfSale + Convert.ToDecimal(dtSOx.Rows[r]["GrandTotal"]);
                        TotalValue = TotalValue + Convert.ToDecimal(dtSOx.Rows[r]["TotalValue"]);
                        LineDiscount = LineDiscount + Convert.ToDecimal(dtSOx.Rows[r]["DiscountValue"]);

                        // GrossAmt sums the same TotalValue column as TotalValue.
                        GrossAmt = GrossAmt + Convert.ToDecimal(dtSOx.Rows[r]["TotalValue"]);

                        Gratuity = Gratuity + Convert.ToDecimal(dtSOx.Rows[r]["Gratuity"]);
                        TotalTax = TotalTax + Convert.ToDecimal(dtSOx.Rows[r]["TaxValue"]);



                        // Grand totals are split by the PayMode code into gift card ("3"), cash
                        // ("0"), cheque ("1") and card ("2"). Rows with any other code count in
                        // the totals but in none of these buckets.
                        if (dtSOx.Rows[r]["PayMode"].ToString() == "3")
                        {
                            GiftCard = GiftCard + Convert.ToDecimal(dtSOx.Rows[r]["GrandTotal"]);
                        }
                        if (dtSOx.Rows[r]["PayMode"].ToString() == "0")
                        {
                            Cash = Cash + Convert.ToDecimal(dtSOx.Rows[r]["GrandTotal"]);
                        }
                        if (dtSOx.Rows[r]["PayMode"].ToString() == "1")
                        {
                            Cheque = Cheque + Convert.ToDecimal(dtSOx.Rows[r]["GrandTotal"]);
                        }
                        if (dtSOx.Rows[r]["PayMode"].ToString() == "2")
                        {
                            Card = Card + Convert.ToDecimal(dtSOx.Rows[r]["GrandTotal"]);
                        }
                    }
                    // The number of invoices is the row count of the successful invoices.
                    string invNo = dtSOx.Rows.Count.ToString();
                    string AmountIn = AmtIn.ToString("0.00");
                    string NoOfSales = NoOfSale.ToString("0.00");
                    string AmountOut = TTL.ToString("0.00");

                    string ReturnInvNo = TTL.ToString("0.00");
                    string ReturnQty = TTL.ToString("0.00");
                    string ReturnAmt = TTL.ToString("0.00");

                    string Net = TTL.ToString("0.00");

                    string TotalSalesValue = TotalValue.ToString("0.00");
                    string TttlDiscount = LineDiscount.ToString("0.00");

                    string RefundValue = TTL.ToString("0.00");

                    string GrossSalesAmt = GrossAmt.ToString("0.00");
                    string Adjustment = TTL.ToString("0.00");

                    string AddGra = Gratuity.ToString("0.00");

                    string taxAmt = TotalTax.ToString("0.00");

                    string GiftCardAmt = GiftCard.ToString("0.00");
                    string CashAmt = Cash.ToString("0.00");
                    string ChequeAmt = Cheque.ToString("0.00");
                    string CardAmt = Card.ToString("0.00");

                    string balance = TTL.ToString("0.00");
                    string CashOutAmt = TTL.ToString("0.00");
                    // An empty opening amount counts as 0. cashBalance is the opening amount plus
                    // the sum of grand totals, for example 200 + (50 + 30) = 280.00.
                    decimal totBalance = string.IsNullOrEmpty(OpAmt) || (object)OpAmt == null ? 0 : Convert.ToDecimal(OpAmt);
                    string cashBalance = (totBalance + NoOfSale).ToString("0.00");
                    string close_InvNo = TTL.ToString("0.00");
                    // The argument order must follow the column order of the XReport table,
                    // because Rows.Add fills the columns by position.
                    dtDue.Rows.Add(registerName, ShiftNo, OpDate, OpEmp, OpAmt,
                        invNo, AmountIn, NoOfSales, AmountOut, ReturnInvNo, ReturnQty, ReturnAmt, Net,
                        TotalSalesValue, TttlDiscount, RefundValue, GrossSalesAmt, Adjustment, AddGra, taxAmt,
                        GiftCardAmt, CashAmt, ChequeAmt, CardAmt, balance, CashOutAmt,
                        cashBalance, close_InvNo, reportDate);
                }

                return dt;
            }
        }

        /// <summary>
        /// Computes today's Z report row. It adds the EndOfDay record's closing time and employee
        /// to the opening data, and adds a coupon bucket to the payment split. As in the X report,
        /// a row is added only when there are successful invoices today.
        /// </summary>
        private RegisterReceiptDataSet GetZDetails()
        {
            using (RegisterReceiptDataSet dt = new RegisterReceiptDataSet())
            {
                DataTable dtDue = dt.Tables["ZReport"];
                decimal TTL = Convert.ToDecimal(0.00);

                string registerName = "Register : 01";
                string ShiftNo = "Shift : 01";
                string reportDate = DateTime.Now.ToString("dddd, dd MMMM yyyy HH:mm:ss");

                string open_DT = "";
                string open_Emp = "";
                // Defaults to "0.00" so the cash-in-drawer sum below works when no StartOfDay
                // record exists.
                string open_Amt = "0.00";

                string selectQc = "SELECT * FROM StartOfDay WHERE Date LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "'";
                DataTable dtSODt = SQLCEHelper.GetDTRecord(selectQc);
                if (dtSODt.Rows.Count > 0)
                {
                    string open_EmpName = "";
                    string selectQcd = "SELECT * FROM Employee WHERE ID LIKE '" + dtSODt.Rows[0]["EmpID"].ToString() + "'";
                    DataTable dtSOEmp = SQLCEHelper.GetDTRecord(selectQcd);
                    if (dtSOEmp.Rows.Count > 0)
                    {
                        open_EmpName = dtSOEmp.Rows[0]["FirstName"].ToString() + " " + dtSOEmp.Rows[0]["LastName"].ToString();
                    }
                    open_DT = dtSODt.Rows[0]["DateTime"].ToString();
                    open_Emp = open_EmpName;
                    open_Amt = dtSODt.Rows[0]["Total"].ToString();
                }

                string close_DT = "";
                string close_Emp = "";

                // Only the first EndOfDay row for today supplies the closing fields. With none,
                // they stay empty.
                string selectQcZ = "SELECT * FROM EndOfDay WHERE Date LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "'";
                DataTable dtEODt = SQLCEHelper.GetDTRecord(selectQcZ);
                if (dtEODt.Rows.Count > 0)
                {
                    string end_EmpName = "";
                    string selectQcd = "SELECT * FROM Employee WHERE ID LIKE '" + dtEODt.Rows[0]["EmpID"].ToString() + "'";
                    DataTable dtEODEmp = SQLCEHelper.GetDTRecord(selectQcd);
                    if (dtEODEmp.Rows.Count > 0)
                    {
                        end_EmpName = dtEODEmp.Rows[0]["FirstName"].ToString() + " " + dtEODEmp.Rows[0]["LastName"].ToString();
                    }
                    close_DT = dtEODt.Rows[0]["DateTime"].ToString();
                    close_Emp = end_EmpName;
                }


                string selectQx = "SELECT * FROM InvoiceMaster WHERE InvDate='" + DateTime.Now.ToString("MM/dd/yyyy") + "' AND PayStatus = 'Success'";
                DataTable dtSOx = SQLCEHelper.GetDTRecord(selectQx);
                if (dtSOx.Rows.Count > 0)
                {
                    decimal AmtIn = Convert.ToDecimal(0.00);
                    decimal NoOfSale = Convert.ToDecimal(0.00);
                    decimal TotalValue = Convert.ToDecimal(0.00);
                    decimal LineDiscount = Convert.ToDecimal(0.00);
                    decimal GrossAmt = Convert.ToDecimal(0.00);
                    decimal Gratuity = Convert.ToDecimal(0.00);
                    decimal TotalTax = Convert.ToDecimal(0.00);

                    decimal GiftCard = Convert.ToDecimal(0.00);
                    decimal Cash = Convert.ToDecimal(0.00);
                    decimal Cheque = Convert.ToDecimal(0.00);
                    decimal Card = Convert.ToDecimal(0.00);
                    decimal Coupon = Convert.ToDecimal(0.00);

                    for (int r = 0; r < dtSOx.Rows.Count; r++)
                    {
                        AmtIn = AmtIn + Convert.ToDecimal(dtSOx.Rows[r]["Tendered"]);
                        NoOfSale = NoOfSale + Convert.ToDecimal(dtSOx.Rows[r]["GrandTotal"]);
                        TotalValue = TotalValue + Convert.ToDecimal(dtSOx.Rows[r]["TotalValue"]);
                        LineDiscount = LineDiscount + Convert.ToDecimal(dtSOx.Rows[r]["DiscountValue"]);
                        GrossAmt = GrossAmt + Convert.ToDecimal(dtSOx.Rows[r]["TotalValue"]);
                        Gratuity = Gratuity + Convert.ToDecimal(dtSOx.Rows[r]["Gratuity"]);
                        TotalTax = TotalTax + Convert.ToDecimal(dtSOx.Rows[r]["TaxValue"]);

                        if (dtSOx.Rows[r]["PayMode"].ToString() == "3")
                        {
                            GiftCard = GiftCard + Convert.ToDecimal(dtSOx.Rows[r]["GrandTotal"]);
                        }
                        if (dtSOx.Rows[r]["PayMode"].ToString() == "0")
                        {
                            Cash = Cash + Convert.ToDecimal(dtSOx.Rows[r]["GrandTotal"]);
                        }
                        if (dtSOx.Rows[r]["PayMode"].ToString() == "1")
                        {
                            Cheque = Cheque + Convert.ToDecimal(dtSOx.Rows[r]["GrandTotal"]);
                        }
                        if (dtSOx.Rows[r]["PayMode"].ToString() == "2")
                        {
                            Card = Card + Convert.ToDecimal(dtSOx.Rows[r]["GrandTotal"]);
                        }
                        // PayMode "4" goes to the coupon bucket, which only the Z report has.
                        if (dtSOx.Rows[r]["PayMode"].ToString() == "4")
                        {
                            Coupon = Coupon + Convert.ToDecimal(dtSOx.Rows[r]["GrandTotal"]);
                        }
                    }
                    string invNo = dtSOx.Rows.Count.ToString();
                    string AmountIn = AmtIn.ToString("0.00");
                    // Cash sales are taken from the tendered total, not from the cash bucket. The
                    // drawer is opening amount plus tendered, for example 100 + (60 + 45) =
                    // 205.00.
                    string CashSales = AmtIn.ToString("0.00");
                    string CashInDrawer = (Convert.ToDecimal(open_Amt) + Convert.ToDecimal(CashSales)).ToString("0.00");

                    string GrossSalesAmt = GrossAmt.ToString("0.00");

                    string taxAmt = TotalTax.ToString("0.00");

                    // Sales including tax add total tax to the summed TotalValue.
                    string salesIncTax = (GrossAmt + TotalTax).ToString("0.00");
                    string GiftCardAmt = GiftCard.ToString("0.00");
                    string CashAmt = Cash.ToString("0.00");
                    string ChequeAmt = Cheque.ToString("0.00");
                    string CardAmt = Card.ToString("0.00");
                    string CouponAmt = Coupon.ToString("0.00");
                    // Total tender is the sum of the five payment buckets, so invoices with other
                    // PayMode codes are left out of it.
                    string TotalTender = (GiftCard + Cash + Cheque + Card + Coupon).ToString("0.00");

                    string RefundValue = TTL.ToString("0.00");

                    string AddGra = Gratuity.ToString("0.00");
                    // Gratuity is reported twice, as both the added gratuity and the tips amount.
                    string TipsAmt = Gratuity.ToString("0.00");
                    string FOC = TTL.ToString("0.00");
                    string TttlDiscount = LineDiscount.ToString("0.00");
                    string ReturnAmt = TTL.ToString("0.00");
                    string RoundAmt = TTL.ToString("0.00");
                    string AmountOut = TTL.ToString("0.00");

                    string Closing_RegBalance = TTL.ToString("0.00");

                    // Columns are filled by position and must follow the ZReport table's column
                    // order.
                    dtDue.Rows.Add(registerName, ShiftNo, reportDate, open_DT, open_Emp, open_Amt, close_DT, close_Emp,
                        invNo, AmountIn, CashSales, CashInDrawer, GrossSalesAmt, taxAmt, salesIncTax,
                        GiftCardAmt, CashAmt, ChequeAmt, CardAmt, CouponAmt, TotalTender,
                        RefundValue, AddGra, TipsAmt, FOC, TttlDiscount, ReturnAmt, RoundAmt, AmountOut, Closing_RegBalance);
                }

                return dt;
            }
        }

        /// <summary>
        /// Fills CateWiseSale with one row per item category of the organisation: the category
        /// name, its total quantity and the sum of FinalValue. It covers all of the organisation's
        /// invoices, with no date filter.
        /// </summary>
        private RegisterReceiptDataSet GetCatInvDetails()
        {
            using (RegisterReceiptDataSet dt = new RegisterReceiptDataSet())
            {
                DataTable dtDue = dt.Tables["CateWiseSale"];
                decimal TTL = Convert.ToDecimal(0.00);

                DataTable dtInvDetails = new DataTable();
                dtInvDetails.Columns.Clear();
                if (dtInvDetails.Columns.Count == 0)
                {
                    dtInvDetails.Columns.Add("CatName");
                    dtInvDetails.Columns.Add("Qty");
                    dtInvDetails.Columns.Add("NetSale");
                }

                // Categories and invoices are both limited to the session's OrgID. Lines and items
                // are loaded whole and matched in memory.
                string selectiCat = "SELECT * FROM ItemCategories WHERE OrgID = '" + ObdeRo.App_Code.SessionVariables.OrgID + "'";
                DataTable dtiCatDt = SQLCEHelper.GetDTRecord(selectiCat);

                string selectiInv = "SELECT * FROM InvoiceMaster WHERE OrgID='" + ObdeRo.App_Code.SessionVariables.OrgID + "'";
                DataTable dtiInvDt = SQLCEHelper.GetDTRecord(selectiInv);

                // One row per category of the query above that has lines on those invoices.
                DataTable dtiLines = SQLCEHelper.GetDTRecord("SELECT * FROM InvoiceDetails");
                DataTable dtiItems = SQLCEHelper.GetDTRecord("SELECT * FROM Item");
                foreach (DataRow cat in dtiCatDt.Rows)
                {
                    // A line counts for a category when its InvID matches one of the
                    // organisation's invoices and its ItemID is an item whose Category equals the
                    // category ID. The comparison is done as text. Every line is checked against
                    // all invoices and items for each category.
                    var lines = dtiLines.AsEnumerable().Where(d => dtiInvDt.AsEnumerable().Any(m => m["ID"].ToString() == d["InvID"].ToString())
                        && dtiItems.AsEnumerable().Any(i => i["ID"].ToString() == d["ItemID"].ToString() && i["Category"].ToString() == cat["ID"].ToString())).ToList();
                    // Categories with no matching lines get no row. Both sums are formatted with
                    // two decimals.
                    if (lines.Count > 0)
                        dtDue.Rows.Add(new object[] { cat["Name"].ToString(), lines.Sum(d => Convert.ToDecimal(d["Qty"])).ToString("0.00"), lines.Sum(d => Convert.ToDecimal(d["FinalValue"])).ToString("0.00") });
                }


                return dt;
            }
        }

        /// <summary>
        /// Renders the report into EMF pages sized for a 3.5 by 11 inch receipt with zero margins.
        /// Render calls CreateStream once per page and writes into each stream, which is then
        /// rewound so PrintPage can read it from the start.
        /// </summary>
        private void Export(LocalReport report)
        {
            string deviceInfo =
              "<DeviceInfo>" +
              "  <OutputFormat>EMF</OutputFormat>" +
              "  <PageWidth>3.5in</PageWidth>" +
              "  <PageHeight>11in</PageHeight>" +
              "  <MarginTop>0in</MarginTop>" +
              "  <MarginLeft>0in</MarginLeft>" +
              "  <MarginRight>0in</MarginRight>" +
              "  <MarginBottom>0in</MarginBottom>" +
              "</DeviceInfo>";
            // Replaces the stream list on each export, so Print only prints pages of the latest
            // render.
            streams = new List<Stream>();
            Warning[] warnings;
            report.Render("Image", deviceInfo, CreateStream, out warnings);
            foreach (Stream stream in streams)
                stream.Position = 0;
        }

        /// <summary>
        /// Called by the report renderer for each page. It creates a file under the relative Files
        /// folder, with a GUID in the name so pages never collide. The folder must exist, or
        /// FileStream throws.
        /// </summary>
        private Stream CreateStream(string name, string fileNameExtension, Encoding encoding, string mimeType, bool willSeek)
        {
            Stream stream = new FileStream("Files\\" + name + Guid.NewGuid().ToString("N") + "." + fileNameExtension, FileMode.Create);
            streams.Add(stream);
            return stream;
        }

        /// <summary>
        /// Page streams from the last Export. PrintPage reads them in order and Print closes them.
        /// </summary>
        IList<Stream> streams;

        /// <summary>
        /// Draws one EMF page stretched to the page bounds, then advances pageIndex and asks for
        /// another page while unread streams remain. For example, with 2 streams, the first call
        /// sets pageIndex to 1 and HasMorePages true, and the second sets it to 2 and false.
        /// </summary>
        private void PrintPage(object sender, PrintPageEventArgs ev)
        {
            using (Metafile pageImage = new Metafile(streams[pageIndex]))
                ev.Graphics.DrawImage(pageImage, ev.PageBounds);

            pageIndex++;
            ev.HasMorePages = (pageIndex < streams.Count);
        }

        /// <summary>
        /// Prints nothing if there was no export or no pages were rendered. Otherwise it prints to
        /// the default printer and closes every page stream after Print returns.
        /// </summary>
        private void Print()
        {
            if (streams == null || streams.Count == 0)
                return;

            PrintDocument printDoc = new PrintDocument();
            printDoc.PrintPage += new PrintPageEventHandler(PrintPage);
            printDoc.Print();
            foreach (Stream s in streams)
                s.Close();
        }
        /// <summary>
        /// Index of the next page to print. It must be reset to 0 after each Export and before
        /// Print.
        /// </summary>
        int pageIndex = 0;

        private void tableLayoutPanel3_Paint(object sender, PaintEventArgs e)
        {

        }

        /// <summary>
        /// My Tasks. It embeds a new MyTask form in the central area.
        /// </summary>
        private void btnMyTasks_Click(object sender, EventArgs e)
        {
            MyTask TskF = new MyTask();
            tableLayoutPanel3.Controls.Clear();
            TskF.TopLevel = false;
            tableLayoutPanel3.Controls.Add(TskF);
            TskF.FormBorderStyle = FormBorderStyle.None;
            TskF.Dock = DockStyle.Fill;
            TskF.Show();
        }

        /// <summary>
        /// Manual Sync. When online, it starts the splash thread, waits five seconds, runs the two
        /// sync steps on this thread, and then aborts the splash thread. When offline, only an
        /// alert is shown.
        /// </summary>
        private void LBMSync_Click(object sender, EventArgs e)
        {
            if (AlnorexGlobleMth.CheckForInternetConnection() == true)
            {
                Thread t = new Thread(StartForm);
                t.Start();
                Thread.Sleep(5000);
                ObdeRo.App_Code.SyncDB.SyncDatLogout();
                ObdeRo.App_Code.SyncDB.Re_Sync_Process();
                t.Abort();
            }
            else
            {
                AlnorexGlobleMth.ShowAlertBox("Alert", "Currently Not Connect With Internet. Sync Process can not Done. Do you want to continue......");
            }

        }

        /// <summary>
        /// Opens the CashIN dialog. Its result is not read here.
        /// </summary>
        private void LBCashIn_Click(object sender, EventArgs e)
        {
            CashIN CI = new CashIN();
            CI.ShowDialog();
        }

        /// <summary>
        /// The Cash IN - OUT button opens the combined CashInOut dialog.
        /// </summary>
        private void LBCashOut_Click(object sender, EventArgs e)
        {
            CashInOut CI = new CashInOut();
            CI.ShowDialog();
        }

        private void newMasterToolStripMenuItem_Click(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Rebuilds the strip of logged-in employees from LoggedEmp.TempEmpDT, one card per row,
        /// then re-applies the role menus and the task popup for the session employee. The dialog
        /// refresh handlers call it, so those two steps also run after every clock-in, lock, PIN or
        /// clock-out dialog.
        /// </summary>
        private void BindLoggedEmp()
        {
            try
            {
                DataTable dt = new DataTable();
                dt = LoggedEmp.TempEmpDT;
                if (dt.Rows.Count > 0)
                {
                    flowLayoutPanel1.Controls.Clear();
                    for (int i = 0; i < dt.Rows.Count; i++)
                    {
                        Panel empPanel = new Panel();
                        empPanel.BackColor = Color.FromArgb(0, 188, 212);
                        empPanel.Height = 52;
                        empPanel.Width = 238;
                        empPanel.BorderStyle = BorderStyle.FixedSingle;
                        empPanel.Margin = new Padding(10);

                        PictureBox PbLock = new PictureBox();
                        PbLock.Cursor = Cursors.Hand;
                        // The status icon follows ActiveStatus: "True" shows the active icon,
                        // "False" the inactive icon, and any other value, including empty, the
                        // locked icon.
                        switch (dt.Rows[i]["ActiveStatus"].ToString())
                        {
                            case "True":
                                PbLock.Image = ObdeRo.Properties.Resources.ActiveEmp;
                                break;
                            case "False":
                                PbLock.Image = ObdeRo.Properties.Resources.InactiveEmp;
                                break;
                            default:
                                PbLock.Image = ObdeRo.Properties.Resources.LockEmp;
                                break;
                        }
                        PbLock.Location = new Point(6, 13);
                        // The employee ID is stored in the icon's Name so PBEmpStatus_Click can
                        // tell which card was clicked.
                        PbLock.Name = dt.Rows[i]["ID"].ToString();
                        PbLock.Size = new Size(24, 21);
                        PbLock.SizeMode = PictureBoxSizeMode.Zoom;
                        PbLock.TabIndex = 0;
                        PbLock.TabStop = false;
                        PbLock.Click += new EventHandler(PBEmpStatus_Click);
                        PictureBox Pb = new PictureBox();

                        string selectQe = "SELECT * FROM EmployeeImageInfo WHERE EmpID='" + dt.Rows[i]["ID"].ToString() + "'";
                        DataTable dte = SQLCEHelper.GetDTRecord(selectQe);
                        if (dte.Rows.Count > 0)
                        {
                            // The photo comes from the first EmployeeImageInfo row. The memory
                            // stream is left open because GDI+ needs the source stream for the
                            // lifetime of an image made by Image.FromStream. Employees without a
                            // stored photo get the logo.
                            byte[] imageData = (byte[])dte.Rows[0]["FileData"];
                            MemoryStream mem = new MemoryStream(imageData);
                            Pb.Image = Image.FromStream(mem);
                        }
                        else
                        {
                            Pb.Image = ObdeRo.Properties.Resources.ObderoLogo;
                        }
                        Pb.Location = new Point(41, 2);
                        Pb.Name = "PBEmpImg";
                        Pb.Size = new Size(48, 46);

                        Pb.SizeMode = PictureBoxSizeMode.Zoom;
                        Pb.TabIndex = 1;
                        Pb.TabStop = false;
                        Label lb = new Label();
                        lb.BorderStyle = BorderStyle.FixedSingle;
                        lb.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
                        lb.Location = new Point(96, 5);
                        lb.Name = "label1";
                        lb.Size = new Size(135, 18);
                        lb.TabIndex = 2;
                        lb.Text = dt.Rows[i]["Name"].ToString();
                        lb.TextAlign = ContentAlignment.MiddleCenter;
                        Label lb2 = new Label();
                        lb2.BorderStyle = BorderStyle.FixedSingle;
                        lb2.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
                        lb2.Location = new Point(96, 27);
                        lb2.Name = "label2";
                        lb2.Size = new Size(135, 18);
                        lb2.TabIndex = 2;
                        lb2.Text = dt.Rows[i]["Desi"].ToString();
                        lb2.TextAlign = ContentAlignment.MiddleCenter;
                        empPanel.Controls.Add(PbLock);
                        empPanel.Controls.Add(Pb);
                        empPanel.Controls.Add(lb);
                        empPanel.Controls.Add(lb2);
                        flowLayoutPanel1.Controls.Add(empPanel);
                    }

                }
                else
                {
                    flowLayoutPanel1.Controls.Clear();
                }

                // Runs on both the empty and the filled path, so the menus are applied even when
                // no employee is logged in.
                ShowMasterMenu(SessionVariables.EmpID);
                EmpFunctions.ShowEmpTaskPopup(SessionVariables.EmpID);
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        /// <summary>
        /// Handles a click on an employee's status icon. An empty status from LoggedEmp opens the
        /// lock screen for that employee through SessionVariables.LockEmpID. Any other status
        /// stores the ID in SwitchEmpID and asks for the PIN before switching.
        /// </summary>
        protected void PBEmpStatus_Click(object sender, EventArgs e)
        {
            try
            {
                PictureBox pb = sender as PictureBox;
                string EmpIDByClick = pb.Name;

                if (LoggedEmp.ReturnEmpStatus(EmpIDByClick) == "")
                {
                    SessionVariables.LockEmpID = EmpIDByClick;
                    LockScreen lockSc = new LockScreen(this);
                    lockSc.UpdateEventHandler += new LockScreen.updatedelegate(RefreshEventHandler2);
                    lockSc.ShowDialog();
                }
                else
                {
                    SwitchEmpID = EmpIDByClick;
                    EmpCheckPIN checkPin = new EmpCheckPIN(this);
                    checkPin.UpdateEventHandler += new EmpCheckPIN.updatedelegate(RefreshEventHandler4);
                    checkPin.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        /// <summary>
        /// The four refresh handlers below are each attached to a dialog's UpdateEventHandler, and
        /// each simply rebuilds the employee strip.
        /// </summary>
        private void RefreshEventHandler1(object sender, EmpClockIn.UpdateEventArgs Args)
        {
            BindLoggedEmp();
        }
        private void RefreshEventHandler2(object sender, LockScreen.UpdateEventArgs Args)
        {
            BindLoggedEmp();
        }
        private void RefreshEventHandler3(object sender, EmpClockOut.UpdateEventArgs Args)
        {
            BindLoggedEmp();
        }
        private void RefreshEventHandler4(object sender, EmpCheckPIN.UpdateEventArgs Args)
        {
            BindLoggedEmp();
        }
        /// <summary>
        /// Clock In. It always opens the dialog, with no pending-task check, and rebuilds the strip
        /// when the dialog reports an update.
        /// </summary>
        private void LBClockIn_Click(object sender, EventArgs e)
        {
            EmpClockIn ECI = new EmpClockIn(this);
            ECI.UpdateEventHandler += new EmpClockIn.updatedelegate(RefreshEventHandler1);
            ECI.ShowDialog();
        }

        /// <summary>
        /// Clock Out. With tasks done, it looks for the employee's register row in the current
        /// shift. If that row marks overtime, a reason is asked first and clock-out follows only if
        /// OSEmp is cleared. With pending tasks, the task popup must clear EPTPEmp first.
        /// </summary>
        private void LBClockOut_Click(object sender, EventArgs e)
        {
            if (AlnorexGlobleMth.CheckCompletedTask() == true)
            {
                string currshift = AlnorexGlobleMth.CurrShiftID();
                string selectQ = "SELECT * FROM [EmployeeRegister] WHERE EmpID LIKE '" + SessionVariables.EmpID + "' AND ShiftID='" + currshift + "'";
                DataTable dt = SQLCEHelper.GetDTRecord(selectQ);
                if (dt.Rows.Count > 0)
                {
                    if (Convert.ToBoolean(dt.Rows[0]["OT"].ToString()))
                    {
                        OSEmp = true;
                        EmpShiftOverReason ESOR = new EmpShiftOverReason();
                        ESOR.ShowDialog();
                        if (!OSEmp)
                        {
                            EmpClockOut ECO = new EmpClockOut(this);
                            ECO.UpdateEventHandler += new EmpClockOut.updatedelegate(RefreshEventHandler3);
                            ECO.ShowDialog();
                        }
                    }
                    else
                    {
                        EmpClockOut ECO = new EmpClockOut(this);
                        ECO.UpdateEventHandler += new EmpClockOut.updatedelegate(RefreshEventHandler3);
                        ECO.ShowDialog();
                    }
                }
                else
                {
                    // With no row in the current shift, the previous shift ID is tried, for
                    // example shift "7" becomes "6", so an employee still clocked in from the last
                    // shift can clock out. If neither shift has a row, nothing happens. A
                    // non-numeric shift ID throws here.
                    string beforeShiftID = (Convert.ToInt32(currshift) - 1).ToString();
                    string selectQa = "SELECT * FROM [EmployeeRegister] WHERE EmpID LIKE '" + SessionVariables.EmpID + "' AND ShiftID='" + beforeShiftID + "'";
                    DataTable dta = SQLCEHelper.GetDTRecord(selectQa);
                    if (dta.Rows.Count > 0)
                    {
                        EmpClockOut ECO = new EmpClockOut(this);
                        ECO.UpdateEventHandler += new EmpClockOut.updatedelegate(RefreshEventHandler3);
                        ECO.ShowDialog();
                    }
                }
            }
            else
            {
                EPTPEmp = true;
                ObdeRo.Emp.EmpPendingTaskPopup EmpPPForm = new Emp.EmpPendingTaskPopup();
                EmpPPForm.ShowDialog();
                if (!EPTPEmp)
                {
                    EmpClockOut ECO = new EmpClockOut(this);
                    ECO.UpdateEventHandler += new EmpClockOut.updatedelegate(RefreshEventHandler3);
                    ECO.ShowDialog();
                }
            }
        }

        /// <summary>
        /// The header buttons turn violet while hovered and go back to transparent on leave.
        /// </summary>
        private void btnWalkIn_MouseEnter(object sender, EventArgs e)
        {
            btnWalkIn.BackColor = Color.Violet;
        }

        private void btnWalkIn_MouseLeave(object sender, EventArgs e)
        {
            btnWalkIn.BackColor = Color.Transparent;
        }

        private void btnDelivery_MouseEnter(object sender, EventArgs e)
        {
            btnDelivery.BackColor = Color.Violet;
        }

        private void btnDelivery_MouseLeave(object sender, EventArgs e)
        {
            btnDelivery.BackColor = Color.Transparent;
        }

        private void btnOpenTab_MouseEnter(object sender, EventArgs e)
        {
            btnOpenTab.BackColor = Color.Violet;
        }

        private void btnOpenTab_MouseLeave(object sender, EventArgs e)
        {
            btnOpenTab.BackColor = Color.Transparent;
        }

        private void button1_MouseEnter(object sender, EventArgs e)
        {
            button1.BackColor = Color.Violet;
        }

        private void button1_MouseLeave(object sender, EventArgs e)
        {
            button1.BackColor = Color.Transparent;
        }

        private void btnMyTasks_MouseEnter(object sender, EventArgs e)
        {
            btnMyTasks.BackColor = Color.Violet;
        }

        private void btnMyTasks_MouseLeave(object sender, EventArgs e)
        {
            btnMyTasks.BackColor = Color.Transparent;
        }

        /// <summary>
        /// Each footer button fills with its own text colour on hover, with white text. On leave,
        /// the text colour comes back and the background becomes Transparent rather than the White
        /// set in the designer, so the white panel behind it shows through.
        /// </summary>
        private void LBXReport_MouseEnter(object sender, EventArgs e)
        {
            LBXReport.BackColor = Color.FromArgb(232, 5, 33);
            LBXReport.ForeColor = Color.White;
        }

        private void LBXReport_MouseLeave(object sender, EventArgs e)
        {
            LBXReport.BackColor = Color.Transparent;
            LBXReport.ForeColor = Color.FromArgb(232, 5, 33);
        }

        private void LBZReport_MouseEnter(object sender, EventArgs e)
        {
            LBZReport.BackColor = Color.Olive;
            LBZReport.ForeColor = Color.White;
        }

        private void LBZReport_MouseLeave(object sender, EventArgs e)
        {
            LBZReport.BackColor = Color.Transparent;
            LBZReport.ForeColor = Color.Olive;
        }

        private void LBCashOut_MouseEnter(object sender, EventArgs e)
        {
            LBCashOut.BackColor = Color.FromArgb(0, 141, 53);
            LBCashOut.ForeColor = Color.White;
        }

        private void LBCashOut_MouseLeave(object sender, EventArgs e)
        {
            LBCashOut.BackColor = Color.Transparent;
            LBCashOut.ForeColor = Color.FromArgb(0, 141, 53);
        }

        private void LBClockIn_MouseEnter(object sender, EventArgs e)
        {
            LBClockIn.BackColor = Color.FromArgb(246, 78, 156);
            LBClockIn.ForeColor = Color.White;
        }

        private void LBClockIn_MouseLeave(object sender, EventArgs e)
        {
            LBClockIn.BackColor = Color.Transparent;
            LBClockIn.ForeColor = Color.FromArgb(246, 78, 156);
        }

        private void LBClockOut_MouseEnter(object sender, EventArgs e)
        {
            LBClockOut.BackColor = Color.FromArgb(1, 90, 174);
            LBClockOut.ForeColor = Color.White;
        }

        private void LBClockOut_MouseLeave(object sender, EventArgs e)
        {
            LBClockOut.BackColor = Color.Transparent;
            LBClockOut.ForeColor = Color.FromArgb(1, 90, 174);
        }

        private void LBCloseShift_MouseEnter(object sender, EventArgs e)
        {
            LBCloseShift.BackColor = Color.FromArgb(111, 54, 45);
            LBCloseShift.ForeColor = Color.White;
        }

        private void LBCloseShift_MouseLeave(object sender, EventArgs e)
        {
            LBCloseShift.BackColor = Color.Transparent;
            LBCloseShift.ForeColor = Color.FromArgb(111, 54, 45);
        }

        private void LBEOD_MouseEnter(object sender, EventArgs e)
        {
            LBEOD.BackColor = Color.FromArgb(18, 20, 19);
            LBEOD.ForeColor = Color.White;
        }

        private void LBEOD_MouseLeave(object sender, EventArgs e)
        {
            LBEOD.BackColor = Color.Transparent;
            LBEOD.ForeColor = Color.FromArgb(18, 20, 19);
        }

        private void LBLockScreen_MouseEnter(object sender, EventArgs e)
        {
            LBLockScreen.BackColor = Color.FromArgb(1, 185, 237);
            LBLockScreen.ForeColor = Color.White;
        }

        private void LBLockScreen_MouseLeave(object sender, EventArgs e)
        {
            LBLockScreen.BackColor = Color.Transparent;
            LBLockScreen.ForeColor = Color.FromArgb(1, 185, 237);
        }

        private void LBMSync_MouseEnter(object sender, EventArgs e)
        {
            LBMSync.BackColor = Color.FromArgb(0, 64, 0);
            LBMSync.ForeColor = Color.White;
        }

        private void LBMSync_MouseLeave(object sender, EventArgs e)
        {
            LBMSync.BackColor = Color.Transparent;
            LBMSync.ForeColor = Color.FromArgb(0, 64, 0);
        }

        private void LBOvertime_MouseEnter(object sender, EventArgs e)
        {
            LBOvertime.BackColor = Color.FromArgb(99, 55, 150);
            LBOvertime.ForeColor = Color.White;
        }

        private void LBOvertime_MouseLeave(object sender, EventArgs e)
        {
            LBOvertime.BackColor = Color.Transparent;
            LBOvertime.ForeColor = Color.FromArgb(99, 55, 150);
        }

        private void LBReserveAmt_MouseEnter(object sender, EventArgs e)
        {
            LBReserveAmt.BackColor = Color.Red;
            LBReserveAmt.ForeColor = Color.White;
        }

        private void LBReserveAmt_MouseLeave(object sender, EventArgs e)
        {
            LBReserveAmt.BackColor = Color.Transparent;
            LBReserveAmt.ForeColor = Color.Red;
        }

        /// <summary>
        /// Carry Over Shift opens the overtime setup dialog.
        /// </summary>
        private void LBOvertime_Click(object sender, EventArgs e)
        {
            EmpOverTimeSetup EmpOvertime = new EmpOverTimeSetup();
            EmpOvertime.ShowDialog();
        }

        /// <summary>
        /// Opens the reserve amount dialog modally.
        /// </summary>
        private void LBReserveAmt_Click(object sender, EventArgs e)
        {
            ReserveAmount ReserveAmt = new ReserveAmount();
            ReserveAmt.ShowDialog();
        }

        /// <summary>
        /// The purchase menu entries each open a new modal purchase form.
        /// </summary>
        private void purchaseOrderToolStripMenuItem_Click(object sender, EventArgs e)
        {
            ObdeRo.PurchaseModule.POMaster ObjPO = new ObdeRo.PurchaseModule.POMaster();
            ObjPO.ShowDialog();
        }

        private void PurchaseReceiveToolStripMenuItem_Click(object sender, EventArgs e)
        {
            ObdeRo.PurchaseModule.ReceiveItem ObjRecItem = new ObdeRo.PurchaseModule.ReceiveItem();
            ObjRecItem.ShowDialog();
        }

        private void PurchaseReturnToolStripMenuItem_Click(object sender, EventArgs e)
        {
            ObdeRo.PurchaseModule.PurchaseReturn ObjPR = new ObdeRo.PurchaseModule.PurchaseReturn();
            ObjPR.ShowDialog();
        }

        /// <summary>
        /// Opens the settings screen of the active payment integration in the central area. The
        /// area is cleared first, so if GetPayMode returns anything other than the two names
        /// handled here, the area is left empty.
        /// </summary>
        private void LBLPayMode_Click(object sender, EventArgs e)
        {
            tableLayoutPanel3.Controls.Clear();
            switch (ObdeRo.App_Code.AlnorexGlobleMth.GetPayMode())
            {
                case "DataCap WorldPay":
                    Charge.FormPaymentSetting FormPaymentSetting = new Charge.FormPaymentSetting();
                    FormPaymentSetting.TopLevel = false;
                    tableLayoutPanel3.Controls.Add(FormPaymentSetting);
                    FormPaymentSetting.FormBorderStyle = FormBorderStyle.None;
                    FormPaymentSetting.Dock = DockStyle.Fill;
                    FormPaymentSetting.Show();
                    break;
                case "BelviLix":
                    PI_BelviLix.PI_BelviLixSettings PI_BelviLixSettings = new PI_BelviLix.PI_BelviLixSettings();
                    PI_BelviLixSettings.TopLevel = false;
                    tableLayoutPanel3.Controls.Add(PI_BelviLixSettings);
                    PI_BelviLixSettings.FormBorderStyle = FormBorderStyle.None;
                    PI_BelviLixSettings.Dock = DockStyle.Fill;
                    PI_BelviLixSettings.Show();
                    break;

            }
        }

        /// <summary>
        /// Receive Items opens the same ReceiveItem dialog as the purchase menu entry.
        /// </summary>
        private void BtnRecItems_Click(object sender, EventArgs e)
        {
            ObdeRo.PurchaseModule.ReceiveItem ObjRecItem = new ObdeRo.PurchaseModule.ReceiveItem();
            ObjRecItem.ShowDialog();
        }

        private void BtnRecItems_MouseEnter(object sender, EventArgs e)
        {
            BtnRecItems.BackColor = Color.Violet;
        }

        private void BtnRecItems_MouseLeave(object sender, EventArgs e)
        {
            BtnRecItems.BackColor = Color.Transparent;
        }

        /// <summary>
        /// Clicking the Pay Mode caption opens the default payment dialog. When that dialog raises
        /// its update, RefreshPI reloads the pay mode label.
        /// </summary>
        private void label2_Click(object sender, EventArgs e)
        {
            DefaultPaymentSetting lockSc = new DefaultPaymentSetting(this);
            lockSc.UpdateEventHandler += new DefaultPaymentSetting.updatedelegate(RefreshPI);
            lockSc.ShowDialog();
        }
        private void RefreshPI(object sender, DefaultPaymentSetting.UpdateEventArgs Args)
        {
            BindPayMode();
        }

        /// <summary>
        /// Opens the printer and cash drawer settings dialog.
        /// </summary>
        private void PrintertoolStripMenuItem_Click(object sender, EventArgs e)
        {
            Printer_CashDrawer f4 = new Printer_CashDrawer();
            f4.ShowDialog();
        }
    }
}
