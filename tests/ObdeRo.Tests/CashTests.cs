using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Configuration;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using ObdeRo.App_Code;
using ObdeRo.RegistersAccount;
using Xunit;

namespace ObdeRo.Tests
{
    /// <summary>
    /// Cash in and out (CashInOut), the reserve fund (ReserveAmount / ReserveAmtUpdate), the
    /// reserve and safe counts, and closing a shift, each driven through the program's own forms
    /// on a fresh local database with the sample rows, an open shift of today, a safe holding
    /// 500.00 (three 100s, ten 20s) and a reserve holding 55.00 (one 50, one 5).
    /// </summary>
    public class CashTests : TestEnv
    {
        public CashTests() : base(sampleRows: true, blid: "20")
        {
            Sql("INSERT INTO ShiftRegister (ShiftID,Date,OpeningTime,OpenBy,Opening,OpenCashDetailID,Billing,TotalBilling,CashIn,CashOut,CloseStatus,Status,ReserveAmtIn,ReserveAmtOut) " +
                "VALUES ('S1',@p0,'08:00:00',1,100.00,0,50.00,50.00,0,0,0,1,0,0)", Today);
            Sql("INSERT INTO EmployeeRegister (ShiftID,EmpID,Date,ClockInTime,Billing,TotalBilling,VoidRtn,CashIn,CashOut,ClockOutStatus,Status,OT) " +
                "VALUES (@p1,1,@p0,'08:00:00',0,0,0,0,0,0,1,0)", Today, Rows("SELECT MAX(ID) AS ID FROM ShiftRegister").Rows[0]["ID"].ToString());
            Sql("UPDATE SafeAmt SET CurrAmt=500.00, Curr100=3, Curr20=10");
            Sql("UPDATE ReserveAmt SET CurrAmt=55.00, Curr50=1, Curr5=1");
        }

        static decimal Dec(object value)
        {
            return Convert.ToDecimal(value);
        }

        [Fact]
        public void Register_cash_in_and_out_from_the_sales_screen_moves_shift_and_employee_totals()
        {
            Sql("UPDATE ShiftRegister SET Billing=50.25");
            using (var dialogs = new Dialogs { Answer = m => DialogResult.Yes }.On<CashInOut>(f =>
            {
                Click(f, "BtnFromRegister_Click");
                Tap(f, "Counter_Increament", "BtnIncrease_20");
                Click(f, "BtnOutCount_Click");
                Tap(f, "CounterOut_Increament", "BtnIncreaseOut_5");
                Field<TextBox>(f, "TBReason").Text = "Float top-up";
                Click(f, "BtnSubmit_Click");
                f.Close();
            }))
            {
                SaleFrontPage sale = new SaleFrontPage();
                Click(sale, "LBCashOut_Click");
                Assert.Contains(dialogs.Messages, m => m.StartsWith("Direct In-Out Record Successfully Saved"));
            }

            DataRow direct = Rows("SELECT * FROM DirectInOut").Rows.Cast<DataRow>().Single();
            Assert.Equal(20m, Dec(direct["TotalIn"]));
            Assert.Equal(5m, Dec(direct["TotalOut"]));
            Assert.Equal(1m, Dec(direct["CountIn20"]));
            Assert.Equal(1m, Dec(direct["CountOut5"]));
            Assert.Equal("Float top-up", direct["InOutReason"]);
            // The drawer held 100.00 + 50.25; its cents stay in the final amount.
            Assert.Equal(165.25m, Dec(direct["FinalAmt"]));
            DataRow shift = Rows("SELECT * FROM ShiftRegister").Rows[0];
            Assert.Equal(20m, Dec(shift["CashIn"]));
            Assert.Equal(5m, Dec(shift["CashOut"]));
            DataRow emp = Rows("SELECT * FROM EmployeeRegister").Rows[0];
            Assert.Equal(20m, Dec(emp["CashIn"]));
            Assert.Equal(5m, Dec(emp["CashOut"]));
        }

        [Fact]
        public void Coins_left_after_a_note_is_taken_back_show_exact_cents()
        {
            string shownIn = null, shownOut = null;
            using (new Dialogs { Answer = m => DialogResult.Yes }.On<CashInOut>(f =>
            {
                Click(f, "BtnFromRegister_Click");
                Tap(f, "Counter_Increament", "BtnIncrease_100");
                Tap(f, "Counter_Increament", "BtnIncrease_Quarter", 2);
                Tap(f, "Counter_Increament", "BtnIncrease_Nickle");
                Tap(f, "Counter_Decreament", "BtnDecrease_100");
                shownIn = Field<TextBox>(f, "TBUpdationAmtIn").Text;
                Click(f, "BtnOutCount_Click");
                Tap(f, "CounterOut_Increament", "BtnIncreaseOut_100");
                Tap(f, "CounterOut_Increament", "BtnIncreaseOut_Nickel");
                Tap(f, "CounterOut_Decreament", "BtnDecreaseOut_100");
                shownOut = Field<TextBox>(f, "TBUpdationAmtOut").Text;
                f.Close();
            }))
                Click(new SaleFrontPage(), "LBCashOut_Click");

            Assert.Equal("0.55", shownIn);
            Assert.Equal("0.05", shownOut);
        }

        [Fact]
        public void Safe_out_lowers_the_safe_amount_and_its_note_counts()
        {
            CashInOut form = new CashInOut();
            using (var dialogs = new Dialogs { Answer = m => DialogResult.Yes })
            {
                form.Show();
                Click(form, "BtnOutCount_Click");
                Tap(form, "CounterOut_Increament", "BtnIncreaseOut_100");
                Field<TextBox>(form, "TBReason").Text = "To register";
                Click(form, "BtnSubmit_Click");
                Assert.Contains(dialogs.Messages, m => m.StartsWith("Updation Record Successfully Saved And Safe Amount Update Successfully"));
            }
            DataRow safe = Rows("SELECT * FROM SafeAmt").Rows[0];
            Assert.Equal(400m, Dec(safe["CurrAmt"]));
            Assert.Equal(2, Convert.ToInt32(safe["Curr100"]));
            Assert.Equal(10, Convert.ToInt32(safe["Curr20"]));
            DataRow log = Rows("SELECT * FROM SafeAmtInOut").Rows.Cast<DataRow>().Single();
            Assert.Equal(100m, Dec(log["TotalOut"]));
            Assert.True(form.IsDisposed || !form.Visible);
        }

        // More notes out than the safe holds, or no reason: nothing is saved.
        [Theory]
        [InlineData(4, "To register", "You Can Not Select More then  3")]
        [InlineData(1, "   ", "Reason Compulsary")]
        public void Safe_out_is_refused(int hundreds, string reason, string message)
        {
            CashInOut form = new CashInOut();
            using (var dialogs = new Dialogs { Answer = m => DialogResult.Yes })
            {
                form.Show();
                // Back to Safe after another mode, through the Safe button.
                Click(form, "BtnFromReserve_Click");
                Click(form, "btnFromSafe_Click");
                Click(form, "BtnOutCount_Click");
                Tap(form, "CounterOut_Increament", "BtnIncreaseOut_100", hundreds);
                Field<TextBox>(form, "TBReason").Text = reason;
                Click(form, "BtnSubmit_Click");
                Assert.Contains(dialogs.Messages, m => m.StartsWith(message));
            }
            Assert.Equal(0, Rows("SELECT * FROM SafeAmtInOut").Rows.Count);
            Assert.Equal(500m, Dec(Rows("SELECT * FROM SafeAmt").Rows[0]["CurrAmt"]));
        }

        // Two 50s out of the one held are refused; taken back to one with "-", the reserve keeps 55 less 50.
        [Fact]
        public void Reserve_out_taken_back_after_a_refusal_saves_the_rest()
        {
            CashInOut form = new CashInOut();
            using (var dialogs = new Dialogs { Answer = m => DialogResult.Yes })
            {
                form.Show();
                Click(form, "BtnFromReserve_Click");
                TextBox reason = Field<TextBox>(form, "TBReason");
                Assert.DoesNotContain(reason.Parent.Controls.Cast<Control>(), c => c != reason && c.Visible && c.Bounds.IntersectsWith(reason.Bounds));
                Click(form, "BtnOutCount_Click");
                Tap(form, "CounterOut_Increament", "BtnIncreaseOut_50", 2);
                reason.Text = "To register";
                Click(form, "BtnSubmit_Click");
                Tap(form, "CounterOut_Decreament", "BtnDecreaseOut_50");
                Click(form, "BtnSubmit_Click");
                Assert.Equal(2, dialogs.Messages.Count);
                Assert.StartsWith("You Can Not Select More then  1", dialogs.Messages[0]);
            }
            DataRow reserve = Rows("SELECT * FROM ReserveAmt").Rows[0];
            Assert.Equal(5m, Dec(reserve["CurrAmt"]));
            Assert.Equal(0, Convert.ToInt32(reserve["Curr50"]));
            Assert.Equal(1, Convert.ToInt32(reserve["Curr5"]));
        }

        [Fact]
        public void Reserve_fund_add_and_withdraw_change_the_reserve_and_write_the_log()
        {
            using (var dialogs = new Dialogs { Answer = m => DialogResult.Yes })
            {
                // Two 100s in, in a window that shows the whole screen.
                ReserveAmount window = new ReserveAmount();
                window.Show();
                Control screen = Field<Panel>(window, "PnlHost").Controls[0];
                Rectangle inside = window.RectangleToScreen(window.ClientRectangle);
                Assert.All(screen.Controls.Cast<Control>().Where(c => c.Visible), c => Assert.True(inside.Contains(c.RectangleToScreen(c.ClientRectangle)), c.Name));
                Tap(screen, "Counter_Increament", "BtnIncrease_100", 2);
                Field<TextBox>(screen, "TBUpdationReason").Text = "Change fund";
                Click(screen, "BtnSubmit_Click");
                Assert.Equal(255m, Dec(Rows("SELECT CurrAmt FROM ReserveAmt").Rows[0][0]));
                window.Close();

                // One 50 out, in the window opened from the sales screen; Cancel closes it.
                dialogs.On<ReserveAmount>(f =>
                {
                    screen = Field<Panel>(f, "PnlHost").Controls[0];
                    Click(screen, "BtnOutCount_Click");
                    Tap(screen, "CounterOut_Enable", "btnOut_50");
                    Tap(screen, "CounterOut_Increament", "BtnIncreaseOut_50");
                    Click(screen, "BtnSubmit_Click");
                    Tap(screen, "BtnCancel_Click", "BtnCancel");
                });
                Click(new SaleFrontPage(), "LBReserveAmt_Click");
                Assert.Equal(new[] { "Entered Amount sucessfully added to cashier fund!", "Withdrawn Amount sucessfully removed from cashier fund!" }, dialogs.Messages);
            }
            Assert.Empty(Open<ReserveAmount>());
            Assert.Equal(205m, Dec(Rows("SELECT CurrAmt FROM ReserveAmt").Rows[0][0]));
            DataTable changes = Rows("SELECT * FROM ReserveAmtUpdate ORDER BY ID");
            Assert.Equal(new[] { 200m, 0m }, changes.Rows.Cast<DataRow>().Select(r => Dec(r["TotalIn"])));
            Assert.Equal(new[] { 0m, 50m }, changes.Rows.Cast<DataRow>().Select(r => Dec(r["TotalOut"])));

            string log = ConfigurationManager.AppSettings["ReserveAmtLogPath"] + "Mary Manager-1.txt";
            string[] lines = File.ReadAllLines(log).Where(l => l != "").ToArray();
            Assert.Equal(2, lines.Length);
            Assert.Contains("UPDATE IN", lines[0]);
            Assert.Contains("|AMT # BEFORE UPDATE:55|AMT # AFTER UPDATE:255|AMT # UPDATED:200 added", lines[0]);
            Assert.Contains("Reason for updating cashier reserve fundChange fund", lines[0]);
            Assert.Contains("UPDATE OUT", lines[1]);
            Assert.Contains("|AMT # AFTER UPDATE:205|", lines[1]);
        }

        [Fact]
        public void Reserve_and_safe_counts_store_their_totals_and_hand_them_back()
        {
            var raised = new List<string>();
            using (var dialogs = new Dialogs { Answer = m => DialogResult.Yes })
            {
                ReserveAmtCount reserve = new ReserveAmtCount(new CashInHand());
                reserve.UpdateEventHandler += (s, a) => raised.Add("reserve");
                reserve.Show();
                Field<TextBox>(reserve, "TBCount_100").Text = "1";
                Field<TextBox>(reserve, "TBCount_20").Text = "2";
                Field<TextBox>(reserve, "txtEndOfDay").Text = "140";
                var sources = Field<Microsoft.Reporting.WinForms.ReportViewer>(reserve, "reportViewer1").LocalReport.DataSources;
                Click(reserve, "btnOK_Click");
                Assert.Equal(140m, SessionVariables.ReserveAmtValue);
                DataTable receipt = Data(sources, "DataSet2");
                Assert.Equal("140", receipt.Rows[0][receipt.Columns.Count - 1].ToString().Replace(".00", ""));

                dialogs.Answer = message => message.StartsWith("Want To Print") ? DialogResult.No : DialogResult.Yes;
                SafeAmtCount safe = new SafeAmtCount(new ShiftCloseCashInHand());
                safe.UpdateEventHandler += (s, a) => raised.Add("safe");
                safe.Show();
                Field<TextBox>(safe, "TBCount_100").Text = "3";
                Field<TextBox>(safe, "txtEndOfDay").Text = "300";
                Click(safe, "btnOK_Click");
                Assert.Equal(300m, SessionVariables.SafeAmtValue);
            }
            Assert.Equal(new[] { "reserve", "safe" }, raised);
            DataRow reserveRow = Rows("SELECT * FROM ReserveCount").Rows.Cast<DataRow>().Single();
            Assert.Equal(140m, Dec(reserveRow["Total"]));
            Assert.Equal(2m, Dec(reserveRow["Twenty"]));
            Assert.Equal(300m, Dec(Rows("SELECT * FROM SafeCount").Rows.Cast<DataRow>().Single()["Total"]));
        }

        [Fact]
        public void Closing_the_shift_closes_its_row_with_the_counted_cash()
        {
            using (var dialogs = new Dialogs { Answer = m => DialogResult.Yes }
                .On<ShiftCloseCashInHand>(f =>
                {
                    f.TBCount[0].Text = "1";   // 100
                    f.TBCount[3].Text = "5";   // 10
                    f.TBCount[6].Text = "2";   // quarters
                    Tap(f, "BtnOK_Click", "BtnOK");
                })
                .On<ShiftClose>(f =>
                {
                    Tap(f, "BtnCloseShift_Click", "BtnCloseShift");   // not counted yet: refused
                    Tap(f, "BtnCount_Click", "BtnCount");
                    Tap(f, "BtnCloseShift_Click", "BtnCloseShift");
                }))
            {
                SessionVariables.EmpID = "2";
                new ShiftClose().ShowDialog();
                Assert.Equal("Count the cash in the register first.", dialogs.Messages[0]);
            }
            DataRow shift = Rows("SELECT * FROM ShiftRegister").Rows[0];
            Assert.True(Convert.ToBoolean(shift["CloseStatus"]));
            Assert.Equal(150.50m, Dec(shift["Closing"]));
            Assert.Equal(2, Convert.ToInt32(shift["CloseBy"]));
            Assert.NotEqual("", shift["ClosingTime"].ToString());
            DataRow cash = Rows("SELECT * FROM ShiftCashDetails WHERE ID=@p0", shift["CloseCashDetailID"]).Rows[0];
            Assert.Equal("Close", cash["Type"]);
            Assert.Equal(150.50m, Dec(cash["Total"]));
            Assert.Equal(5m, Dec(cash["Ten"]));
        }
    }
}
