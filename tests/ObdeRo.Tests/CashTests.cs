using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Configuration;
using System.Configuration.Internal;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using ObdeRo.App_Code;
using ObdeRo.RegistersAccount;
using Xunit;

namespace ObdeRo.Tests
{
    /// <summary>
    /// Cash in and out (CashInOut), the reserve fund (ReserveAmount / ReserveAmtUpdate), the
    /// reserve and safe counts, and closing a shift, each driven through the program's own forms
    /// on a fresh local database with the sample rows, an open shift of today and a safe holding
    /// 500.00 (three 100s, ten 20s).
    /// </summary>
    public class CashTests : IDisposable
    {
        static readonly string Today = DateTime.Now.ToString("MM/dd/yyyy");
        readonly string dir;
        readonly string savedCwd = Directory.GetCurrentDirectory();

        public CashTests()
        {
            dir = Path.Combine(Path.GetTempPath(), "obdero-h5-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(Path.Combine(dir, "Files"));
            Directory.SetCurrentDirectory(dir);
            string path = Path.Combine(dir, "RMSWebCE.sdf");
            SQLCEHelper.filepath = path;
            typeof(SQLCEHelper).GetField("SqlCEConnString", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, "Data Source=" + path);
            LocalDatabase.EnsureCreated();
            Stubs.SampleData.Load(path);
            SessionVariables.OrgID = "28";
            SessionVariables.BLID = "20";
            SessionVariables.EmpID = "1";
            UseAppSetting("ReserveAmtLogPath");
            Sql("INSERT INTO ShiftRegister (ShiftID,Date,OpeningTime,OpenBy,Opening,OpenCashDetailID,Billing,TotalBilling,CashIn,CashOut,CloseStatus,Status,ReserveAmtIn,ReserveAmtOut) " +
                "VALUES ('S1',@p0,'08:00:00',1,100.00,0,50.00,50.00,0,0,0,1,0,0)", Today);
            Sql("INSERT INTO EmployeeRegister (ShiftID,EmpID,Date,ClockInTime,Billing,TotalBilling,VoidRtn,CashIn,CashOut,ClockOutStatus,Status,OT) " +
                "VALUES (@p1,1,@p0,'08:00:00',0,0,0,0,0,0,1,0)", Today, ShiftID());
            Sql("UPDATE SafeAmt SET CurrAmt=500.00, Curr100=3, Curr20=10");
        }

        public void Dispose()
        {
            foreach (Form f in new ArrayList(Application.OpenForms))
                f.Dispose();
            Directory.SetCurrentDirectory(savedCwd);
            try { Directory.Delete(dir, true); } catch (IOException) { }
        }

        #region helpers
        static void Sql(string text, params object[] values)
        {
            Assert.Equal(1, SQLCEParamHelper.Execute(text, values));
        }

        static DataTable Rows(string text, params object[] values)
        {
            return SQLCEParamHelper.GetTable(text, values);
        }

        /// <summary>
        /// Gives the running process the App.config value of key: the runner does not load the
        /// test assembly's config file, and Mono builds AppSettings afresh from the process
        /// configuration on every read, so the value goes into that configuration.
        /// </summary>
        static void UseAppSetting(string key)
        {
            string file = typeof(CashTests).Assembly.Location + ".config";
            Configuration mapped = ConfigurationManager.OpenMappedExeConfiguration(new ExeConfigurationFileMap { ExeConfigFilename = file }, ConfigurationUserLevel.None);
            string value = mapped.AppSettings.Settings[key].Value;
            ConfigurationManager.GetSection("appSettings");
            object system = typeof(ConfigurationManager).GetFields(BindingFlags.NonPublic | BindingFlags.Static)
                .Select(f => f.GetValue(null)).First(v => v is IInternalConfigSystem);
            Configuration process = (Configuration)system.GetType().GetFields(BindingFlags.NonPublic | BindingFlags.Instance)
                .First(f => typeof(Configuration).IsAssignableFrom(f.FieldType)).GetValue(system);
            KeyValueConfigurationCollection settings = process.AppSettings.Settings;
            settings.Remove(key);
            settings.Add(key, value);
        }

        static string ShiftID()
        {
            return Rows("SELECT MAX(ID) AS ID FROM ShiftRegister").Rows[0]["ID"].ToString();
        }

        static decimal Dec(object value)
        {
            return Convert.ToDecimal(value);
        }

        static T Ctl<T>(Control form, string name) where T : Control
        {
            return (T)form.Controls.Find(name, true).Single();
        }

        /// <summary>Runs the named event handler of o (declared on its class or a base class).</summary>
        static void Call(object o, string name, object sender = null)
        {
            Type t = o.GetType();
            MethodInfo m = null;
            for (; m == null && t != null; t = t.BaseType)
                m = t.GetMethod(name, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly);
            m.Invoke(o, new[] { sender, EventArgs.Empty });
        }

        /// <summary>Presses the named button: its Click handler runs with the button as sender.</summary>
        static void Tap(Control form, string handler, string button, int times = 1)
        {
            for (int i = 0; i < times; i++)
                Call(form, handler, Ctl<Button>(form, button));
        }

        /// <summary>
        /// Answers the modal windows opened while a step runs: a form of a watched type goes to its
        /// handler (run after the timer tick), every message box is noted and answered with the
        /// given answer. The timer ticks inside the modal loops.
        /// </summary>
        sealed class Dialogs : IDisposable
        {
            readonly Timer timer = new Timer { Interval = 100 };
            readonly Dictionary<Type, Action<Form>> handlers = new Dictionary<Type, Action<Form>>();
            readonly HashSet<Form> handled = new HashSet<Form>();
            public readonly List<string> Messages = new List<string>();
            public Func<string, DialogResult> Answer = message => DialogResult.Yes;

            public Dialogs()
            {
                timer.Tick += Tick;
                timer.Start();
            }

            public Dialogs On<T>(Action<T> handler) where T : Form
            {
                handlers[typeof(T)] = f => handler((T)f);
                return this;
            }

            void Tick(object sender, EventArgs e)
            {
                foreach (Form f in new ArrayList(Application.OpenForms))
                {
                    if (!f.Visible || !f.Modal || handled.Contains(f))
                        continue;
                    handled.Add(f);
                    Action<Form> handler;
                    if (handlers.TryGetValue(f.GetType(), out handler))
                        f.BeginInvoke((Action)(() => handler(f)));
                    else if (f is xJWS.Onboarding.FrmMessageCommon)
                    {
                        Messages.Add(f.Controls.OfType<Label>().First().Text);
                        f.DialogResult = DialogResult.OK;
                    }
                    else if (f.GetType().FullName.Contains("MessageBox"))
                    {
                        FieldInfo text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance);
                        string message = text != null ? (string)text.GetValue(f) : f.Text;
                        Messages.Add(message);
                        f.DialogResult = Answer(message);
                    }
                }
            }

            public void Dispose()
            {
                timer.Stop();
                timer.Dispose();
            }
        }
        #endregion

        [Fact]
        public void Register_cash_in_and_out_from_the_sales_screen_moves_shift_and_employee_totals()
        {
            using (var dialogs = new Dialogs().On<CashInOut>(f =>
            {
                Call(f, "BtnFromRegister_Click");
                Tap(f, "Counter_Increament", "BtnIncrease_20");
                Call(f, "BtnOutCount_Click");
                Tap(f, "CounterOut_Increament", "BtnIncreaseOut_5");
                Ctl<TextBox>(f, "TBReason").Text = "Float top-up";
                Call(f, "BtnSubmit_Click");
                f.Close();
            }))
            {
                SaleFrontPage sale = new SaleFrontPage();
                Call(sale, "LBCashOut_Click");
                Assert.Contains(dialogs.Messages, m => m.StartsWith("Direct In-Out Record Successfully Saved"));
            }

            DataRow direct = Rows("SELECT * FROM DirectInOut").Rows.Cast<DataRow>().Single();
            Assert.Equal(20m, Dec(direct["TotalIn"]));
            Assert.Equal(5m, Dec(direct["TotalOut"]));
            Assert.Equal(1m, Dec(direct["CountIn20"]));
            Assert.Equal(1m, Dec(direct["CountOut5"]));
            Assert.Equal("Float top-up", direct["InOutReason"]);
            DataRow shift = Rows("SELECT * FROM ShiftRegister").Rows[0];
            Assert.Equal(20m, Dec(shift["CashIn"]));
            Assert.Equal(5m, Dec(shift["CashOut"]));
            DataRow emp = Rows("SELECT * FROM EmployeeRegister").Rows[0];
            Assert.Equal(20m, Dec(emp["CashIn"]));
            Assert.Equal(5m, Dec(emp["CashOut"]));
        }

        [Fact]
        public void Safe_out_lowers_the_safe_amount_and_its_note_counts()
        {
            CashInOut form = new CashInOut();
            using (var dialogs = new Dialogs())
            {
                form.Show();
                Call(form, "BtnOutCount_Click");
                Tap(form, "CounterOut_Increament", "BtnIncreaseOut_100");
                Ctl<TextBox>(form, "TBReason").Text = "To register";
                Call(form, "BtnSubmit_Click");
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
            using (var dialogs = new Dialogs())
            {
                form.Show();
                // Back to Safe after another mode, through the Safe button.
                Call(form, "BtnFromReserve_Click");
                Call(form, "btnFromSafe_Click");
                Call(form, "BtnOutCount_Click");
                Tap(form, "CounterOut_Increament", "BtnIncreaseOut_100", hundreds);
                Ctl<TextBox>(form, "TBReason").Text = reason;
                Call(form, "BtnSubmit_Click");
                Assert.Contains(dialogs.Messages, m => m.StartsWith(message));
            }
            Assert.Equal(0, Rows("SELECT * FROM SafeAmtInOut").Rows.Count);
            Assert.Equal(500m, Dec(Rows("SELECT * FROM SafeAmt").Rows[0]["CurrAmt"]));
        }

        [Fact]
        public void Reserve_fund_add_and_withdraw_change_the_reserve_and_write_the_log()
        {
            using (var dialogs = new Dialogs())
            {
                // Two 100s in.
                ReserveAmount window = new ReserveAmount();
                window.Show();
                Control screen = Ctl<Panel>(window, "PnlHost").Controls[0];
                Tap(screen, "Counter_Increament", "BtnIncrease_100", 2);
                Ctl<TextBox>(screen, "TBUpdationReason").Text = "Change fund";
                Call(screen, "BtnSubmit_Click");
                Assert.Equal(200m, Dec(Rows("SELECT CurrAmt FROM ReserveAmt").Rows[0][0]));
                Assert.Equal("200", Ctl<TextBox>(screen, "TBPreAmt").Text);
                window.Close();

                // One 50 out, in the window opened again.
                window = new ReserveAmount();
                window.Show();
                screen = Ctl<Panel>(window, "PnlHost").Controls[0];
                Call(screen, "BtnOutCount_Click");
                Tap(screen, "CounterOut_Enable", "btnOut_50");
                Tap(screen, "CounterOut_Increament", "BtnIncreaseOut_50");
                Call(screen, "BtnSubmit_Click");
                Assert.Equal(new[] { "Entered Amount sucessfully added to cashier fund!", "Withdrawn Amount sucessfully removed from cashier fund!" }, dialogs.Messages);
            }
            Assert.Equal(150m, Dec(Rows("SELECT CurrAmt FROM ReserveAmt").Rows[0][0]));
            DataTable changes = Rows("SELECT * FROM ReserveAmtUpdate ORDER BY ID");
            Assert.Equal(new[] { 200m, 0m }, changes.Rows.Cast<DataRow>().Select(r => Dec(r["TotalIn"])));
            Assert.Equal(new[] { 0m, 50m }, changes.Rows.Cast<DataRow>().Select(r => Dec(r["TotalOut"])));

            string log = ConfigurationManager.AppSettings["ReserveAmtLogPath"] + "Mary Manager-1.txt";
            string[] lines = File.ReadAllLines(log).Where(l => l != "").ToArray();
            Assert.Equal(2, lines.Length);
            Assert.Contains("UPDATE IN", lines[0]);
            Assert.Contains("Reason for updating cashier reserve fundChange fund", lines[0]);
            Assert.Contains("UPDATE OUT", lines[1]);
        }

        [Fact]
        public void Reserve_and_safe_counts_store_their_totals_and_hand_them_back()
        {
            var raised = new List<string>();
            using (var dialogs = new Dialogs())
            {
                ReserveAmtCount reserve = new ReserveAmtCount(new CashInHand());
                reserve.UpdateEventHandler += (s, a) => raised.Add("reserve");
                reserve.Show();
                Ctl<TextBox>(reserve, "TBCount_100").Text = "1";
                Ctl<TextBox>(reserve, "TBCount_20").Text = "2";
                Ctl<TextBox>(reserve, "txtEndOfDay").Text = "140";
                var sources = Ctl<Microsoft.Reporting.WinForms.ReportViewer>(reserve, "reportViewer1").LocalReport.DataSources;
                Call(reserve, "btnOK_Click");
                Assert.Equal(140m, SessionVariables.ReserveAmtValue);
                DataTable receipt = (DataTable)sources.Cast<Microsoft.Reporting.WinForms.ReportDataSource>().Single(d => d.Name == "DataSet2").Value;
                Assert.Equal("140", receipt.Rows[0][receipt.Columns.Count - 1].ToString().Replace(".00", ""));

                dialogs.Answer = message => message.StartsWith("Want To Print") ? DialogResult.No : DialogResult.Yes;
                SafeAmtCount safe = new SafeAmtCount(new ShiftCloseCashInHand());
                safe.UpdateEventHandler += (s, a) => raised.Add("safe");
                safe.Show();
                Ctl<TextBox>(safe, "TBCount_100").Text = "3";
                Ctl<TextBox>(safe, "txtEndOfDay").Text = "300";
                Call(safe, "btnOK_Click");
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
            using (var dialogs = new Dialogs()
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
