using System;
using System.Collections;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using ObdeRo.App_Code;
using Xunit;

namespace ObdeRo.Tests
{
    /// <summary>
    /// A fresh local database (RMSWebCE.sql + the sample rows of stubs/SampleData) in a temp folder,
    /// an empty session and helpers to drive the forms through their own handlers.
    /// </summary>
    internal sealed class PosEnv : IDisposable
    {
        public static readonly string Today = DateTime.Now.ToString("MM/dd/yyyy");
        public readonly string Dir;
        readonly string savedCwd = Directory.GetCurrentDirectory();

        public PosEnv()
        {
            UseTestConfig();
            Dir = Path.Combine(Path.GetTempPath(), "obdero-h4-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(Path.Combine(Dir, "Files"));
            Directory.SetCurrentDirectory(Dir);
            string path = Path.Combine(Dir, "RMSWebCE.sdf");
            SQLCEHelper.filepath = path;
            typeof(SQLCEHelper).GetField("SqlCEConnString", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, "Data Source=" + path);
            LocalDatabase.EnsureCreated();
            Stubs.SampleData.Load(path);
            LoggedEmp.CreateDTTable();
            AlnorexGlobleMth.CreateLaterSyncTable();
            SessionVariables.EmpID = null;
            SessionVariables.OrgID = null;
            SessionVariables.BLID = null;
            SessionVariables.WorkingShift = null;
            SessionVariables.LockEmpID = null;
            SessionVariables.ItemCart = null;
            SaleFrontPage.SwitchEmpID = "";
        }

        /// <summary>
        /// The runner (-noappdomain) reads its own .config: the program's settings (App.config,
        /// copied as ObdeRo.Tests.dll.config) are put in its place for ConfigurationManager.
        /// </summary>
        static void UseTestConfig()
        {
            if (Config != null)
                return;
            Config = ConfigurationManager.OpenMappedExeConfiguration(
                new ExeConfigurationFileMap { ExeConfigFilename = typeof(PosEnv).Assembly.Location + ".config" }, ConfigurationUserLevel.None);
            object system = typeof(ConfigurationManager).GetField("configSystem", BindingFlags.NonPublic | BindingFlags.Static).GetValue(null);
            system.GetType().GetField("cfg", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(system, Config);
        }

        public static Configuration Config;

        public void Dispose()
        {
            foreach (Form f in new ArrayList(Application.OpenForms))
                f.Dispose();
            Directory.SetCurrentDirectory(savedCwd);
            try { Directory.Delete(Dir, true); } catch (IOException) { }
        }

        public static void Sql(string text, params object[] values)
        {
            Assert.Equal(1, SQLCEParamHelper.Execute(text, values));
        }

        public static DataTable Rows(string text, params object[] values)
        {
            return SQLCEParamHelper.GetTable(text, values);
        }

        public static T Field<T>(object o, string name)
        {
            return (T)o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance).GetValue(o);
        }

        public static void Call(object o, string name, params object[] args)
        {
            o.GetType().GetMethod(name, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance).Invoke(o, args);
        }

        public static void Enter(Form f, string box, string text)
        {
            TextBox tb = Field<TextBox>(f, box);
            tb.Text = text;
            Call(f, box + "_KeyDown", tb, new KeyEventArgs(Keys.Return));
        }

        public static List<T> Open<T>() where T : Form
        {
            return Application.OpenForms.OfType<T>().Where(f => f.Visible).ToList();
        }

        /// <summary>Logs in on a new front page (PIN, password, Login), as a user does.</summary>
        public static ObdeRoFrontPage Login(string pin, string password)
        {
            ObdeRoFrontPage fp = new ObdeRoFrontPage();
            fp.Show();
            Field<TextBox>(fp, "TBPIN").Text = pin;
            Field<TextBox>(fp, "TBPass").Text = password;
            Call(fp, "BtnLogin_Click", fp, EventArgs.Empty);
            return fp;
        }

        /// <summary>Logs employee 1 in, opens the day with 1 x 100 and 2 x 20, returns the sales screen.</summary>
        public static SaleFrontPage StartDay(Dialogs d)
        {
            Login("1234", "1234");
            StartOfDay sod = Open<StartOfDay>().Single();
            Call(sod, "Counter_Increament", Field<Button>(sod, "BtnIncrease_100"), EventArgs.Empty);
            Call(sod, "Counter_Increament", Field<Button>(sod, "BtnIncrease_20"), EventArgs.Empty);
            Call(sod, "Counter_Increament", Field<Button>(sod, "BtnIncrease_20"), EventArgs.Empty);
            d.Answer = DialogResult.No;      // "Do you want to continue?" Yes, "print?" No
            d.FirstAnswer = DialogResult.Yes;
            Call(sod, "btnStartOfDay_Click", sod, EventArgs.Empty);
            return Open<SaleFrontPage>().Single();
        }

        /// <summary>The names on the employee strip of the sales screen.</summary>
        public static List<string> Strip(SaleFrontPage sfp)
        {
            return Field<FlowLayoutPanel>(sfp, "flowLayoutPanel1").Controls.Cast<Control>()
                .Select(p => p.Controls.OfType<Label>().First().Text).ToList();
        }
    }

    /// <summary>
    /// Answers the modal windows the program opens while a step runs: a form of a watched type goes
    /// to its handler, a message box is noted and answered (FirstAnswer once, then Answer). The
    /// timer ticks inside the modal loops.
    /// </summary>
    internal sealed class Dialogs : IDisposable
    {
        readonly Timer timer = new Timer { Interval = 100 };
        readonly Dictionary<Type, Action<Form>> handlers = new Dictionary<Type, Action<Form>>();
        readonly HashSet<Form> handled = new HashSet<Form>();
        public readonly List<string> Messages = new List<string>();
        public DialogResult Answer = DialogResult.OK;
        public DialogResult? FirstAnswer;

        public Dialogs()
        {
            On<ReserveAmtCount>(f => f.Close());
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
                if (!f.Visible || handled.Contains(f))
                    continue;
                Action<Form> handler;
                if (handlers.TryGetValue(f.GetType(), out handler))
                {
                    handled.Add(f);
                    // Run outside the tick, so that message boxes the handler opens are answered too.
                    f.BeginInvoke((Action)(() => handler(f)));
                }
                else if (f.GetType().FullName.Contains("MessageBox"))
                {
                    handled.Add(f);
                    FieldInfo text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance);
                    Messages.Add(text != null ? (string)text.GetValue(f) : f.Text);
                    f.DialogResult = FirstAnswer ?? Answer;
                    FirstAnswer = null;
                }
            }
        }

        public void Dispose()
        {
            timer.Stop();
            timer.Dispose();
        }
    }

    /// <summary>The start: login on the front page, Start of Day, the subscriber check.</summary>
    public class StartTests : IDisposable
    {
        readonly PosEnv env = new PosEnv();

        public void Dispose()
        {
            env.Dispose();
        }

        [Theory]
        [InlineData("12", "1234", "Enter Complete PIN No")]
        [InlineData("9999", "1234", "Entered PIN No Not Valid")]
        [InlineData("1234", "", "Enter Password First ! ")]
        [InlineData("1234", "wrong", "Invalid Password")]
        public void LoginRefusedShowsError(string pin, string password, string error)
        {
            ObdeRoFrontPage fp = PosEnv.Login(pin, password);

            Assert.Equal(error, PosEnv.Field<Label>(fp, "LBLError").Text);
            Assert.True(fp.Visible);
            Assert.Null(SessionVariables.EmpID);
            Assert.Empty(PosEnv.Open<StartOfDay>());
        }

        [Fact]
        public void LoginWithNoShiftSetRefused()
        {
            PosEnv.Sql("DELETE FROM EmployeeShiftSetting WHERE EmpID=2");

            ObdeRoFrontPage fp = PosEnv.Login("2345", "2345");

            Assert.Equal("Shift Not Assign For This Employee", PosEnv.Field<Label>(fp, "LBLError").Text);
            Assert.Null(SessionVariables.EmpID);
        }

        [Fact]
        public void LoginOnWeekOffShowsAlert()
        {
            PosEnv.Sql("UPDATE EmployeeShiftSetting SET WeekOff=@p0 WHERE EmpID=2", "X," + DateTime.Now.DayOfWeek.ToString().ToUpper());
            using (Dialogs d = new Dialogs())
            {
                PosEnv.Login("2345", "2345");
                Assert.Equal(new[] { "Today Is Your Off You Can Not Login" }, d.Messages);
            }
            Assert.Null(SessionVariables.EmpID);
            Assert.Empty(PosEnv.Open<StartOfDay>());
        }

        [Fact]
        public void LoginOpensStartOfDayThenSavedCountOpensSalesScreen()
        {
            using (Dialogs d = new Dialogs())
            {
                SaleFrontPage sfp = PosEnv.StartDay(d);

                Assert.Equal("1", SessionVariables.EmpID);
                Assert.Equal("28", SessionVariables.OrgID);
                Assert.Equal("1", SessionVariables.BLID);
                Assert.Equal("1", SessionVariables.WorkingShift);
                DateTime.Parse(SessionVariables.EmpEndShiftTime);
                Assert.Empty(PosEnv.Open<ObdeRoFrontPage>());
                Assert.Empty(PosEnv.Open<StartOfDay>());

                DataTable sod = PosEnv.Rows("SELECT * FROM StartOfDay WHERE Date=@p0", PosEnv.Today);
                Assert.Equal(1, sod.Rows.Count);
                Assert.Equal(140m, Convert.ToDecimal(sod.Rows[0]["Total"]));
                DataTable shift = PosEnv.Rows("SELECT * FROM ShiftRegister WHERE Date=@p0", PosEnv.Today);
                Assert.Equal(1, shift.Rows.Count);
                Assert.Equal("1", shift.Rows[0]["ShiftID"].ToString());
                Assert.Equal(140m, Convert.ToDecimal(shift.Rows[0]["Opening"]));
                DataTable reg = PosEnv.Rows("SELECT * FROM EmployeeRegister WHERE EmpID=1 AND ShiftID=@p0", shift.Rows[0]["ID"].ToString());
                Assert.Equal(1, reg.Rows.Count);

                Assert.Equal(new[] { "Mary Manager" }, PosEnv.Strip(sfp));
                Assert.Equal("True", LoggedEmp.ReturnEmpStatus("1"));
            }
        }

        [Fact]
        public void SecondStartSameDayGoesToSalesScreen()
        {
            using (Dialogs d = new Dialogs())
                PosEnv.StartDay(d).Close();
            // A new run of the program: the in-memory session is gone, the day is open.
            LoggedEmp.CreateDTTable();

            PosEnv.Login("1234", "1234");

            Assert.Empty(PosEnv.Open<StartOfDay>());
            SaleFrontPage sfp = PosEnv.Open<SaleFrontPage>().Single();
            Assert.Equal(new[] { "Mary Manager" }, PosEnv.Strip(sfp));
            Assert.Equal(1, PosEnv.Rows("SELECT * FROM StartOfDay").Rows.Count);
            // The employee still has the one open register row of the shift: none is added.
            Assert.Equal(1, PosEnv.Rows("SELECT * FROM EmployeeRegister WHERE EmpID=1").Rows.Count);
        }

        [Fact]
        public void StartOfDayAgainAfterEndOfDayShowsNewSalesScreen()
        {
            SaleFrontPage first;
            using (Dialogs d = new Dialogs())
                first = PosEnv.StartDay(d);
            // End of Day hides the sales screen and closes the shift (EndOfDay.cs).
            first.Hide();
            PosEnv.Sql("UPDATE ShiftRegister SET CloseStatus=@p0", "True");
            LoggedEmp.DeletDTTable("1");

            using (Dialogs d = new Dialogs())
            {
                SaleFrontPage second = PosEnv.StartDay(d);
                Assert.NotSame(first, second);
                Assert.True(second.Visible);
            }
        }

        [Fact]
        public void EmptyDatabaseAsksSubscriberCodeAndEndsWhenMasterRefusesIt()
        {
            PosEnv.Sql("DELETE FROM SubscriberInfo");
            bool asked = false;
            Dialogs d = new Dialogs().On<SubscriberCode>(sc =>
            {
                asked = true;
                PosEnv.Field<TextBox>(sc, "TBPIN").Text = "4242";
                PosEnv.Call(sc, "btnCardReceiptYes_Click", sc, EventArgs.Empty);
                if (sc.Visible)
                    sc.Close();
            });
            using (d)
                typeof(SubscriberCode).Assembly.EntryPoint.Invoke(null, new object[0]);

            Assert.True(asked);
            Assert.Empty(d.Messages);
            Assert.Equal(0, PosEnv.Rows("SELECT * FROM SubscriberInfo").Rows.Count);
            Assert.Empty(PosEnv.Open<ObdeRoFrontPage>());
        }
    }
}
