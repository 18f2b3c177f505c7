using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Microsoft.Reporting.WinForms;
using ObdeRo.App_Code;
using Xunit;

namespace ObdeRo.Tests
{
    /// <summary>
    /// End of day, X report and Z report, run through the forms' own handlers on a fresh
    /// RMSWebCE.sdf in a temp folder. Sales are written by InvMaster / InvDetails as the charge
    /// form does.
    /// </summary>
    public class ReportTests : TestEnv
    {
        static readonly string Yesterday = DateTime.Now.AddDays(-1).ToString("MM/dd/yyyy");

        public ReportTests() : base(blid: "1") { }

        static int LastID(string table)
        {
            return Convert.ToInt32(Rows("SELECT MAX(ID) FROM " + table).Rows[0][0]);
        }

        /// <summary>Runs the action while Dialogs closes every window it opens; returns their type names.</summary>
        static List<string> ClosingDialogs(Action action)
        {
            using (Dialogs d = new Dialogs())
            {
                action();
                return d.Messages.Select(m => m.Split(':')[0]).ToList();
            }
        }

        // Opening count of the day, written as StartOfDay writes it.
        static void StartOfDayRow(string date, string total)
        {
            Sql("INSERT INTO StartOfDay (Date,DateTime,EmpID,Hundred,Fifty,Twenty,Ten,Five,One,Half,Quater,Dime,Nickel,Penny,Total,EODStatus) VALUES ('"
                + date + "','" + DateTime.Now.ToString("dddd, dd MMMM yyyy HH:mm:ss") + "','1','2','0','0','0','0','0','0','0','0','0','0','" + total + "','False')");
        }

        static int Category(string name)
        {
            Sql("INSERT INTO ItemCategories (OrgID,Name) VALUES (28,'" + name + "')");
            return LastID("ItemCategories");
        }

        static int Item(string name, int category)
        {
            Sql("INSERT INTO Item (OrgID,Name,Category) VALUES (28,'" + name + "'," + category + ")");
            return LastID("Item");
        }

        /// <summary>A sale of one line, written as the charge form writes a paid walk-in invoice.</summary>
        static void Sale(string invNo, int payMode, string payStatus, int itemID, decimal qty, decimal total, string cardType = null)
        {
            InvMaster inv = new InvMaster
            {
                InvType = "WalkIn", InvNo = invNo, InvDate = Today, PayMode = payMode, PayStatus = payStatus, PayType = payMode == 0 ? "Cash" : "Card",
                TotalQty = qty, TotalValue = total, GrandTotal = total, Tendered = total, Cashier = 1, InvStatus = true
            };
            int invID = inv.InsertInvMaster(inv);
            DataTable lines = new DataTable();
            foreach (string c in new[] { "ItemID", "ItemName", "Qty", "UnitValue", "TotalValue", "DisPer", "DisValue", "TaxPer", "TaxValue", "FinalValue" })
                lines.Columns.Add(c);
            lines.Rows.Add(itemID, "Item" + itemID, qty, total / qty, total, 0, 0, 0, 0, total);
            new InvDetails().InsertInvDetails(lines, invID);
            Sql("INSERT INTO InvPayment (InvID,PayType) VALUES (" + invID + ",'" + inv.PayType + "')");
            if (cardType != null)
                Sql("INSERT INTO InvoiceDigitalPayment (InvID,InvAmt,CardType) VALUES ('" + invNo + "','" + total + "','" + cardType + "')");
        }

        /// <summary>Two cash sales and one card sale today, plus an unpaid bill that no report counts.</summary>
        static void TodaysSales()
        {
            StartOfDayRow(Today, "200");
            int drinks = Category("Drinks"), food = Category("Food");
            int cola = Item("Cola", drinks), burger = Item("Burger", food);
            Sale("INV1", 0, "Success", cola, 2, 10.00m);
            Sale("INV2", 0, "Success", burger, 1, 15.50m);
            Sale("INV3", 2, "Success", cola, 1, 20.00m, "VISA");
            Sale("INV4", 0, "Pending", burger, 5, 99.00m);
        }

        static string Value(DataTable fieldValue, string field)
        {
            return fieldValue.Select("Field = '" + field + "'")[0]["Value"].ToString();
        }

        [Fact]
        public void XReportTotalsTodaysPaidSalesPerTenderAndPrintsThem()
        {
            TodaysSales();
            using (ViewInvoiceRpt form = new ViewInvoiceRpt())
            {
                Click(form, "ViewInvoiceRpt_Load");
                DataTable shown = (DataTable)Field<DataGridView>(form, "dataGridViewX").DataSource;

                Assert.Equal("3", Value(shown, "InvCount"));
                Assert.Equal("200.00", Value(shown, "OpenAmt"));
                Assert.Equal("45.50", Value(shown, "SalesTotal"));
                // Lines 20-23 are the tender totals by pay code: 3 gift card, 0 cash, 1 cheque, 2 card.
                Assert.Equal(new[] { "0.00", "25.50", "0.00", "20.00" },
                    shown.Rows.Cast<DataRow>().Skip(20).Take(4).Select(r => r["Value"].ToString()).ToArray());

                ReportViewer viewer = Field<ReportViewer>(Field<ViewZRpt>(form, "ZRpt"), "reportViewer1");
                Click(form, "btnPrint_Click");
                Assert.Equal(@"RDLCReports\XReport.rdlc", viewer.LocalReport.ReportPath);
                DataTable printed = Data(viewer.LocalReport.DataSources, "DataSet2");
                Assert.Equal("25.50", printed.Rows[0][21].ToString());
            }
        }

        [Fact]
        public void ZReportListsEachDayWithSalesAndTheCategoriesSold()
        {
            TodaysSales();
            using (ViewZRpt form = new ViewZRpt())
            {
                Field<DateTimePicker>(form, "TBStartDate").Value = DateTime.Today.AddDays(-1);
                Field<DateTimePicker>(form, "TBEndDate").Value = DateTime.Today;
                form.Show();

                // Yesterday had no sales, so only today is listed.
                DataTable days = (DataTable)Field<Microsoft.VisualBasic.PowerPacks.DataRepeater>(form, "dataRepeater1").DataSource;
                Assert.Single(days.Rows);
                DataRow day = days.Rows[0];
                Assert.Equal(Today, day["ReportDate"].ToString());
                Assert.Equal("25.50", day["SBTCash"].ToString());
                Assert.Equal("20.00", day["SBTCredit"].ToString());
                Assert.Equal("45.50", day["SBTTotalSales"].ToString());
                Assert.Equal("200.00", day["OTOpeningBalance"].ToString());
                Assert.Equal("225.50", day["OTCashOnHand"].ToString());

                DataTable cats = (DataTable)Field<DataGridView>(form, "dataGridViewCB").DataSource;
                Assert.Equal(new[] { "Drinks 3.00 30.00", "Food 1.00 15.50" },
                    cats.Rows.Cast<DataRow>().Select(r => r["Category"] + " " + r["Qty"] + " " + r["NetSale"]).OrderBy(s => s).ToArray());

                // Print: one master row per day of the range; each day's body comes from the subreport.
                ReportViewer viewer = Field<ReportViewer>(form, "reportViewer1");
                Call(form, "PrintZReceipt");
                Assert.Equal(2, Data(viewer.LocalReport.DataSources, "DataSet1").Rows.Count);
                SubreportProcessingEventArgs sub = new SubreportProcessingEventArgs();
                ReportParameterInfo date = new ReportParameterInfo { Name = "ReportDate" };
                date.Values.Add(DateTime.Today.ToString());
                sub.Parameters.Add(date);
                Call(form, "NewZReportProcessing", viewer.LocalReport, sub);
                Assert.Equal("25.50", Data(sub.DataSources, "DataSet1").Rows[0]["SBTCash"].ToString());
                Assert.Equal(2, Data(sub.DataSources, "DataSet2").Rows.Count);

                // Generate for yesterday only: no sales and no categories, not what today showed before.
                Field<DateTimePicker>(form, "TBEndDate").Value = DateTime.Today.AddDays(-1);
                Click(form, "btnFilter_Click");
                Assert.Empty(((DataTable)Field<Microsoft.VisualBasic.PowerPacks.DataRepeater>(form, "dataRepeater1").DataSource).Rows);
                Assert.Equal("0.00 0.00 0.00", string.Join(" ", new[] { "LBLSBTCash", "LBLSBTCC", "LBLSBTTotalSales" }.Select(l => Field<Label>(form, l).Text)));
                Assert.Empty(((DataTable)Field<DataGridView>(form, "dataGridViewCB").DataSource).Rows);
            }
        }

        /// <summary>
        /// An open day: yesterday's closed shift and today's open one; employees 1 and 2 clocked in
        /// today and signed in at this terminal; employee 1 also has yesterday's finished row.
        /// </summary>
        static void OpenDay()
        {
            StartOfDayRow(Today, "200");
            Sql("INSERT INTO ShiftRegister (ShiftID,Date,OpeningTime,OpenBy,Opening,CloseStatus) VALUES ('1','" + Yesterday + "','09:00:00',1,'200','True')");
            Sql("INSERT INTO ShiftRegister (ShiftID,Date,OpeningTime,OpenBy,Opening,CloseStatus) VALUES ('1','" + Today + "','09:00:00',1,'200','False')");
            int shiftToday = LastID("ShiftRegister");
            Sql("INSERT INTO EmployeeRegister (ShiftID,EmpID,Date,ClockInTime,ClockOutTime,ClockOutStatus,Status,OT) VALUES ('" + (shiftToday - 1) + "','1','" + Yesterday + "','09:00:00','18:00:00','True','True','False')");
            foreach (string emp in new[] { "1", "2" })
            {
                Sql("INSERT INTO EmployeeRegister (ShiftID,EmpID,Date,ClockInTime,ClockOutTime,ClockOutStatus,Status,OT) VALUES ('" + shiftToday + "','" + emp + "','" + Today + "','09:00:00','','False','True','False')");
                LoggedEmp.InsertDTTable(new[] { emp, "000" + emp, "Emp " + emp, "Cashier", "True", "False" });
            }
            SessionVariables.EmpID = "1";
        }

        [Fact]
        public void EndOfDayDepositsToTheSafeClosesTheDayAndClocksOutOnlyTodaysRows()
        {
            OpenDay();
            // An earlier close of today (before a new Start of Day): the receipt must show this one's.
            Sql("INSERT INTO EndOfDay (Date,EmpID,Hundred,Fifty,Twenty,Ten,Five,One,Half,Quater,Dime,Nickel,Penny,Total) VALUES (@p0,1,9,0,0,0,0,0,0,0,0,0,0,900)", Today);
            Form sales = new Form { Name = "SaleFrontPage" };
            sales.Show();
            DataTable receipt = null;
            using (EndOfDay eod = new EndOfDay())
            using (Dialogs d = new Dialogs().On<EODReceipt>(r => { receipt = (DataTable)Field<DataGridView>(r, "dataGridViewX").DataSource; r.Close(); }))
            {
                Tap(eod, "Counter_Increament", "BtnIncrease_100", 3);
                Tap(eod, "Counter_Increament", "BtnIncrease_50", 1);
                Field<TextBox>(eod, "TBDeposit").Text = "100";
                Assert.Equal("250.00", Field<TextBox>(eod, "TBRegister").Text);
                Click(eod, "btnStartOfDay_Click");
                Assert.Empty(d.Messages);
            }

            Assert.Equal(new[] { 3m, 1m, 350m }, new[] { "HundredCount", "FiftyCount", "Total" }.Select(f => Convert.ToDecimal(Value(receipt, f))));
            DataRow eodRow = Rows("SELECT * FROM EndOfDay ORDER BY ID DESC").Rows[0];
            Assert.Equal(Today, eodRow["Date"].ToString());
            Assert.Equal(350m, Convert.ToDecimal(eodRow["Total"]));
            Assert.Equal(100m, Convert.ToDecimal(eodRow["Deposit"]));
            Assert.Equal(250m, Convert.ToDecimal(eodRow["Register"]));
            Assert.Equal(100m, Convert.ToDecimal(Rows("SELECT CurrAmt FROM SafeAmt").Rows[0][0]));
            Assert.Equal(100m, Convert.ToDecimal(Rows("SELECT TotalIn FROM SafeAmtUpdate").Rows[0][0]));
            Assert.Equal("True", Rows("SELECT EODStatus FROM StartOfDay").Rows[0][0].ToString());
            DataRow shift = Rows("SELECT * FROM ShiftRegister WHERE Date = '" + Today + "'").Rows[0];
            Assert.Equal("True", shift["CloseStatus"].ToString());
            Assert.Equal(250m, Convert.ToDecimal(shift["AmtInRegister"]));
            Assert.Equal("Close", Rows("SELECT Type FROM ShiftCashDetails").Rows[0][0].ToString());

            DataTable todays = Rows("SELECT * FROM EmployeeRegister WHERE Date = '" + Today + "'");
            Assert.Equal(2, todays.Rows.Count);
            Assert.All(todays.Rows.Cast<DataRow>(), r => Assert.Equal("True", r["ClockOutStatus"].ToString()));
            Assert.Equal("18:00:00", Rows("SELECT ClockOutTime FROM EmployeeRegister WHERE Date = '" + Yesterday + "'").Rows[0][0].ToString());
            Assert.Empty(LoggedEmp.TempEmpDT.Rows);

            Assert.False(sales.Visible);
            Assert.Contains(Application.OpenForms.Cast<Form>(), f => f is ObdeRoFrontPage && f.Visible);
        }

        [Fact]
        public void EndOfDayWithTheDepositLeftEmptySavesNothing()
        {
            OpenDay();
            List<string> dialogs;
            using (EndOfDay eod = new EndOfDay())
            {
                Tap(eod, "Counter_Increament", "BtnIncrease_100", 3);
                dialogs = ClosingDialogs(() => Click(eod, "btnStartOfDay_Click"));
            }
            Assert.Empty(dialogs);
            Assert.Empty(Rows("SELECT * FROM EndOfDay").Rows);
            Assert.Equal("False", Rows("SELECT EODStatus FROM StartOfDay").Rows[0][0].ToString());
            Assert.Equal(0m, Convert.ToDecimal(Rows("SELECT CurrAmt FROM SafeAmt").Rows[0][0]));
            Assert.Equal(2, LoggedEmp.TempEmpDT.Rows.Count);
        }
    }
}
