using System;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Threading;
using System.Windows.Forms;
using Microsoft.ApplicationBlocks.Data;
using Microsoft.Reporting.WinForms;
using ObdeRo.App_Code;
using ObdeRo.PurchaseModule;
using ObdeRo.WalkIn;
using Xunit;

namespace ObdeRo.Tests
{
    /// <summary>
    /// Open Bills, the purchase module, the printer and drawer settings and the sync, each run
    /// through the program's own forms on a fresh local database built from RMSWebCE.sql.
    /// </summary>
    public class BillsPurchaseSyncTests : TestEnv
    {
        public BillsPurchaseSyncTests() : base(blid: "20")
        {
            SampleRows();
        }

        // A paid (closed) and a kept (open) walk-in bill of today, two stock items of one
        // category, one supplier, location 20 with godown 1, and employee 1.
        static void SampleRows()
        {
            Sql("INSERT INTO Employee (FirstName,LastName,PINNo,Password) VALUES ('Ann','Lee','1234','pw')");
            Sql("INSERT INTO Customer (CustomerCode,FirstName,LastName) VALUES ('CUST00001','Walk','In')");
            Sql("INSERT INTO BusinessLocation (ID,CompanyID,BusinessLocationName,DocumentPrefix) VALUES (20,28,'Main Store','')");
            Sql("INSERT INTO Godown (ID,BusinessLocationID,Name,IsDefaultGodown) VALUES (1,20,'Back Room',1)");
            Sql("INSERT INTO Supplier (ID,OrgID,Name) VALUES (7,28,'Fresh Supplies')");
            Sql("INSERT INTO ItemCategories (ID,OrgID,Name) VALUES (3,28,'Drinks')");
            Sql("INSERT INTO Item (ID,OrgID,Name,Barcode,SearchCode,Category,Supplier,TaxInclude) VALUES (11,28,'Cola','B11','COLA',3,7,0)");
            Sql("INSERT INTO Item (ID,OrgID,Name,Barcode,SearchCode,Category,Supplier,TaxInclude) VALUES (12,28,'Lime','B12','LIME',3,7,0)");
            Sql("INSERT INTO ItemPrice (ItemId,SalesPrice,BasicOriginalPrice) VALUES (11,2.50,1.50)");
            Sql("INSERT INTO ItemPrice (ItemId,SalesPrice,BasicOriginalPrice) VALUES (12,3.00,2.00)");
            Sql("INSERT INTO QuickStock (ItemID,GodownNumber,Quantity,SecondaryQuantity) VALUES (11,1,10,0)");
            Sql("INSERT INTO QuickStock (ItemID,GodownNumber,Quantity,SecondaryQuantity) VALUES (12,1,4,0)");

            Sql("INSERT INTO InvoiceMaster (ID,OrgID,BLID,InvType,InvNo,InvDate,InvTime,Customer,PayMode,PayStatus,TotalQty,TaxValue,DiscountValue,Gratuity,TotalValue,GrandTotal,Tendered,Returned,Cashier,InvStatus,InvTranType) " +
                "VALUES (1,28,20,'WalkIn','000000001',@p0,'10:00:00',1,0,'Success',3,0,0,0,8.00,8.00,10.00,2.00,1,1,'Sale')", Today);
            Sql("INSERT INTO InvoiceDetails (InvID,ItemID,ItemName,Qty,UnitValue,TotalValue) VALUES (1,11,'Cola',2,2.50,5.00)");
            Sql("INSERT INTO InvoiceDetails (InvID,ItemID,ItemName,Qty,UnitValue,TotalValue) VALUES (1,12,'Lime',1,3.00,3.00)");
            Sql("INSERT INTO InvPayment (InvID,PayType) VALUES (1,'Cash')");
            Sql("INSERT INTO InvoiceMaster (ID,OrgID,BLID,InvType,InvNo,InvDate,InvTime,Customer,PayMode,PayStatus,TotalQty,TaxValue,DiscountValue,Gratuity,TotalValue,GrandTotal,Tendered,Returned,Cashier,InvStatus,InvTranType) " +
                "VALUES (2,28,20,'WalkIn','000000002',@p0,'11:00:00',1,0,'',1,0,0,0,2.50,2.50,0,0,1,0,'Sale')", Today);
            Sql("INSERT INTO InvoiceDetails (InvID,ItemID,ItemName,Qty,UnitValue,TotalValue) VALUES (2,11,'Cola',1,2.50,2.50)");
        }

        #region helpers
        static List<Control> Cards(FlowLayoutPanel flp)
        {
            return flp.Controls.Cast<Control>().ToList();
        }

        // The bill number label of a bill card (the second label, which opens ViewInv).
        static string CardBillNo(Control card)
        {
            return card.Controls.OfType<Label>().ElementAt(1).Text;
        }

        /// <summary>Answers the internet check on 127.0.0.1 (a free port) while it runs.</summary>
        sealed class InternetCheck : IDisposable
        {
            readonly HttpListener listener = new HttpListener();
            public readonly string Url;
            public int Requests;

            public InternetCheck()
            {
                int port = FreePort();
                Url = "http://127.0.0.1:" + port + "/generate_204";
                listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
                listener.Start();
                listener.BeginGetContext(Answer, null);
            }

            void Answer(IAsyncResult ar)
            {
                try
                {
                    HttpListenerContext ctx = listener.EndGetContext(ar);
                    Interlocked.Increment(ref Requests);
                    ctx.Response.StatusCode = 204;
                    ctx.Response.Close();
                    listener.BeginGetContext(Answer, null);
                }
                catch (Exception) { }
            }

            public void Dispose()
            {
                listener.Close();
            }
        }
        #endregion

        [Fact]
        public void OpenBillsListsTodaysKeptAndPaidBillsAndFindsThePaidOneByNumberAndByDate()
        {
            CultureInfo saved = Thread.CurrentThread.CurrentCulture;
            // A day-first culture: the search by date must still match the stored MM/dd/yyyy.
            Thread.CurrentThread.CurrentCulture = new CultureInfo("en-GB");
            try
            {
                using (Dialogs dialogs = new Dialogs())
                {
                    WalkInTabForm bills = new WalkInTabForm();
                    bills.Show();
                    FlowLayoutPanel closed = Field<FlowLayoutPanel>(bills, "flpClosedBills");
                    FlowLayoutPanel open = Field<FlowLayoutPanel>(bills, "flpOpenBills");
                    Assert.Equal(new[] { "000000001" }, Cards(closed).Select(CardBillNo));
                    Assert.Equal(new[] { "000000002" }, Cards(open).Select(CardBillNo));

                    Field<RadioButton>(bills, "rbBillNo").Checked = true;
                    Field<TextBox>(bills, "TBClosedBillNo").Text = "000000001";
                    Field<Button>(bills, "btnGo").PerformClick();
                    Assert.Equal(new[] { "000000001" }, Cards(closed).Select(CardBillNo));

                    Field<RadioButton>(bills, "rbName").Checked = true;
                    Field<DateTimePicker>(bills, "dateTimePicker1").Value = DateTime.Now.AddDays(-1);
                    Field<Button>(bills, "btnGo").PerformClick();
                    Assert.Empty(Cards(closed));
                    Field<DateTimePicker>(bills, "dateTimePicker1").Value = DateTime.Now;
                    Field<Button>(bills, "btnGo").PerformClick();
                    Assert.Equal(new[] { "000000001" }, Cards(closed).Select(CardBillNo));
                    Assert.Empty(dialogs.Messages);
                }
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = saved;
            }
        }

        [Fact]
        public void BillNumberOpensTheInvoiceWithItsLinesAndPayments()
        {
            List<string> items = null, payments = null;
            string billNo = null;
            using (Dialogs dialogs = new Dialogs().On<ViewInv>(v =>
            {
                billNo = Field<Label>(v, "LBLInvNo").Text;
                items = Field<DataGridView>(v, "GVItems").Rows.Cast<DataGridViewRow>().Select(r => r.Cells[0].Value + " x" + r.Cells[1].Value).ToList();
                payments = Field<DataGridView>(v, "GVPayments").Rows.Cast<DataGridViewRow>().Select(r => r.Cells[0].Value.ToString()).ToList();
                v.Close();
            }))
            {
                WalkInTabForm bills = new WalkInTabForm();
                bills.Show();
                Control card = Cards(Field<FlowLayoutPanel>(bills, "flpClosedBills")).Single();
                Label number = card.Controls.OfType<Label>().ElementAt(1);
                Call(bills, "panelViewBill_Click", number, EventArgs.Empty);

                Assert.Equal("1", SessionVariables.PrintInvCode);
                Assert.Equal("Bill No : 000000001", billNo);
                Assert.Equal(new[] { "Cola x2.00", "Lime x1.00" }, items.Select(s => s.Replace("2.0000", "2.00").Replace("1.0000", "1.00")));
                Assert.Equal(new[] { "Cash" }, payments);
            }
        }

        [Fact]
        public void PrintOfAPaidBillHandsItsLinesToTheReport()
        {
            using (new Dialogs())
            {
                WalkInTabForm bills = new WalkInTabForm();
                bills.Show();
                Control card = Cards(Field<FlowLayoutPanel>(bills, "flpClosedBills")).Single();
                card.Controls.OfType<Button>().Single(b => b.Text == "Print").PerformClick();

                LocalReport report = Field<ReportViewer>(bills, "reportViewer1").LocalReport;
                Assert.Equal(@"RDLCReports\InvSendPrint.rdlc", report.ReportPath);
                DataTable lines = Data(report.DataSources, "DataSet3");
                Assert.Equal(new[] { "Cola", "Lime" }, lines.Rows.Cast<DataRow>().Select(r => r["ItemName"].ToString()));
                DataTable head = Data(report.DataSources, "DataSet2");
                Assert.Equal("000000001", head.Rows[0]["InvNo"].ToString());
            }
        }

        [Fact]
        public void OpenPutsTheKeptBillBackInTheCart()
        {
            using (new Dialogs())
            {
                WalkInTabForm bills = new WalkInTabForm();
                bills.Show();
                Control card = Cards(Field<FlowLayoutPanel>(bills, "flpOpenBills")).Single();
                card.Controls.OfType<Button>().Single(b => b.Text == "Open").PerformClick();

                SaleFrontPage sale = Application.OpenForms.OfType<SaleFrontPage>().Single(f => f.Visible);
                Assert.Contains(Field<TableLayoutPanel>(sale, "tableLayoutPanel3").Controls.Cast<Control>(), c => c is ItemCartPage);
                Assert.Equal("2", SessionVariables.InvID);
                Assert.Equal(new[] { "Cola" }, DTInvoiceDetails.TempDT.Rows.Cast<DataRow>().Select(r => r["Name"].ToString()));
            }
        }

        // Orders the two items of category "Drinks" through POByCategory and saves the order.
        static void OrderTwoItemsByCategory()
        {
            using (Dialogs dialogs = new Dialogs().On<POByCategory>(pick =>
            {
                ComboBox category = Field<ComboBox>(pick, "DDLCategory");
                category.SelectedIndex = 1;
                Call(pick, "btnGetItemList_Click", pick, EventArgs.Empty);
                DataGridView grid = Field<DataGridView>(pick, "GVItem");
                foreach (DataGridViewRow row in grid.Rows)
                {
                    row.Cells["Select"].Value = true;
                    row.Cells["Quantity"].Value = row.Cells["Item Name"].Value.ToString() == "Cola" ? "6.00" : "3.00";
                }
                Call(pick, "button2_Click", pick, EventArgs.Empty);
            }))
            {
                POMaster order = new POMaster();
                order.Show();
                Field<Button>(order, "btnByCategory").PerformClick();
                Assert.Equal(2, Field<DataGridView>(order, "GVPOItems").Rows.Count);
                Field<Button>(order, "btnSave").PerformClick();
                order.Close();
                Assert.Equal(new[] { "Purchase Order PO00001 Saved Successfully...." }, dialogs.Messages);
            }
        }

        [Fact]
        public void PurchaseOrderOfTwoItemsByCategoryIsSaved()
        {
            OrderTwoItemsByCategory();

            DataTable po = Rows("SELECT * FROM POMaster");
            Assert.Equal(1, po.Rows.Count);
            Assert.Equal("PO00001", po.Rows[0]["PONumber"].ToString());
            Assert.Equal("7", po.Rows[0]["Supplier"].ToString());
            Assert.Equal(9m, Convert.ToDecimal(po.Rows[0]["TotalQty"]));
            Assert.Equal(15m, Convert.ToDecimal(po.Rows[0]["TotalAmount"]));
            DataTable lines = Rows("SELECT PID, Quantity FROM POProducts WHERE MID=@p0 ORDER BY PID", po.Rows[0]["ID"]);
            Assert.Equal(new[] { "11:6", "12:3" }, lines.Rows.Cast<DataRow>().Select(r => r["PID"] + ":" + Convert.ToDecimal(r["Quantity"]).ToString("0")));
            // The picks were taken over: a second order starts from an empty list.
            Assert.Equal("", POByCategory.SelectedIDs);
        }

        [Fact]
        public void ReceivingAnOrderRaisesStockAndShowsTheReceivePrintData()
        {
            OrderTwoItemsByCategory();
            string code = null;
            List<string> printed = null;
            using (Dialogs dialogs = new Dialogs().On<ReceivePrints>(print =>
            {
                LocalReport report = Field<ReportViewer>(print, "reportViewer1").LocalReport;
                code = Data(report.DataSources, "DSReceiveMaster").Rows[0]["RecItemCode"].ToString();
                printed = Data(report.DataSources, "DSReceiveProducts").Rows.Cast<DataRow>()
                    .Select(r => r["Name"] + ":" + Convert.ToDecimal(r["CSQty"]).ToString("0")).ToList();
                print.Close();
            }))
            {
                ReceiveItem receive = new ReceiveItem();
                receive.Show();
                Field<CheckBox>(receive, "CBRecViaPO").Checked = true;
                Field<Button>(receive, "btnLoadPO").PerformClick();
                Field<TextBox>(receive, "TBSupplierInvoiceNo").Text = "SUP-1";
                Field<Button>(receive, "btnSave").PerformClick();
                receive.Close();
                Assert.Empty(dialogs.Messages);
            }

            Assert.Equal("RI00001", code);
            Assert.Equal(new[] { "Cola:6", "Lime:3" }, printed);
            Assert.Equal(SessionVariables.ReceiveNo, Rows("SELECT ID FROM ReceiveMaster WHERE PONumber='PO00001'").Rows[0][0].ToString());
            Assert.Equal(16m, Convert.ToDecimal(Rows("SELECT Quantity FROM QuickStock WHERE ItemID=11").Rows[0][0]));
            Assert.Equal(7m, Convert.ToDecimal(Rows("SELECT Quantity FROM QuickStock WHERE ItemID=12").Rows[0][0]));
            Assert.Equal(2, Rows("SELECT * FROM StockLedger WHERE DocumentNo='RI00001' AND DocumentType='Receiving'").Rows.Count);
        }

        [Fact]
        public void PurchaseReturnLowersStockAndWritesTheStockLedger()
        {
            using (Dialogs dialogs = new Dialogs())
            {
                PurchaseReturn ret = new PurchaseReturn();
                ret.Show();
                // Two returns in the same window: Cola 3, then Lime 1.
                foreach (string item in new[] { "B11:3", "B12:1" })
                {
                    Field<CheckBox>(ret, "CBAllowRIENumber").Checked = true;
                    Field<TextBox>(ret, "TBBarcode").Text = item.Split(':')[0];
                    Call(ret, "ProductSelect", "Barcode");
                    Field<DataGridView>(ret, "GVPurchaseReturnInner").Rows[0].Cells["ReturnQty"].Value = item.Split(':')[1];
                    Field<Button>(ret, "btnSave").PerformClick();
                }
                ret.Close();
            }

            Assert.Equal(7m, Convert.ToDecimal(Rows("SELECT Quantity FROM QuickStock WHERE ItemID=11").Rows[0][0]));
            Assert.Equal(3m, Convert.ToDecimal(Rows("SELECT Quantity FROM QuickStock WHERE ItemID=12").Rows[0][0]));
            DataTable ledger = Rows("SELECT * FROM StockLedger WHERE DocumentType='Returning'");
            Assert.Equal(2, ledger.Rows.Count);
            Assert.Equal("11", ledger.Rows[0]["ProductID"].ToString());
            Assert.Equal(3m, Convert.ToDecimal(ledger.Rows[0]["TransactionStockOut"]));
            Assert.Equal(new[] { "PR00001", "PR00002" }, Rows("SELECT PRNumber FROM PurReturnMaster ORDER BY ID").Rows.Cast<DataRow>().Select(r => r[0].ToString()));
            Assert.Equal(new[] { "11:3", "12:1" }, Rows("SELECT PID, Quantity FROM PurReturnProducts ORDER BY ID").Rows.Cast<DataRow>().Select(r => r[0] + ":" + Convert.ToDecimal(r[1]).ToString("0")));
        }

        [Fact]
        public void DrawerSettingIsSavedReadBackAndOpensThatDrawer()
        {
            using (Dialogs dialogs = new Dialogs())
            {
                Printer_CashDrawer settings = new Printer_CashDrawer();
                settings.Show();
                Field<TextBox>(settings, "TBCashDrawerName").Text = "FrontDrawer";
                Field<CheckBox>(settings, "CBIsDefault").Checked = true;
                Field<Button>(settings, "btnSave").PerformClick();
                Field<TextBox>(settings, "TBCashDrawerName").Text = "SpareDrawer";
                Field<Button>(settings, "btnSave").PerformClick();
                settings.Close();

                Assert.Equal("FrontDrawer", AlnorexGlobleMth.GetCashDrawer());
                AlnorexGlobleMth.OpenCashDrawer();
                Assert.Empty(dialogs.Messages);
            }
        }

        [Fact]
        public void DrawerPulseReachesThePrintQueueByteForByte()
        {
            AlnorexGlobleMth.OpenCashDrawer_TSP1();
            byte[] sent = File.ReadAllBytes(Path.Combine(Dir, "Files", "Printers", "TSP 143.prn"));
            Assert.Equal(new byte[] { 27, 112, 0, 50, 250 }, sent);
        }

        static int SyncsRun(Action action)
        {
            TextWriter saved = Console.Out;
            StringWriter log = new StringWriter();
            Console.SetOut(log);
            try { action(); }
            finally { Console.SetOut(saved); }
            SyncLog = log.ToString();
            return log.ToString().Split('\n').Count(l => l.Trim() == typeof(Microsoft.Synchronization.SyncOrchestrator).FullName);
        }

        /// <summary>What the program wrote to the console during the last SyncsRun.</summary>
        static string SyncLog;

        static string[] Queued()
        {
            return AlnorexGlobleMth.LaterSyncDT.Rows.Cast<DataRow>().Select(r => r["Name"].ToString()).ToArray();
        }

        [Fact]
        public void ManualSyncWithTheCheckAnsweringRunsTheScopes()
        {
            Sql("INSERT INTO SubscriberInfo (SubCode,DBName,ConnectionString) VALUES ('TEST','RMSLive','Data Source=127.0.0.1;Initial Catalog=RMSLive')");
            ConnectionStringSettings live = ConfigurationManager.ConnectionStrings["RMSLiveConnectionString"];
            string saved = live.ConnectionString;
            live.ConnectionString = "Data Source=" + Path.Combine(Dir, "RMSLive.db");
            // Offline, a background sync queues its scope (BusinessLocation, which the manual sync does not run itself).
            SyncDB.BackgroundSync("BusinessLocation");
            Assert.Equal(new[] { "BusinessLocationScope" }, Queued());
            try
            {
                using (InternetCheck check = new InternetCheck())
                using (Dialogs dialogs = new Dialogs())
                {
                    Setting("InternetCheckUrl", check.Url);
                    SaleFrontPage sale = new SaleFrontPage();
                    Assert.Equal(69, SyncsRun(() => Click(sale, "LBMSync_Click")));
                    Assert.Empty(Queued());
                    // The replayed scope's table is reseeded like the others.
                    Assert.Contains("ReseedIdentity: BusinessLocation", SyncLog);
                    Assert.Equal("Main Store", Live("SELECT BusinessLocationName FROM BusinessLocation WHERE ID=20"));
                    Assert.Equal("000000001:2:1", Live("SELECT InvNo || ':' || (SELECT COUNT(*) FROM InvoiceDetails WHERE InvID=1) || ':' || (SELECT COUNT(*) FROM InvPayment WHERE InvID=1) FROM InvoiceMaster WHERE ID=1"));

                    // A new item of the back office comes down on the next sync and can be picked in Walk In.
                    SqlHelper.ExecuteNonQuery(Connection.connect(), CommandType.Text, "INSERT INTO Item (ID,OrgID,Name,Category) VALUES (13,28,'Mint',3)");
                    SqlHelper.ExecuteNonQuery(Connection.connect(), CommandType.Text, "INSERT INTO ItemPrice (ItemId,SalesPrice) VALUES (13,1.75)");
                    SqlHelper.ExecuteNonQuery(Connection.connect(), CommandType.Text, "INSERT INTO QuickStock (ItemID,GodownNumber,Quantity) VALUES (13,1,5)");
                    Click(sale, "LBMSync_Click");
                    ItemCartPage page = new ItemCartPage();
                    page.Show();
                    Field<FlowLayoutPanel>(page, "flpItems").Controls.Cast<Button>().Single(b => (string)b.Tag == "13").PerformClick();
                    Assert.Equal("Mint", DTInvoiceDetails.TempDT.Rows[0]["Name"]);
                    Assert.Empty(dialogs.Messages);
                    Assert.True(check.Requests >= 70);
                }
            }
            finally { live.ConnectionString = saved; }
        }

        static string Live(string sql)
        {
            return SqlHelper.ExecuteScalar(Connection.connect(), CommandType.Text, sql).ToString();
        }

        [Fact]
        public void SyncWithoutTheCheckQueuesTheScopesAndTheReplayReturns()
        {
            int runs = SyncsRun(SyncDB.SyncDatLogout);
            Assert.Equal(0, runs);
            string[] queued = Queued();
            Assert.Equal(68, queued.Length);
            Assert.Contains("POMasterScope", queued);

            // Offline the replay queues every scope again and stops instead of calling itself on.
            SyncDB.Re_Sync_Process();
            Assert.Equal(queued, Queued());
        }

        [Fact]
        public void BackgroundSyncOfflineQueuesItsScopeEvenBeforeTheQueueWasMade()
        {
            AlnorexGlobleMth.LaterSyncDT = new DataTable();
            SyncTasks.AutoSync_ReceiveMaster();
            SyncTasks.AutoSync_ReceiveProducts();
            for (int i = 0; i < 100 && Queued().Length < 2; i++)
                Thread.Sleep(100);
            Assert.Equal(new[] { "ReceiveMasterScope", "ReceiveProductsScope" }, Queued().OrderBy(s => s));
        }
    }
}
